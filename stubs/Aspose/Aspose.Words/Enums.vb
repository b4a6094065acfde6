' Stands in for the Aspose.Words enums that the program sets: alignment, border, save format, header/footer, section start, break and import mode.
Namespace Aspose.Words

    Public Enum ParagraphAlignment
        Left
        Center
        Right
    End Enum

    Public Enum LineStyle
        None
        [Single]
    End Enum

    ''' <summary>Both are written as .docx content (Office Open XML), whatever the file name says.</summary>
    Public Enum SaveFormat
        Doc
        Docx
    End Enum

    Public Enum HeaderFooterType
        HeaderPrimary
        HeaderFirst
        HeaderEven
    End Enum

    Public Enum SectionStart
        NewPage
        Continuous
    End Enum

    Public Enum BreakType
        PageBreak
    End Enum

    Public Enum ImportFormatMode
        UseDestinationStyles
    End Enum

End Namespace

Namespace Aspose.Words.Tables

    Public Enum CellVerticalAlignment
        Top
        Center
        Bottom
    End Enum

    ''' <summary>A preferred table width; the program only makes one and drops it, so it sets nothing.</summary>
    Public NotInheritable Class PreferredWidth
        Public Shared Function FromPercent(percent As Double) As PreferredWidth
            Return New PreferredWidth()
        End Function
    End Class

End Namespace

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

    ''' <summary>A preferred width in percent of the page.</summary>
    Public NotInheritable Class PreferredWidth
        Friend Percent As Double

        Public Shared Function FromPercent(percent As Double) As PreferredWidth
            Return New PreferredWidth() With {.Percent = percent}
        End Function
    End Class

    ''' <summary>A table that EndTable ended; setting its preferred width sets the table's width.</summary>
    Public Class Table
        Private ReadOnly x As NPOI.XWPF.UserModel.XWPFTable

        Friend Sub New(x As NPOI.XWPF.UserModel.XWPFTable)
            Me.x = x
        End Sub

        Public WriteOnly Property PreferredWidth As PreferredWidth
            Set(value As PreferredWidth)
                If x Is Nothing Then Return
                ' NPOI writes this as a percentage width, which OOXML gives in fiftieths of a percent.
                x.Width = CInt(value.Percent * 50)
            End Set
        End Property
    End Class

End Namespace

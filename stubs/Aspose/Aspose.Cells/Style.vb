' Stands in for Aspose.Cells.Style, Font, Borders and the alignment/border enums; turned into an NPOI cell style when the workbook is saved.
Imports NPOI.SS.UserModel

Namespace Aspose.Cells

    Public Enum TextAlignmentType
        General
        Left
        Center
        Right
        Top
        Bottom
    End Enum

    Public Enum BorderType
        TopBorder
        BottomBorder
        LeftBorder
        RightBorder
        DiagonalDown
        DiagonalUp
    End Enum

    Public Enum CellBorderType
        None
        Thin
        Medium
        Dashed
        Dotted
        Thick
        [Double]
        DashDot
    End Enum

    Public Class Style
        Public ReadOnly Property Font As New Font()
        Public ReadOnly Property Borders As New BorderCollection()
        Public Property HorizontalAlignment As TextAlignmentType
        Public Property VerticalAlignment As TextAlignmentType
        Public Property IsTextWrapped As Boolean

        Friend Function Copy() As Style
            Dim s As New Style() With {.HorizontalAlignment = HorizontalAlignment, .VerticalAlignment = VerticalAlignment, .IsTextWrapped = IsTextWrapped}
            s.Font.Name = Font.Name
            s.Font.Size = Font.Size
            s.Font.IsBold = Font.IsBold
            For Each t As BorderType In [Enum].GetValues(GetType(BorderType))
                s.Borders(t).LineStyle = Borders(t).LineStyle
            Next
            Return s
        End Function

        ''' <summary>Equal for styles that look the same, so that the saved file shares one cell style between them.</summary>
        Friend Function Key() As String
            Dim b = String.Join(",", [Enum].GetValues(GetType(BorderType)).Cast(Of BorderType)().Select(Function(t) CInt(Borders(t).LineStyle)))
            Return String.Join("|", HorizontalAlignment, VerticalAlignment, IsTextWrapped, Font.Name, Font.Size, Font.IsBold, b)
        End Function

        Friend Function ToNpoi(wb As IWorkbook) As ICellStyle
            Dim cs = wb.CreateCellStyle()
            Select Case HorizontalAlignment
                Case TextAlignmentType.Left : cs.Alignment = NPOI.SS.UserModel.HorizontalAlignment.Left
                Case TextAlignmentType.Center : cs.Alignment = NPOI.SS.UserModel.HorizontalAlignment.Center
                Case TextAlignmentType.Right : cs.Alignment = NPOI.SS.UserModel.HorizontalAlignment.Right
            End Select
            Select Case VerticalAlignment
                Case TextAlignmentType.Top : cs.VerticalAlignment = NPOI.SS.UserModel.VerticalAlignment.Top
                Case TextAlignmentType.Center : cs.VerticalAlignment = NPOI.SS.UserModel.VerticalAlignment.Center
                Case TextAlignmentType.Bottom : cs.VerticalAlignment = NPOI.SS.UserModel.VerticalAlignment.Bottom
            End Select
            cs.WrapText = IsTextWrapped
            cs.BorderTop = Borders(BorderType.TopBorder).ToNpoi()
            cs.BorderBottom = Borders(BorderType.BottomBorder).ToNpoi()
            cs.BorderLeft = Borders(BorderType.LeftBorder).ToNpoi()
            cs.BorderRight = Borders(BorderType.RightBorder).ToNpoi()
            Dim down = Borders(BorderType.DiagonalDown).LineStyle <> CellBorderType.None
            Dim up = Borders(BorderType.DiagonalUp).LineStyle <> CellBorderType.None
            If down Or up Then
                cs.BorderDiagonal = If(down And up, BorderDiagonal.Both, If(down, BorderDiagonal.Backward, BorderDiagonal.Forward))
                cs.BorderDiagonalLineStyle = Borders(If(down, BorderType.DiagonalDown, BorderType.DiagonalUp)).ToNpoi()
            End If
            Dim f = wb.CreateFont()
            If Font.Name IsNot Nothing Then f.FontName = Font.Name
            If Font.Size > 0 Then f.FontHeightInPoints = Font.Size
            f.IsBold = Font.IsBold
            cs.SetFont(f)
            Return cs
        End Function
    End Class

    Public Class Font
        Public Property Name As String
        Public Property Size As Integer
        Public Property IsBold As Boolean
    End Class

    Public Class BorderCollection
        Private ReadOnly items As New Dictionary(Of BorderType, Border)

        Default Public ReadOnly Property Item(type As BorderType) As Border
            Get
                If Not items.ContainsKey(type) Then items(type) = New Border()
                Return items(type)
            End Get
        End Property
    End Class

    Public Class Border
        Public Property LineStyle As CellBorderType

        Friend Function ToNpoi() As BorderStyle
            Select Case LineStyle
                Case CellBorderType.Thin : Return BorderStyle.Thin
                Case CellBorderType.Medium : Return BorderStyle.Medium
                Case CellBorderType.Dashed : Return BorderStyle.Dashed
                Case CellBorderType.Dotted : Return BorderStyle.Dotted
                Case CellBorderType.Thick : Return BorderStyle.Thick
                Case CellBorderType.Double : Return BorderStyle.Double
                Case CellBorderType.DashDot : Return BorderStyle.DashDot
                Case Else : Return BorderStyle.None
            End Select
        End Function
    End Class

End Namespace

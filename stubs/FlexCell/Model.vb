' Stands in for the FlexCell grid control: what the grid keeps for each cell, row and column.
Namespace FlexCell

    Friend Class CellData
        Public Text As String = ""
        Public Alignment As AlignmentEnum = AlignmentEnum.General
        Public FontName As String
        Public FontSize As Single
        Public FontBold As Boolean?
        Public FontItalic As Boolean?
        Public FontUnderline As Boolean?
        Public FontStrikeout As Boolean?
        Public ForeColor As Color = Color.Empty
        Public BackColor As Color = Color.Empty
        Public WrapText As Boolean
        Public Locked As Boolean?
        Public CellType As CellTypeEnum?
        ' Left, Top, Right, Bottom, DiagonalDown, DiagonalUp
        Public Borders(5) As LineStyleEnum
        Public Comment As String = ""
        Public ImageKey As String
        Public Orientation As TextOrientationEnum

        Public Function CopyFormat() As CellData
            Dim c As CellData = DirectCast(MemberwiseClone(), CellData)
            c.Borders = DirectCast(Borders.Clone(), LineStyleEnum())
            Return c
        End Function
    End Class

    Friend Class RowData
        Public Height As Integer
        Public Cells As New List(Of CellData)
        Public BoundRow As DataRowView
    End Class

    Friend Class ColData
        Public Width As Integer
        Public CellType As CellTypeEnum = CellTypeEnum.TextBox
        Public Locked As Boolean
        Public Alignment As AlignmentEnum = AlignmentEnum.General
        Public Visible As Boolean = True
        Public Mask As Integer
        Public MaxLength As Integer
        Public BoundColumn As String
    End Class

    Friend Class MergeArea
        Public R1, C1, R2, C2 As Integer
        Public Function Contains(r As Integer, c As Integer) As Boolean
            Return r >= R1 AndAlso r <= R2 AndAlso c >= C1 AndAlso c <= C2
        End Function
        Public Function Overlaps(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As Boolean
            Return Not (r2 < Me.R1 OrElse r1 > Me.R2 OrElse c2 < Me.C1 OrElse c1 > Me.C2)
        End Function
    End Class

End Namespace

' Stands in for the FlexCell grid control: a block of cells (also the grid's Selection).
Namespace FlexCell

    Public Class Range
        Private ReadOnly mGrid As Grid
        Private ReadOnly r1, c1, r2, c2 As Integer

        Friend Sub New(grid As Grid, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            mGrid = grid
            r1 = Math.Min(row1, row2) : r2 = Math.Max(row1, row2)
            c1 = Math.Min(col1, col2) : c2 = Math.Max(col1, col2)
        End Sub

        Public ReadOnly Property FirstRow As Integer
            Get
                Return r1
            End Get
        End Property
        Public ReadOnly Property LastRow As Integer
            Get
                Return r2
            End Get
        End Property
        Public ReadOnly Property FirstCol As Integer
            Get
                Return c1
            End Get
        End Property
        Public ReadOnly Property LastCol As Integer
            Get
                Return c2
            End Get
        End Property

        Private Sub ForEach(action As Action(Of CellData))
            For r As Integer = r1 To Math.Min(r2, mGrid.Rows - 1)
                For c As Integer = c1 To Math.Min(c2, mGrid.Cols - 1)
                    action(mGrid.GetData(r, c, True))
                Next
            Next
            mGrid.Changed()
        End Sub

        Private ReadOnly Property First As Cell
            Get
                Return mGrid.Cell(r1, c1)
            End Get
        End Property

        Public Sub Merge()
            mGrid.AddMerge(r1, c1, r2, c2)
        End Sub

        Public Property MergeCells As Boolean
            Get
                Return mGrid.FindMerge(r1, c1) IsNot Nothing
            End Get
            Set(value As Boolean)
                If value Then mGrid.AddMerge(r1, c1, r2, c2) Else mGrid.RemoveMerges(r1, c1, r2, c2)
            End Set
        End Property

        Public Sub SelectCells()
            mGrid.SelectRange(r1, c1, r2, c2)
        End Sub

        Public Property Alignment As AlignmentEnum
            Get
                Return First.Alignment
            End Get
            Set(value As AlignmentEnum)
                ForEach(Sub(d) d.Alignment = value)
            End Set
        End Property

        Public Property FontBold As Boolean
            Get
                Return First.FontBold
            End Get
            Set(value As Boolean)
                ForEach(Sub(d) d.FontBold = value)
            End Set
        End Property

        Public Property FontSize As Single
            Get
                Return First.FontSize
            End Get
            Set(value As Single)
                ForEach(Sub(d) d.FontSize = value)
            End Set
        End Property

        Public Property Font As Font
            Get
                Return First.Font
            End Get
            Set(value As Font)
                ForEach(Sub(d) Grid.SetFont(d, value))
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return First.BackColor
            End Get
            Set(value As Color)
                ForEach(Sub(d) d.BackColor = value)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return First.ForeColor
            End Get
            Set(value As Color)
                ForEach(Sub(d) d.ForeColor = value)
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return First.Locked
            End Get
            Set(value As Boolean)
                ForEach(Sub(d) d.Locked = value)
            End Set
        End Property

        Public Property WrapText As Boolean
            Get
                Return First.WrapText
            End Get
            Set(value As Boolean)
                ForEach(Sub(d) d.WrapText = value)
            End Set
        End Property

        Public Property Orientation As TextOrientationEnum
            Get
                Return mGrid.GetData(r1, c1, True).Orientation
            End Get
            Set(value As TextOrientationEnum)
                ForEach(Sub(d) d.Orientation = value)
            End Set
        End Property

        Public WriteOnly Property Borders(edge As EdgeEnum) As LineStyleEnum
            Set(value As LineStyleEnum)
                mGrid.SetBorders(r1, c1, r2, c2, edge, value)
            End Set
        End Property

        Public Sub ClearText()
            For r As Integer = r1 To r2
                For c As Integer = c1 To c2
                    mGrid.SetText(r, c, "", False)
                Next
            Next
        End Sub

        Public Sub ClearFormat()
            ForEach(Sub(d)
                        Dim blank As New CellData()
                        blank.Text = d.Text
                        mGrid.ReplaceData(d, blank)
                    End Sub)
        End Sub

        Public Sub ClearAll()
            ClearText()
            ClearFormat()
            mGrid.RemoveMerges(r1, c1, r2, c2)
        End Sub

        Public Sub DeleteByRow()
            mGrid.DeleteRows(r1, r2 - r1 + 1)
        End Sub

        Public Sub DeleteByCol()
            mGrid.DeleteCols(c1, c2 - c1 + 1)
        End Sub

        Public Sub InsertRows()
            mGrid.InsertRows(r1, r2 - r1 + 1)
        End Sub

        Public Sub InsertCols()
            mGrid.InsertCols(c1, c2 - c1 + 1)
        End Sub

        Public Sub CopyData()
            Clipboard.SetText(mGrid.RangeText(r1, c1, r2, c2))
        End Sub

        Public Sub CutData()
            CopyData()
            ClearText()
        End Sub

        Public Sub PasteData()
            If Clipboard.ContainsText() Then mGrid.PasteText(r1, c1, Clipboard.GetText())
        End Sub

        ''' <summary>Sorts the rows of the range by one column.</summary>
        Public Sub Sort(col As Integer, Optional sortType As SortTypeEnum = SortTypeEnum.flexSortGeneric, Optional order As SortEnum = SortEnum.flexAscending)
            mGrid.SortRows(r1, r2, col, order)
        End Sub
    End Class

End Namespace

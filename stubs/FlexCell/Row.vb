' Stands in for the FlexCell grid control: one row of a Grid.
Namespace FlexCell

    Public Class Row
        Private ReadOnly mGrid As Grid
        Private ReadOnly mRow As Integer

        Friend Sub New(grid As Grid, row As Integer)
            mGrid = grid
            mRow = row
        End Sub

        ''' <summary>Height in pixels; 0 hides the row.</summary>
        Public Property Height As Integer
            Get
                Return mGrid.RowInfo(mRow).Height
            End Get
            Set(value As Integer)
                mGrid.RowInfo(mRow).Height = Math.Max(0, value)
                mGrid.Changed(True)
            End Set
        End Property

        Public Sub Delete()
            mGrid.DeleteRows(mRow, 1)
        End Sub
    End Class

End Namespace

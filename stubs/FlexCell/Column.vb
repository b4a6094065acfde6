' Stands in for the FlexCell grid control: one column of a Grid.
Namespace FlexCell

    Public Class Column
        Private ReadOnly mGrid As Grid
        Private ReadOnly mCol As Integer

        Friend Sub New(grid As Grid, col As Integer)
            mGrid = grid
            mCol = col
        End Sub

        Private ReadOnly Property Info As ColData
            Get
                Return mGrid.ColInfo(mCol)
            End Get
        End Property

        ''' <summary>Width in pixels; 0 hides the column.</summary>
        Public Property Width As Integer
            Get
                Return Info.Width
            End Get
            Set(value As Integer)
                Info.Width = Math.Max(0, value)
                mGrid.Changed(True)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return Info.Visible
            End Get
            Set(value As Boolean)
                Info.Visible = value
                mGrid.Changed(True)
            End Set
        End Property

        Public Property CellType As CellTypeEnum
            Get
                Return Info.CellType
            End Get
            Set(value As CellTypeEnum)
                Info.CellType = value
                mGrid.Changed()
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return Info.Locked
            End Get
            Set(value As Boolean)
                Info.Locked = value
            End Set
        End Property

        Public Property Alignment As AlignmentEnum
            Get
                Return Info.Alignment
            End Get
            Set(value As AlignmentEnum)
                Info.Alignment = value
                mGrid.Changed()
            End Set
        End Property

        ''' <summary>Input allowed in the cell editor: 2 digits only, 3 letters and digits, else any.</summary>
        Public Property Mask As Integer
            Get
                Return Info.Mask
            End Get
            Set(value As Integer)
                Info.Mask = value
            End Set
        End Property

        ''' <summary>Longest text the cell editor takes; 0 for no limit.</summary>
        Public Property MaxLength As Integer
            Get
                Return Info.MaxLength
            End Get
            Set(value As Integer)
                Info.MaxLength = value
            End Set
        End Property

        ''' <summary>Sorts the rows below the fixed rows by this column.</summary>
        Public Sub Sort(order As SortEnum)
            mGrid.SortRows(mGrid.FixedRows, mGrid.Rows - 1, mCol, order)
        End Sub
    End Class

End Namespace

' Stands in for the FlexCell grid control: one cell of a Grid.
Namespace FlexCell

    Public Class Cell
        Private ReadOnly mGrid As Grid
        Private ReadOnly mRow As Integer
        Private ReadOnly mCol As Integer

        Friend Sub New(grid As Grid, row As Integer, col As Integer)
            mGrid = grid
            mRow = row
            mCol = col
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return mRow
            End Get
        End Property

        Public ReadOnly Property Col As Integer
            Get
                Return mCol
            End Get
        End Property

        Private Function Data() As CellData
            Return mGrid.GetData(mRow, mCol, True)
        End Function

        Public Property Text As String
            Get
                Return mGrid.GetText(mRow, mCol)
            End Get
            Set(value As String)
                mGrid.SetText(mRow, mCol, value, False)
            End Set
        End Property

        Public Property Alignment As AlignmentEnum
            Get
                Return Data().Alignment
            End Get
            Set(value As AlignmentEnum)
                Data().Alignment = value
                mGrid.Changed()
            End Set
        End Property

        Public Property Border(edge As EdgeEnum) As LineStyleEnum
            Get
                Dim i As Integer = Grid.EdgeIndex(edge)
                If i < 0 Then Return LineStyleEnum.None
                Return Data().Borders(i)
            End Get
            Set(value As LineStyleEnum)
                mGrid.SetBorders(mRow, mCol, mRow, mCol, edge, value)
            End Set
        End Property

        Public Property WrapText As Boolean
            Get
                Return Data().WrapText
            End Get
            Set(value As Boolean)
                Data().WrapText = value
                mGrid.Changed()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return mGrid.CellFont(mRow, mCol)
            End Get
            Set(value As Font)
                Grid.SetFont(Data(), value)
                mGrid.Changed()
            End Set
        End Property

        Public Property FontName As String
            Get
                Return Font.Name
            End Get
            Set(value As String)
                Data().FontName = value
                mGrid.Changed()
            End Set
        End Property

        Public Property FontSize As Single
            Get
                Return Font.Size
            End Get
            Set(value As Single)
                Data().FontSize = value
                mGrid.Changed()
            End Set
        End Property

        Public Property FontBold As Boolean
            Get
                Return Font.Bold
            End Get
            Set(value As Boolean)
                Data().FontBold = value
                mGrid.Changed()
            End Set
        End Property

        Public Property FontItalic As Boolean
            Get
                Return Font.Italic
            End Get
            Set(value As Boolean)
                Data().FontItalic = value
                mGrid.Changed()
            End Set
        End Property

        Public Property FontUnderline As Boolean
            Get
                Return Font.Underline
            End Get
            Set(value As Boolean)
                Data().FontUnderline = value
                mGrid.Changed()
            End Set
        End Property

        Public Property FontStrikeout As Boolean
            Get
                Return Font.Strikeout
            End Get
            Set(value As Boolean)
                Data().FontStrikeout = value
                mGrid.Changed()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Dim c As Color = Data().BackColor
                Return If(c.IsEmpty, mGrid.BackColor, c)
            End Get
            Set(value As Color)
                Data().BackColor = value
                mGrid.Changed()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Dim c As Color = Data().ForeColor
                Return If(c.IsEmpty, mGrid.ForeColor, c)
            End Get
            Set(value As Color)
                Data().ForeColor = value
                mGrid.Changed()
            End Set
        End Property

        ''' <summary>Cell's own lock, else its column's.</summary>
        Public Property Locked As Boolean
            Get
                Dim d As CellData = mGrid.GetData(mRow, mCol, False)
                If d IsNot Nothing AndAlso d.Locked.HasValue Then Return d.Locked.Value
                Return mGrid.ColInfo(mCol).Locked
            End Get
            Set(value As Boolean)
                Data().Locked = value
            End Set
        End Property

        Public Property CellType As CellTypeEnum
            Get
                Return mGrid.EffectiveCellType(mRow, mCol)
            End Get
            Set(value As CellTypeEnum)
                Data().CellType = value
                mGrid.Changed()
            End Set
        End Property

        Public Property Comment As String
            Get
                Return Data().Comment
            End Get
            Set(value As String)
                Data().Comment = If(value, "")
                mGrid.Changed()
            End Set
        End Property

        ''' <summary>True when the cell lies in a merged area.</summary>
        Public ReadOnly Property MergeCell As Boolean
            Get
                Return mGrid.FindMerge(mRow, mCol) IsNot Nothing
            End Get
        End Property

        ''' <summary>Position in the grid's client area; empty when the cell is not in view.</summary>
        Public ReadOnly Property Bounds As Rectangle
            Get
                Return mGrid.VisibleCellRect(mRow, mCol)
            End Get
        End Property

        Public Sub SetFocus()
            mGrid.MoveTo(mRow, mCol, True)
        End Sub

        Public Sub EnsureVisible()
            mGrid.ScrollIntoView(mRow, mCol)
        End Sub

        ''' <summary>Shows an image added with Grid.Images.Add under this key.</summary>
        Public Sub SetImage(key As String)
            Data().ImageKey = key
            mGrid.Changed()
        End Sub
    End Class

End Namespace

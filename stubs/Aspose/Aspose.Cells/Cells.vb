' Stands in for Aspose.Cells.Cells and Cell: a sheet's values, styles, merged areas, column widths and row heights, kept until Workbook.Save writes them.
Namespace Aspose.Cells

    Public Class Cells
        Friend ReadOnly Items As New SortedDictionary(Of KeyValuePair(Of Integer, Integer), Cell)(New CellOrder())
        Friend ReadOnly MergedAreas As New List(Of Integer())
        Friend ReadOnly ColumnWidths As New Dictionary(Of Integer, Double)
        Friend ReadOnly RowHeights As New Dictionary(Of Integer, Double)

        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Dim k = New KeyValuePair(Of Integer, Integer)(row, column)
                Dim c As Cell = Nothing
                If Not Items.TryGetValue(k, c) Then
                    c = New Cell()
                    Items(k) = c
                End If
                Return c
            End Get
        End Property

        ''' <summary>Zero-based index of the last row holding a value, -1 when none does.</summary>
        Public ReadOnly Property MaxDataRow As Integer
            Get
                Dim m = -1
                For Each kv In Items
                    If kv.Value.Value IsNot Nothing AndAlso kv.Key.Key > m Then m = kv.Key.Key
                Next
                Return m
            End Get
        End Property

        ''' <summary>Zero-based index of the last column holding a value, -1 when none does.</summary>
        Public ReadOnly Property MaxDataColumn As Integer
            Get
                Dim m = -1
                For Each kv In Items
                    If kv.Value.Value IsNot Nothing AndAlso kv.Key.Value > m Then m = kv.Key.Value
                Next
                Return m
            End Get
        End Property

        Public Sub Merge(firstRow As Integer, firstColumn As Integer, totalRows As Integer, totalColumns As Integer)
            MergedAreas.Add({firstRow, firstColumn, totalRows, totalColumns})
        End Sub

        ''' <summary>Width in characters.</summary>
        Public Sub SetColumnWidth(column As Integer, width As Double)
            ColumnWidths(column) = width
        End Sub

        ''' <summary>Height in points.</summary>
        Public Sub SetRowHeight(row As Integer, height As Double)
            RowHeights(row) = height
        End Sub

        Private Class CellOrder
            Implements IComparer(Of KeyValuePair(Of Integer, Integer))
            Public Function Compare(x As KeyValuePair(Of Integer, Integer), y As KeyValuePair(Of Integer, Integer)) As Integer Implements IComparer(Of KeyValuePair(Of Integer, Integer)).Compare
                Return If(x.Key <> y.Key, x.Key.CompareTo(y.Key), x.Value.CompareTo(y.Value))
            End Function
        End Class
    End Class

    Public Class Cell
        Friend Style As Style

        Public Property Value As Object

        Public ReadOnly Property StringValue As String
            Get
                Return If(Value Is Nothing, "", Convert.ToString(Value))
            End Get
        End Property

        Public Sub PutValue(value As Object)
            Me.Value = value
        End Sub

        ''' <summary>Takes a copy: later changes to the style object do not reach this cell.</summary>
        Public Sub SetStyle(style As Style)
            Me.Style = style.Copy()
        End Sub
    End Class

End Namespace

' Stands in for the FlexCell grid control: the Grid, a Windows Forms control that keeps rows and columns of
' cells, draws them and edits them in place.
Imports System.ComponentModel

Namespace FlexCell

    Partial Public Class Grid
        Inherits Control

#Region "Event arguments and events"
        Public Class LeaveCellEventArgs
            Inherits EventArgs
            Public ReadOnly Property Row As Integer
            Public ReadOnly Property Col As Integer
            Friend Sub New(row As Integer, col As Integer)
                Me.Row = row
                Me.Col = col
            End Sub
        End Class

        Public Class CellChangeEventArgs
            Inherits EventArgs
            Public ReadOnly Property Row As Integer
            Public ReadOnly Property Col As Integer
            Friend Sub New(row As Integer, col As Integer)
                Me.Row = row
                Me.Col = col
            End Sub
        End Class

        Public Class CellChangingEventArgs
            Inherits EventArgs
            Public ReadOnly Property Row As Integer
            Public ReadOnly Property Col As Integer
            Friend Sub New(row As Integer, col As Integer)
                Me.Row = row
                Me.Col = col
            End Sub
        End Class

        Public Class ButtonClickEventArgs
            Inherits EventArgs
        End Class

        Public Delegate Sub LeaveCellEventHandler(Sender As Object, e As LeaveCellEventArgs)
        Public Delegate Sub CellChangeEventHandler(Sender As Object, e As CellChangeEventArgs)
        Public Delegate Sub CellChangingEventHandler(Sender As Object, e As CellChangingEventArgs)
        Public Delegate Sub ButtonClickEventHandler(Sender As Object, e As ButtonClickEventArgs)

        ''' <summary>The active cell is about to move away from (Row, Col).</summary>
        Public Event LeaveCell As LeaveCellEventHandler
        ''' <summary>An edit has put new text into (Row, Col); raised before CellChange.</summary>
        Public Event CellChanging As CellChangingEventHandler
        Public Event CellChange As CellChangeEventHandler
        ''' <summary>A Button cell, or the button of a TimeEditor cell, was clicked (the cell is active).</summary>
        Public Event ButtonClick As ButtonClickEventHandler
        ''' <summary>Raised once, when the grid is first created on screen.</summary>
        Public Event Load As EventHandler
        Public Event Scroll As EventHandler
#End Region

        Private ReadOnly rowList As New List(Of RowData)
        Private ReadOnly colList As New List(Of ColData)
        Private ReadOnly merges As New List(Of MergeArea)
        ' Painting and a form that fills the grid on a thread of its own take turns on the row, column and
        ' merge lists and the font cache: each holds this lock while it reads or changes them.
        Private ReadOnly listLock As New Object()
        Private ReadOnly combos As New Dictionary(Of Integer, GridComboBox)
        Private ReadOnly fontCache As New Dictionary(Of String, Font)
        Private mFixedRows As Integer = 1
        Private mFixedCols As Integer = 1
        Private activeRow, activeCol, anchorRow, anchorCol As Integer
        Private mTopRow, mLeftCol As Integer
        Private mAutoRedraw As Boolean = True
        Private mDefaultRowHeight As Short = 20
        Private mDefaultFont As Font
        Private moveSerial As Integer
        Private ReadOnly vsb As New VScrollBar()
        Private ReadOnly hsb As New HScrollBar()
        Private WithEvents editor As New CellEditor()
        Private activeCombo As GridComboBox
        Private editing As Boolean
        Private editRow, editCol As Integer
        Private dragSelect As Boolean
        Private resizeCol As Integer = -1
        Private resizeStartX, resizeStartWidth As Integer
        Private sortDescending As Boolean
        Private ReadOnly tip As New ToolTip()
        Private tipCell As String = ""
        Private WithEvents boundView As DataView
        Private boundSource As Object
        Private loadingBound As Boolean
        Private mPageSetup As New PageSetup()
        Private ReadOnly mImages As New ImageCollection()

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            MyBase.BackColor = SystemColors.Window
            vsb.Dock = DockStyle.Right
            hsb.Dock = DockStyle.Bottom
            vsb.Visible = False
            hsb.Visible = False
            editor.Visible = False
            editor.BorderStyle = System.Windows.Forms.BorderStyle.None
            Controls.Add(editor)
            Controls.Add(vsb)
            Controls.Add(hsb)
            AddHandler vsb.ValueChanged, Sub()
                                             mTopRow = mFixedRows + vsb.Value
                                             EndEdit(True)
                                             Invalidate()
                                             RaiseEvent Scroll(Me, EventArgs.Empty)
                                         End Sub
            AddHandler hsb.ValueChanged, Sub()
                                             mLeftCol = mFixedCols + hsb.Value
                                             EndEdit(True)
                                             Invalidate()
                                             RaiseEvent Scroll(Me, EventArgs.Empty)
                                         End Sub
            Rows = 10
            Cols = 5
            activeRow = 1 : activeCol = 1 : anchorRow = 1 : anchorCol = 1
            mTopRow = 1 : mLeftCol = 1
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            UpdateScrollBars()
            RaiseEvent Load(Me, EventArgs.Empty)
        End Sub

#Region "Appearance properties"
        Public Property GridColor As Color = Color.FromArgb(192, 192, 192)
        Public Property BackColorBkg As Color = SystemColors.AppWorkspace
        ''' <summary>Back colour of odd data rows (BackColor2 of even ones) when set.</summary>
        Public Property BackColor1 As Color = Color.Empty
        Public Property BackColor2 As Color = Color.Empty
        Public Property BackColorFixed As Color = SystemColors.Control
        Public Property BackColorFixedSel As Color = Color.Empty
        Public Property BackColorActiveCellSel As Color = Color.Empty
        Public Property CellBorderColorFixed As Color = SystemColors.ControlDark
        Public Property CheckedImage As Image
        Public Property UncheckedImage As Image
        Public Property BorderStyle As BorderStyleEnum = BorderStyleEnum.FixedSingle
        Public Property FixedRowColStyle As FixedRowColStyleEnum = FixedRowColStyleEnum.Raised
        Public Property DrawMode As DrawModeEnum = DrawModeEnum.Normal
        Public Property ExtendLastCol As Boolean
        Public Property DisplayFocusRect As Boolean = True
        Public Property ReadonlyFocusRect As FocusRectEnum = FocusRectEnum.Solid
        Public Property DisplayRowArrow As Boolean
        Public Property DisplayRowNumber As Boolean
        Public Property BoldFixedCell As Boolean = True
        ''' <summary>Text shown for empty values of a bound table.</summary>
        Public Property NullText As String = ""
        Public Property AllowUserSort As Boolean
        Public Property AllowUserResizing As ResizeEnum = ResizeEnum.Columns
        Public Property AllowUserPaste As ClipboardDataEnum = ClipboardDataEnum.Text
        Public Property AllowUserReorderColumn As Boolean
        Public Property EnterKeyMoveTo As MoveToEnum = MoveToEnum.Down
        Public Property SelectionMode As SelectionModeEnum = SelectionModeEnum.Free
        ''' <summary>No cell can be edited while set.</summary>
        Public Property Locked As Boolean

        Public Property DefaultFont As Font
            Get
                Return If(mDefaultFont, Font)
            End Get
            Set(value As Font)
                mDefaultFont = value
                SyncLock listLock
                    fontCache.Clear()
                End SyncLock
                Changed()
            End Set
        End Property

        Public Property DefaultRowHeight As Short
            Get
                Return mDefaultRowHeight
            End Get
            Set(value As Short)
                mDefaultRowHeight = value
                For Each r As RowData In rowList
                    r.Height = value
                Next
                Changed(True)
            End Set
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return mPageSetup
            End Get
        End Property

        Public ReadOnly Property Images As ImageCollection
            Get
                Return mImages
            End Get
        End Property

        ''' <summary>Off: changes are kept but not drawn until it is set again or Refresh is called.</summary>
        Public Property AutoRedraw As Boolean
            Get
                Return mAutoRedraw
            End Get
            Set(value As Boolean)
                mAutoRedraw = value
                If value Then Refresh()
            End Set
        End Property
#End Region

#Region "Rows, columns and cells"
        Public Property Rows As Integer
            Get
                Return rowList.Count
            End Get
            Set(value As Integer)
                If value < 0 Then value = 0
                EndEdit(True)
                SyncLock listLock
                    While rowList.Count < value
                        rowList.Add(New RowData With {.Height = mDefaultRowHeight})
                    End While
                    If rowList.Count > value Then rowList.RemoveRange(value, rowList.Count - value)
                    merges.RemoveAll(Function(m) m.R2 >= value)
                End SyncLock
                ClampPositions()
                Changed(True)
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return colList.Count
            End Get
            Set(value As Integer)
                If value < 0 Then value = 0
                EndEdit(True)
                SyncLock listLock
                    While colList.Count < value
                        colList.Add(New ColData With {.Width = 64})
                    End While
                    If colList.Count > value Then colList.RemoveRange(value, colList.Count - value)
                    For Each r As RowData In rowList
                        If r.Cells.Count > value Then r.Cells.RemoveRange(value, r.Cells.Count - value)
                    Next
                    merges.RemoveAll(Function(m) m.C2 >= value)
                End SyncLock
                ClampPositions()
                Changed(True)
            End Set
        End Property

        Public Property FixedRows As Integer
            Get
                Return mFixedRows
            End Get
            Set(value As Integer)
                mFixedRows = Math.Max(0, value)
                ClampPositions()
                Changed(True)
            End Set
        End Property

        Public Property FixedCols As Integer
            Get
                Return mFixedCols
            End Get
            Set(value As Integer)
                mFixedCols = Math.Max(0, value)
                ClampPositions()
                Changed(True)
            End Set
        End Property

        Public Function Cell(row As Integer, col As Integer) As FlexCell.Cell
            Return New FlexCell.Cell(Me, row, col)
        End Function

        Public Function Range(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As FlexCell.Range
            Return New FlexCell.Range(Me, row1, col1, row2, col2)
        End Function

        Public Function Column(col As Integer) As FlexCell.Column
            Return New FlexCell.Column(Me, col)
        End Function

        Public Function Row(index As Integer) As FlexCell.Row
            Return New FlexCell.Row(Me, index)
        End Function

        ''' <summary>The drop-down list used by ComboBox cells of a column.</summary>
        Public Function ComboBox(col As Integer) As GridComboBox
            Dim cb As GridComboBox = Nothing
            If Not combos.TryGetValue(col, cb) Then
                cb = New GridComboBox()
                cb.Visible = False
                AddHandler cb.SelectionChangeCommitted, Sub() If editing Then EndEdit(True)
                AddHandler cb.Leave, Sub() If editing Then EndEdit(True)
                AddHandler cb.KeyDown, AddressOf Editor_KeyDown
                combos(col) = cb
                Controls.Add(cb)
            End If
            Return cb
        End Function

        Public ReadOnly Property Selection As FlexCell.Range
            Get
                If SelectionMode = SelectionModeEnum.ByRow Then
                    Return New FlexCell.Range(Me, anchorRow, mFixedCols, activeRow, Math.Max(mFixedCols, Cols - 1))
                End If
                ' a merged cell selected alone is selected as its whole merged area
                Dim m As MergeArea = If(anchorRow = activeRow AndAlso anchorCol = activeCol, FindMerge(activeRow, activeCol), Nothing)
                If m IsNot Nothing Then Return New FlexCell.Range(Me, m.R1, m.C1, m.R2, m.C2)
                Return New FlexCell.Range(Me, anchorRow, anchorCol, activeRow, activeCol)
            End Get
        End Property

        Public ReadOnly Property ActiveCell As FlexCell.Cell
            Get
                Return New FlexCell.Cell(Me, activeRow, activeCol)
            End Get
        End Property

        Public ReadOnly Property MouseRow As Integer
        Public ReadOnly Property MouseCol As Integer

        ''' <summary>First data row in view.</summary>
        Public Property TopRow As Integer
            Get
                Return mTopRow
            End Get
            Set(value As Integer)
                mTopRow = Math.Max(mFixedRows, Math.Min(value, Rows - 1))
                UpdateScrollBars()
                Invalidate()
            End Set
        End Property

        ''' <summary>Adds a row; the text's fields (split at tabs, "|" and ",", as the callers write them) fill the cells from column 1 on.</summary>
        Public Sub AddItem(text As String, Optional redraw As Boolean = True)
            Dim r As Integer = Rows
            Dim saved As Boolean = mAutoRedraw
            mAutoRedraw = False
            Rows = r + 1
            Dim fields() As String = If(text, "").Split(New Char() {ControlChars.Tab, "|"c, ","c})
            For i As Integer = 0 To fields.Length - 1
                If 1 + i >= Cols Then Exit For
                SetText(r, 1 + i, fields(i), False)
            Next
            mAutoRedraw = saved
            If redraw Then Changed(True)
        End Sub

        Friend Function ColInfo(col As Integer) As ColData
            If col >= 0 AndAlso col < colList.Count Then Return colList(col)
            Return New ColData()
        End Function

        Friend Function RowInfo(row As Integer) As RowData
            If row >= 0 AndAlso row < rowList.Count Then Return rowList(row)
            Return New RowData()
        End Function

        ''' <summary>The cell's data; Nothing (or a throw-away when create is set) outside the grid.</summary>
        Friend Function GetData(row As Integer, col As Integer, create As Boolean) As CellData
            SyncLock listLock
                If row < 0 OrElse row >= rowList.Count OrElse col < 0 OrElse col >= colList.Count Then
                    Return If(create, New CellData(), Nothing)
                End If
                Dim cells As List(Of CellData) = rowList(row).Cells
                If col >= cells.Count Then
                    If Not create Then Return Nothing
                    While cells.Count <= col
                        cells.Add(Nothing)
                    End While
                End If
                If cells(col) Is Nothing AndAlso create Then cells(col) = New CellData()
                Return cells(col)
            End SyncLock
        End Function

        Friend Sub ReplaceData(old As CellData, fresh As CellData)
            For Each r As RowData In rowList
                Dim i As Integer = r.Cells.IndexOf(old)
                If i >= 0 Then r.Cells(i) = fresh : Return
            Next
        End Sub

        Friend Function GetText(row As Integer, col As Integer) As String
            If editing AndAlso row = editRow AndAlso col = editCol Then Return EditorText()
            Dim d As CellData = GetData(row, col, False)
            Return If(d Is Nothing, "", d.Text)
        End Function

        ''' <summary>Stores text; an edit by the user also reaches a bound table and raises CellChanging and CellChange.</summary>
        Friend Sub SetText(row As Integer, col As Integer, value As String, byUser As Boolean)
            If row < 0 OrElse row >= Rows OrElse col < 0 OrElse col >= Cols Then Return
            If value Is Nothing Then value = ""
            GetData(row, col, True).Text = value
            If editing AndAlso row = editRow AndAlso col = editCol AndAlso EditorText() <> value Then
                If activeCombo IsNot Nothing Then activeCombo.Text = value Else editor.Text = value
            End If
            WriteBound(row, col, value)
            Changed()
            If byUser Then
                RaiseEvent CellChanging(Me, New CellChangingEventArgs(row, col))
                RaiseEvent CellChange(Me, New CellChangeEventArgs(row, col))
            End If
        End Sub

        Friend Sub Changed(Optional layout As Boolean = False)
            If Not mAutoRedraw Then Return
            If layout Then UpdateScrollBars()
            Invalidate()
        End Sub

        Public Overrides Sub Refresh()
            UpdateScrollBars()
            MyBase.Refresh()
        End Sub

        Friend Function EffectiveCellType(row As Integer, col As Integer) As CellTypeEnum
            Dim d As CellData = GetData(row, col, False)
            If d IsNot Nothing AndAlso d.CellType.HasValue Then Return d.CellType.Value
            Return ColInfo(col).CellType
        End Function

        Private Function IsFixed(row As Integer, col As Integer) As Boolean
            Return row < mFixedRows OrElse col < mFixedCols
        End Function

        Friend Function CanEdit(row As Integer, col As Integer) As Boolean
            If Locked OrElse row < 0 OrElse col < 0 OrElse row >= Rows OrElse col >= Cols OrElse IsFixed(row, col) Then Return False
            Return Not Cell(row, col).Locked
        End Function

        Friend Shared Sub SetFont(d As CellData, f As Font)
            If f Is Nothing Then Return
            d.FontName = f.Name
            d.FontSize = f.Size
            d.FontBold = f.Bold
            d.FontItalic = f.Italic
            d.FontUnderline = f.Underline
            d.FontStrikeout = f.Strikeout
        End Sub

        Friend Function CellFont(row As Integer, col As Integer) As Font
            Dim baseFont As Font = DefaultFont
            Dim d As CellData = GetData(row, col, False)
            Dim name As String = baseFont.Name
            Dim size As Single = baseFont.Size
            Dim style As FontStyle = baseFont.Style
            If IsFixed(row, col) AndAlso BoldFixedCell Then style = style Or FontStyle.Bold
            If d IsNot Nothing Then
                If Not String.IsNullOrEmpty(d.FontName) Then name = d.FontName
                If d.FontSize > 0 Then size = d.FontSize
                style = ApplyStyle(style, FontStyle.Bold, d.FontBold)
                style = ApplyStyle(style, FontStyle.Italic, d.FontItalic)
                style = ApplyStyle(style, FontStyle.Underline, d.FontUnderline)
                style = ApplyStyle(style, FontStyle.Strikeout, d.FontStrikeout)
            End If
            Dim key As String = name & "|" & size & "|" & CInt(style)
            Dim f As Font = Nothing
            SyncLock listLock
                If Not fontCache.TryGetValue(key, f) Then
                    f = New Font(name, size, style)
                    fontCache(key) = f
                End If
            End SyncLock
            Return f
        End Function

        Private Shared Function ApplyStyle(style As FontStyle, flag As FontStyle, value As Boolean?) As FontStyle
            If Not value.HasValue Then Return style
            Return If(value.Value, style Or flag, style And Not flag)
        End Function

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            SyncLock listLock
                fontCache.Clear()
            End SyncLock
            MyBase.OnFontChanged(e)
        End Sub

        Friend Shared Function EdgeIndex(edge As EdgeEnum) As Integer
            Select Case edge
                Case EdgeEnum.Left : Return 0
                Case EdgeEnum.Top : Return 1
                Case EdgeEnum.Right : Return 2
                Case EdgeEnum.Bottom : Return 3
                Case EdgeEnum.DiagonalDown : Return 4
                Case EdgeEnum.DiagonalUp : Return 5
            End Select
            Return -1
        End Function

        ''' <summary>Sets the lines of the given edges: outer edges on the block's sides, inner ones between its cells.</summary>
        Friend Sub SetBorders(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, edge As EdgeEnum, style As LineStyleEnum)
            For r As Integer = r1 To Math.Min(r2, Rows - 1)
                For c As Integer = c1 To Math.Min(c2, Cols - 1)
                    Dim b() As LineStyleEnum = GetData(r, c, True).Borders
                    If (edge And EdgeEnum.Left) <> 0 AndAlso c = c1 Then b(0) = style
                    If (edge And EdgeEnum.Top) <> 0 AndAlso r = r1 Then b(1) = style
                    If (edge And EdgeEnum.Right) <> 0 AndAlso c = c2 Then b(2) = style
                    If (edge And EdgeEnum.Bottom) <> 0 AndAlso r = r2 Then b(3) = style
                    If (edge And EdgeEnum.InsideVertical) <> 0 AndAlso c < c2 Then b(2) = style
                    If (edge And EdgeEnum.InsideHorizontal) <> 0 AndAlso r < r2 Then b(3) = style
                    If (edge And EdgeEnum.CellLeft) <> 0 Then b(0) = style
                    If (edge And EdgeEnum.CellRight) <> 0 Then b(2) = style
                    If (edge And EdgeEnum.DiagonalDown) <> 0 Then b(4) = style
                    If (edge And EdgeEnum.DiagonalUp) <> 0 Then b(5) = style
                Next
            Next
            Changed()
        End Sub
#End Region

#Region "Merging, inserting, deleting and sorting"
        Friend Function FindMerge(row As Integer, col As Integer) As MergeArea
            For Each m As MergeArea In merges
                If m.Contains(row, col) Then Return m
            Next
            Return Nothing
        End Function

        Friend Sub AddMerge(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            RemoveMerges(r1, c1, r2, c2)
            If r1 = r2 AndAlso c1 = c2 Then Return
            SyncLock listLock
                merges.Add(New MergeArea With {.R1 = r1, .C1 = c1, .R2 = r2, .C2 = c2})
            End SyncLock
            Changed()
        End Sub

        Friend Sub RemoveMerges(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            SyncLock listLock
                merges.RemoveAll(Function(m) m.Overlaps(r1, c1, r2, c2))
            End SyncLock
            Changed()
        End Sub

        Friend Sub DeleteRows(first As Integer, count As Integer)
            If first < 0 OrElse first >= Rows Then Return
            count = Math.Min(count, Rows - first)
            EndEdit(False)
            For i As Integer = 0 To count - 1
                Dim bound As DataRowView = rowList(first).BoundRow
                SyncLock listLock
                    rowList.RemoveAt(first)
                End SyncLock
                If bound IsNot Nothing Then
                    loadingBound = True
                    bound.Delete()
                    loadingBound = False
                End If
            Next
            ShiftMerges(first, count, True, False)
            ClampPositions()
            Changed(True)
        End Sub

        Friend Sub InsertRows(first As Integer, count As Integer)
            EndEdit(True)
            For i As Integer = 0 To count - 1
                SyncLock listLock
                    rowList.Insert(Math.Min(first, rowList.Count), New RowData With {.Height = mDefaultRowHeight})
                End SyncLock
            Next
            ShiftMerges(first, count, True, True)
            Changed(True)
        End Sub

        Friend Sub DeleteCols(first As Integer, count As Integer)
            If first < 0 OrElse first >= Cols Then Return
            count = Math.Min(count, Cols - first)
            EndEdit(False)
            SyncLock listLock
                colList.RemoveRange(first, count)
                For Each r As RowData In rowList
                    If r.Cells.Count > first Then r.Cells.RemoveRange(first, Math.Min(count, r.Cells.Count - first))
                Next
            End SyncLock
            ShiftMerges(first, count, False, False)
            ClampPositions()
            Changed(True)
        End Sub

        Friend Sub InsertCols(first As Integer, count As Integer)
            EndEdit(True)
            For i As Integer = 0 To count - 1
                SyncLock listLock
                    colList.Insert(Math.Min(first, colList.Count), New ColData With {.Width = 64})
                    For Each r As RowData In rowList
                        If r.Cells.Count > first Then r.Cells.Insert(first, Nothing)
                    Next
                End SyncLock
            Next
            ShiftMerges(first, count, False, True)
            Changed(True)
        End Sub

        Private Sub ShiftMerges(first As Integer, count As Integer, byRow As Boolean, insert As Boolean)
            Dim delta As Integer = If(insert, count, -count)
            For Each m As MergeArea In merges.ToList()
                Dim a As Integer = If(byRow, m.R1, m.C1)
                Dim b As Integer = If(byRow, m.R2, m.C2)
                If insert Then
                    If a >= first Then a += delta : b += delta Else If b >= first Then b += delta
                Else
                    If b < first Then Continue For
                    If a >= first + count Then
                        a += delta : b += delta
                    Else
                        SyncLock listLock
                            merges.Remove(m)
                        End SyncLock
                        Continue For
                    End If
                End If
                If byRow Then m.R1 = a : m.R2 = b Else m.C1 = a : m.C2 = b
            Next
        End Sub

        ''' <summary>Sorts rows first..last by one column: numbers as numbers, other text as text.</summary>
        Friend Sub SortRows(first As Integer, last As Integer, col As Integer, order As SortEnum)
            first = Math.Max(first, 0)
            last = Math.Min(last, Rows - 1)
            ' A bound grid's blank new-record row stays last.
            If boundView IsNot Nothing AndAlso last = Rows - 1 AndAlso rowList(last).BoundRow Is Nothing Then last -= 1
            If last <= first Then Return
            EndEdit(True)
            Dim part As List(Of RowData) = rowList.GetRange(first, last - first + 1)
            Dim keyed = part.Select(Function(r, i) New With {.Row = r, .Key = KeyText(r, col), .Index = i}).ToList()
            keyed.Sort(Function(x, y)
                           Dim c As Integer = CompareGeneric(x.Key, y.Key)
                           If order = SortEnum.flexDescending Then c = -c
                           Return If(c <> 0, c, x.Index.CompareTo(y.Index))
                       End Function)
            For i As Integer = 0 To keyed.Count - 1
                rowList(first + i) = keyed(i).Row
            Next
            Changed()
        End Sub

        Private Shared Function KeyText(r As RowData, col As Integer) As String
            If col < r.Cells.Count AndAlso r.Cells(col) IsNot Nothing Then Return r.Cells(col).Text
            Return ""
        End Function

        Private Shared Function CompareGeneric(a As String, b As String) As Integer
            Dim x, y As Double
            Dim ax As Boolean = Double.TryParse(a, x)
            Dim bx As Boolean = Double.TryParse(b, y)
            If ax AndAlso bx Then Return x.CompareTo(y)
            If ax <> bx Then Return If(ax, -1, 1)
            Return String.Compare(a, b, StringComparison.CurrentCulture)
        End Function
#End Region

#Region "Selection and the active cell"
        Private Sub ClampPositions()
            Dim maxR As Integer = Math.Max(0, Rows - 1)
            Dim maxC As Integer = Math.Max(0, Cols - 1)
            ' The active cell stays out of the fixed rows and columns while the grid has others.
            activeRow = Math.Min(Math.Max(activeRow, Math.Min(mFixedRows, maxR)), maxR)
            activeCol = Math.Min(Math.Max(activeCol, Math.Min(mFixedCols, maxC)), maxC)
            anchorRow = Math.Min(Math.Max(anchorRow, 0), maxR)
            anchorCol = Math.Min(Math.Max(anchorCol, 0), maxC)
            mTopRow = Math.Max(mFixedRows, Math.Min(mTopRow, maxR))
            mLeftCol = Math.Max(mFixedCols, Math.Min(mLeftCol, maxC))
        End Sub

        Friend Sub SelectRange(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            EndEdit(True)
            Dim maxR As Integer = Math.Max(0, Rows - 1), maxC As Integer = Math.Max(0, Cols - 1)
            activeRow = Math.Min(Math.Max(r1, 0), maxR) : activeCol = Math.Min(Math.Max(c1, 0), maxC)
            anchorRow = Math.Min(Math.Max(r2, 0), maxR) : anchorCol = Math.Min(Math.Max(c2, 0), maxC)
            Changed()
        End Sub

        ''' <summary>Makes (row, col) the active cell; LeaveCell is raised for the cell left first.</summary>
        Friend Sub MoveTo(row As Integer, col As Integer, raiseLeave As Boolean, Optional extend As Boolean = False)
            If row < 0 OrElse col < 0 OrElse row >= Rows OrElse col >= Cols Then Return
            moveSerial += 1
            Dim serial As Integer = moveSerial
            If row = activeRow AndAlso col = activeCol Then
                If Not extend Then anchorRow = row : anchorCol = col
                ScrollIntoView(row, col)
                Changed()
                Return
            End If
            EndEdit(True)
            If serial <> moveSerial Then Return
            If raiseLeave AndAlso activeRow < Rows AndAlso activeCol < Cols AndAlso Not IsFixed(activeRow, activeCol) Then
                RaiseEvent LeaveCell(Me, New LeaveCellEventArgs(activeRow, activeCol))
                If serial <> moveSerial Then Return
            End If
            activeRow = row : activeCol = col
            If Not extend Then anchorRow = row : anchorCol = col
            ScrollIntoView(row, col)
            Changed()
        End Sub

        Friend Sub ScrollIntoView(row As Integer, col As Integer)
            Dim area As Rectangle = DataArea()
            If row >= mFixedRows Then
                If row < mTopRow Then
                    mTopRow = row
                Else
                    While mTopRow < row AndAlso RowTop(row) + RowInfo(row).Height > area.Bottom
                        mTopRow += 1
                    End While
                End If
            End If
            If col >= mFixedCols Then
                If col < mLeftCol Then
                    mLeftCol = col
                Else
                    While mLeftCol < col AndAlso ColLeft(col) + ColWidth(col) > area.Right
                        mLeftCol += 1
                    End While
                End If
            End If
            UpdateScrollBars()
        End Sub
#End Region

#Region "Layout"
        Private Function DataArea() As Rectangle
            Dim r As Rectangle = ClientRectangle
            If vsb.Visible Then r.Width -= vsb.Width
            If hsb.Visible Then r.Height -= hsb.Height
            Return r
        End Function

        Private Function ColWidth(col As Integer) As Integer
            Dim c As ColData = ColInfo(col)
            If Not c.Visible Then Return 0
            Return c.Width
        End Function

        Private Function FixedWidth() As Integer
            Dim w As Integer = 0
            For c As Integer = 0 To Math.Min(mFixedCols, Cols) - 1
                w += ColWidth(c)
            Next
            Return w
        End Function

        Private Function FixedHeight() As Integer
            Dim h As Integer = 0
            For r As Integer = 0 To Math.Min(mFixedRows, Rows) - 1
                h += RowInfo(r).Height
            Next
            Return h
        End Function

        ''' <summary>X of a column's left side in the client area (negative when scrolled past).</summary>
        Private Function ColLeft(col As Integer) As Integer
            Dim x As Integer = 0
            If col < mFixedCols Then
                For c As Integer = 0 To col - 1
                    x += ColWidth(c)
                Next
                Return x
            End If
            x = FixedWidth()
            If col >= mLeftCol Then
                For c As Integer = mLeftCol To col - 1
                    x += ColWidth(c)
                Next
            Else
                For c As Integer = col To mLeftCol - 1
                    x -= ColWidth(c)
                Next
            End If
            Return x
        End Function

        Private Function RowTop(row As Integer) As Integer
            Dim y As Integer = 0
            If row < mFixedRows Then
                For r As Integer = 0 To row - 1
                    y += RowInfo(r).Height
                Next
                Return y
            End If
            y = FixedHeight()
            If row >= mTopRow Then
                For r As Integer = mTopRow To row - 1
                    y += RowInfo(r).Height
                Next
            Else
                For r As Integer = row To mTopRow - 1
                    y -= RowInfo(r).Height
                Next
            End If
            Return y
        End Function

        Private Function RawCellRect(row As Integer, col As Integer) As Rectangle
            Dim w As Integer = ColWidth(col)
            Dim x As Integer = ColLeft(col)
            If ExtendLastCol AndAlso col = Cols - 1 Then w = Math.Max(w, DataArea().Right - x)
            Return New Rectangle(x, RowTop(row), w, RowInfo(row).Height)
        End Function

        ''' <summary>Rectangle of a cell or of its merged area, as far as it is in view.</summary>
        Friend Function VisibleCellRect(row As Integer, col As Integer) As Rectangle
            If row < 0 OrElse col < 0 OrElse row >= Rows OrElse col >= Cols Then Return Rectangle.Empty
            Dim rect As Rectangle = RawCellRect(row, col)
            Dim m As MergeArea = FindMerge(row, col)
            If m IsNot Nothing Then rect = Rectangle.Union(RawCellRect(m.R1, m.C1), RawCellRect(m.R2, m.C2))
            Dim view As Rectangle = DataArea()
            If row >= mFixedRows Then view = Rectangle.FromLTRB(view.Left, FixedHeight(), view.Right, view.Bottom)
            If col >= mFixedCols Then view = Rectangle.FromLTRB(FixedWidth(), view.Top, view.Right, view.Bottom)
            rect.Intersect(view)
            If rect.Width <= 0 OrElse rect.Height <= 0 Then Return Rectangle.Empty
            Return rect
        End Function

        Private Function HitTest(x As Integer, y As Integer, ByRef row As Integer, ByRef col As Integer) As Boolean
            row = -1 : col = -1
            Dim area As Rectangle = DataArea()
            If Not area.Contains(x, y) Then Return False
            Dim fh As Integer = FixedHeight()
            Dim fw As Integer = FixedWidth()
            Dim yy As Integer = 0
            Dim startR As Integer = If(y < fh, 0, mTopRow)
            yy = If(y < fh, 0, fh)
            For r As Integer = startR To Rows - 1
                If y < fh AndAlso r >= mFixedRows Then Exit For
                Dim h As Integer = RowInfo(r).Height
                If y >= yy AndAlso y < yy + h Then row = r : Exit For
                yy += h
                If yy > area.Bottom Then Exit For
            Next
            Dim startC As Integer = If(x < fw, 0, mLeftCol)
            Dim xx As Integer = If(x < fw, 0, fw)
            For c As Integer = startC To Cols - 1
                If x < fw AndAlso c >= mFixedCols Then Exit For
                Dim w As Integer = ColWidth(c)
                If ExtendLastCol AndAlso c = Cols - 1 Then w = Math.Max(w, area.Right - xx)
                If x >= xx AndAlso x < xx + w Then col = c : Exit For
                xx += w
                If xx > area.Right Then Exit For
            Next
            If row < 0 OrElse col < 0 Then Return False
            Dim m As MergeArea = FindMerge(row, col)
            If m IsNot Nothing AndAlso row >= mFixedRows AndAlso col >= mFixedCols Then row = m.R1 : col = m.C1
            Return True
        End Function

        Private Sub UpdateScrollBars()
            If Not IsHandleCreated AndAlso Not Visible Then Return
            Dim scrollRows As Integer = Math.Max(0, Rows - mFixedRows)
            Dim scrollCols As Integer = Math.Max(0, Cols - mFixedCols)
            Dim totalH As Integer = 0
            For r As Integer = mFixedRows To Rows - 1
                totalH += RowInfo(r).Height
            Next
            Dim totalW As Integer = 0
            For c As Integer = mFixedCols To Cols - 1
                totalW += ColWidth(c)
            Next
            Dim availH As Integer = ClientSize.Height - FixedHeight()
            Dim availW As Integer = ClientSize.Width - FixedWidth()
            Dim needV As Boolean = totalH > availH
            Dim needH As Boolean = totalW > availW - If(needV, vsb.Width, 0)
            If needH AndAlso Not needV Then needV = totalH > availH - hsb.Height
            vsb.Visible = needV
            hsb.Visible = needH
            If needV Then
                Dim avgH As Integer = Math.Max(1, totalH \ Math.Max(1, scrollRows))
                vsb.Minimum = 0
                vsb.LargeChange = Math.Max(1, (availH - If(needH, hsb.Height, 0)) \ avgH)
                vsb.Maximum = Math.Max(0, scrollRows - 1)
                vsb.Value = Math.Min(Math.Max(0, mTopRow - mFixedRows), vsb.Maximum)
            ElseIf mTopRow <> mFixedRows Then
                mTopRow = mFixedRows
            End If
            If needH Then
                Dim avgW As Integer = Math.Max(1, totalW \ Math.Max(1, scrollCols))
                hsb.Minimum = 0
                hsb.LargeChange = Math.Max(1, (availW - If(needV, vsb.Width, 0)) \ avgW)
                hsb.Maximum = Math.Max(0, scrollCols - 1)
                hsb.Value = Math.Min(Math.Max(0, mLeftCol - mFixedCols), hsb.Maximum)
            ElseIf mLeftCol <> mFixedCols Then
                mLeftCol = mFixedCols
            End If
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollBars()
        End Sub
#End Region

#Region "Drawing"
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            SyncLock listLock
                PaintGrid(e)
            End SyncLock
        End Sub

        Private Sub PaintGrid(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(BackColorBkg)
            Dim area As Rectangle = DataArea()
            Dim fh As Integer = FixedHeight()
            Dim fw As Integer = FixedWidth()
            Dim shown As New HashSet(Of MergeArea)
            Dim rowsInView As New List(Of Integer)
            For r As Integer = 0 To Math.Min(mFixedRows, Rows) - 1
                rowsInView.Add(r)
            Next
            Dim y As Integer = fh
            For r As Integer = mTopRow To Rows - 1
                If y > area.Bottom Then Exit For
                rowsInView.Add(r)
                y += RowInfo(r).Height
            Next
            Dim colsInView As New List(Of Integer)
            For c As Integer = 0 To Math.Min(mFixedCols, Cols) - 1
                colsInView.Add(c)
            Next
            Dim x As Integer = fw
            For c As Integer = mLeftCol To Cols - 1
                If x > area.Right Then Exit For
                colsInView.Add(c)
                x += ColWidth(c)
            Next
            For Each r As Integer In rowsInView
                If RowInfo(r).Height = 0 Then Continue For
                For Each c As Integer In colsInView
                    If ColWidth(c) = 0 AndAlso Not (ExtendLastCol AndAlso c = Cols - 1) Then Continue For
                    Dim m As MergeArea = FindMerge(r, c)
                    If m IsNot Nothing Then shown.Add(m) : Continue For
                    DrawCell(g, r, c, RawCellRect(r, c), False)
                Next
            Next
            For Each m As MergeArea In shown
                Dim rect As Rectangle = Rectangle.Union(RawCellRect(m.R1, m.C1), RawCellRect(m.R2, m.C2))
                Dim clip As Rectangle = area
                If m.R1 >= mFixedRows Then clip = Rectangle.FromLTRB(clip.Left, fh, clip.Right, clip.Bottom)
                If m.C1 >= mFixedCols Then clip = Rectangle.FromLTRB(fw, clip.Top, clip.Right, clip.Bottom)
                Dim state As Drawing2D.GraphicsState = g.Save()
                g.SetClip(clip)
                DrawCell(g, m.R1, m.C1, rect, False)
                g.Restore(state)
            Next
            If BorderStyle <> BorderStyleEnum.None Then ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub

        Private Function InSelection(row As Integer, col As Integer) As Boolean
            Dim s As FlexCell.Range = Selection
            Return row >= s.FirstRow AndAlso row <= s.LastRow AndAlso col >= s.FirstCol AndAlso col <= s.LastCol
        End Function

        Private Shared Function Blend(a As Color, b As Color) As Color
            Return Color.FromArgb((CInt(a.R) * 2 + b.R) \ 3, (CInt(a.G) * 2 + b.G) \ 3, (CInt(a.B) * 2 + b.B) \ 3)
        End Function

        ''' <summary>Draws one cell (or merged area) into rect; forPrint leaves out grid lines and selection.</summary>
        Friend Sub DrawCell(g As Graphics, row As Integer, col As Integer, rect As Rectangle, forPrint As Boolean)
            Dim d As CellData = GetData(row, col, False)
            Dim fixedCell As Boolean = IsFixed(row, col)
            Dim back As Color
            If d IsNot Nothing AndAlso Not d.BackColor.IsEmpty Then
                back = d.BackColor
            ElseIf fixedCell Then
                back = BackColorFixed
                If Not forPrint AndAlso Not BackColorFixedSel.IsEmpty AndAlso (row = activeRow OrElse col = activeCol) Then back = BackColorFixedSel
            ElseIf Not BackColor1.IsEmpty AndAlso Not BackColor2.IsEmpty AndAlso BackColor2.A > 0 Then
                back = If((row - mFixedRows) Mod 2 = 0, BackColor1, BackColor2)
            ElseIf Not BackColor1.IsEmpty Then
                back = BackColor1
            Else
                back = BackColor
            End If
            Dim active As Boolean = Not forPrint AndAlso row = activeRow AndAlso col = activeCol
            If Not forPrint AndAlso Not fixedCell AndAlso InSelection(row, col) Then
                If active Then
                    If Not BackColorActiveCellSel.IsEmpty Then back = BackColorActiveCellSel
                Else
                    back = Blend(back, SystemColors.Highlight)
                End If
            End If
            If forPrint AndAlso fixedCell AndAlso (d Is Nothing OrElse d.BackColor.IsEmpty) Then back = Color.White
            Using br As New SolidBrush(back)
                g.FillRectangle(br, rect)
            End Using
            If Not forPrint Then
                If fixedCell AndAlso FixedRowColStyle = FixedRowColStyleEnum.Raised Then
                    ControlPaint.DrawBorder3D(g, rect, Border3DStyle.RaisedInner)
                End If
                Using p As New Pen(If(fixedCell, CellBorderColorFixed, GridColor))
                    g.DrawLine(p, rect.Right - 1, rect.Top, rect.Right - 1, rect.Bottom - 1)
                    g.DrawLine(p, rect.Left, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
                End Using
            End If

            Dim text As String = If(d Is Nothing, "", d.Text)
            If DisplayRowNumber AndAlso col = 0 AndAlso row >= mFixedRows AndAlso text = "" AndAlso fixedCell Then text = CStr(row)
            Dim inner As Rectangle = Rectangle.Inflate(rect, -2, -1)
            Dim kind As CellTypeEnum = EffectiveCellType(row, col)
            If fixedCell Then kind = CellTypeEnum.TextBox

            If DisplayRowArrow AndAlso Not forPrint AndAlso col = 0 AndAlso row = activeRow AndAlso row >= mFixedRows Then
                Dim cy As Integer = rect.Top + rect.Height \ 2
                g.FillPolygon(Brushes.Black, {New Point(rect.Left + 3, cy - 4), New Point(rect.Left + 7, cy), New Point(rect.Left + 3, cy + 4)})
            End If

            Select Case kind
                Case CellTypeEnum.CheckBox
                    Dim box As New Rectangle(rect.Left + (rect.Width - 13) \ 2, rect.Top + (rect.Height - 13) \ 2, 13, 13)
                    Dim img As Image = If(IsChecked(text), CheckedImage, UncheckedImage)
                    If img IsNot Nothing Then
                        g.DrawImage(img, rect.Left + (rect.Width - img.Width) \ 2, rect.Top + (rect.Height - img.Height) \ 2, img.Width, img.Height)
                    Else
                        ControlPaint.DrawCheckBox(g, box, If(IsChecked(text), ButtonState.Checked Or ButtonState.Flat, ButtonState.Flat))
                    End If
                    text = ""
                Case CellTypeEnum.Button
                    If Not forPrint Then ControlPaint.DrawButton(g, Rectangle.Inflate(rect, -1, -1), ButtonState.Normal)
                Case CellTypeEnum.TimeEditor, CellTypeEnum.ComboBox
                    If active Then
                        Dim btn As New Rectangle(rect.Right - 17, rect.Top + 1, 16, rect.Height - 2)
                        If kind = CellTypeEnum.ComboBox Then
                            ControlPaint.DrawComboButton(g, btn, ButtonState.Normal)
                        Else
                            ControlPaint.DrawButton(g, btn, ButtonState.Normal)
                        End If
                        inner.Width -= 16
                    End If
            End Select

            If d IsNot Nothing AndAlso d.ImageKey IsNot Nothing Then
                Dim img As Image = mImages.Find(d.ImageKey)
                If img IsNot Nothing Then
                    Dim h As Integer = Math.Min(img.Height, inner.Height)
                    Dim w As Integer = CInt(img.Width * (h / Math.Max(1, img.Height)))
                    g.DrawImage(img, inner.Left, inner.Top + (inner.Height - h) \ 2, w, h)
                    inner = Rectangle.FromLTRB(inner.Left + w + 2, inner.Top, inner.Right, inner.Bottom)
                End If
            End If

            If text <> "" AndAlso Not (editing AndAlso row = editRow AndAlso col = editCol) Then
                Dim align As AlignmentEnum = If(d Is Nothing, AlignmentEnum.General, d.Alignment)
                If align = AlignmentEnum.General Then align = ColInfo(col).Alignment
                If align = AlignmentEnum.General AndAlso fixedCell Then align = AlignmentEnum.CenterCenter
                Using sf As New StringFormat()
                    SetAlignment(sf, align, text)
                    If d Is Nothing OrElse Not d.WrapText Then sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.NoWrap
                    sf.Trimming = StringTrimming.None
                    Dim fore As Color = If(d IsNot Nothing AndAlso Not d.ForeColor.IsEmpty, d.ForeColor, ForeColor)
                    Using br As New SolidBrush(fore)
                        If d IsNot Nothing AndAlso d.Orientation = TextOrientationEnum.Rotate90 Then
                            Dim state As Drawing2D.GraphicsState = g.Save()
                            g.TranslateTransform(inner.Left, inner.Bottom)
                            g.RotateTransform(-90)
                            DrawText(g, text, CellFont(row, col), br, New RectangleF(0, 0, inner.Height, inner.Width), sf, forPrint)
                            g.Restore(state)
                        Else
                            DrawText(g, text, CellFont(row, col), br, inner, sf, forPrint)
                        End If
                    End Using
                End Using
            End If

            If d IsNot Nothing Then
                DrawEdge(g, d.Borders(0), rect.Left, rect.Top, rect.Left, rect.Bottom - 1)
                DrawEdge(g, d.Borders(1), rect.Left, rect.Top, rect.Right - 1, rect.Top)
                DrawEdge(g, d.Borders(2), rect.Right - 1, rect.Top, rect.Right - 1, rect.Bottom - 1)
                DrawEdge(g, d.Borders(3), rect.Left, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
                DrawEdge(g, d.Borders(4), rect.Left, rect.Top, rect.Right - 1, rect.Bottom - 1)
                DrawEdge(g, d.Borders(5), rect.Left, rect.Bottom - 1, rect.Right - 1, rect.Top)
                If Not forPrint AndAlso d.Comment <> "" Then
                    g.FillPolygon(Brushes.Red, {New Point(rect.Right - 6, rect.Top), New Point(rect.Right - 1, rect.Top), New Point(rect.Right - 1, rect.Top + 5)})
                End If
            End If
            If active AndAlso DisplayFocusRect AndAlso Focused Then
                ControlPaint.DrawFocusRectangle(g, Rectangle.Inflate(rect, -1, -1))
            End If
        End Sub

        ''' <summary>Mono's print surface places text as if the page unit were points, whatever it is: a list printed
        ''' in 1/100 inch loses its text (each cell's lands off the cell and is clipped away). On paper the text is
        ''' drawn with the page unit in points, the world scaled to 1/100 inch and the font enlarged by as much.</summary>
        Friend Sub DrawText(g As Graphics, text As String, font As Font, br As Brush, rect As RectangleF, sf As StringFormat, forPrint As Boolean)
            If Not (forPrint AndAlso onPaper) Then
                g.DrawString(text, font, br, rect, sf)
                Return
            End If
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.PageUnit = GraphicsUnit.Point
            g.ScaleTransform(0.72F, 0.72F, Drawing2D.MatrixOrder.Append)
            Using f As New Font(font.FontFamily, font.Size / 0.72F, font.Style, font.Unit)
                g.DrawString(text, f, br, rect, sf)
            End Using
            g.Restore(state)
        End Sub

        Private Shared Sub DrawEdge(g As Graphics, style As LineStyleEnum, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
            If style = LineStyleEnum.None Then Return
            Using p As New Pen(Color.Black, If(style = LineStyleEnum.Thick, 2, 1))
                g.DrawLine(p, x1, y1, x2, y2)
            End Using
        End Sub

        Private Shared Sub SetAlignment(sf As StringFormat, align As AlignmentEnum, text As String)
            Dim h As Integer, v As Integer
            Select Case align
                Case AlignmentEnum.General : h = 0 : v = 1
                Case AlignmentEnum.CenterGeneral : h = 2 : v = 1
                Case Else
                    h = (CInt(align) - 1) \ 3
                    v = (CInt(align) - 1) Mod 3
            End Select
            If h = 0 Then
                Dim n As Double
                h = If(Double.TryParse(text, n), 3, 1)
            End If
            sf.Alignment = If(h = 1, StringAlignment.Near, If(h = 2, StringAlignment.Center, StringAlignment.Far))
            sf.LineAlignment = If(v = 0, StringAlignment.Near, If(v = 1, StringAlignment.Center, StringAlignment.Far))
        End Sub

        Friend Shared Function IsChecked(text As String) As Boolean
            Select Case If(text, "").Trim()
                Case "1", "-1", "√", ChrW(&H2612) : Return True
            End Select
            Return String.Equals(text, "True", StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>The text a tick or untick leaves, in the form the cell already uses.</summary>
        Private Shared Function ToggledText(text As String) As String
            If IsChecked(text) Then
                Select Case text.Trim()
                    Case "√" : Return ""
                    Case ChrW(&H2612) : Return ChrW(&H2610)
                End Select
                Return If(String.Equals(text, "True", StringComparison.OrdinalIgnoreCase), "False", "0")
            End If
            If String.Equals(text, "False", StringComparison.OrdinalIgnoreCase) Then Return "True"
            If text = ChrW(&H2610) Then Return ChrW(&H2612)
            Return "-1"
        End Function
#End Region

#Region "Editing"
        ''' <summary>The in-cell text box; it keeps Enter, Esc, Tab and the arrows for the grid rather than the form.</summary>
        Private Class CellEditor
            Inherits TextBox
            Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
                Select Case keyData And Keys.KeyCode
                    Case Keys.Enter, Keys.Escape, Keys.Tab, Keys.Up, Keys.Down
                        Return True
                End Select
                Return MyBase.IsInputKey(keyData)
            End Function
        End Class

        Public ReadOnly Property EditorVisible As Boolean
            Get
                Return editing
            End Get
        End Property

        ''' <summary>Caret position in the cell editor.</summary>
        Public Property SelectionStart As Integer
            Get
                Return If(activeCombo IsNot Nothing, activeCombo.SelectionStart, editor.SelectionStart)
            End Get
            Set(value As Integer)
                If activeCombo IsNot Nothing Then activeCombo.SelectionStart = value Else editor.SelectionStart = value
            End Set
        End Property

        Public Property SelectionLength As Integer
            Get
                Return If(activeCombo IsNot Nothing, activeCombo.SelectionLength, editor.SelectionLength)
            End Get
            Set(value As Integer)
                If activeCombo IsNot Nothing Then activeCombo.SelectionLength = value Else editor.SelectionLength = value
            End Set
        End Property

        Private Function EditorText() As String
            Return If(activeCombo IsNot Nothing, activeCombo.Text, editor.Text)
        End Function

        ''' <summary>Opens the editor on the active cell; initial replaces the text when given.</summary>
        Private Sub BeginEdit(initial As String, Optional dropDown As Boolean = False)
            If editing OrElse Not CanEdit(activeRow, activeCol) Then Return
            Dim rect As Rectangle = VisibleCellRect(activeRow, activeCol)
            If rect.IsEmpty Then ScrollIntoView(activeRow, activeCol) : rect = VisibleCellRect(activeRow, activeCol)
            If rect.IsEmpty Then Return
            Dim t As CellTypeEnum = EffectiveCellType(activeRow, activeCol)
            Dim current As String = GetText(activeRow, activeCol)
            editRow = activeRow : editCol = activeCol
            If t = CellTypeEnum.ComboBox Then
                activeCombo = ComboBox(activeCol)
                activeCombo.Font = CellFont(activeRow, activeCol)
                activeCombo.SetBounds(rect.Left, rect.Top, rect.Width, rect.Height)
                If activeCombo.DropDownStyle = ComboBoxStyle.DropDownList Then
                    activeCombo.SelectedIndex = activeCombo.FindStringExact(current)
                Else
                    activeCombo.Text = If(initial, current)
                End If
                editing = True
                activeCombo.Visible = True
                activeCombo.Focus()
                If dropDown Then activeCombo.DroppedDown = True
            Else
                Dim col As ColData = ColInfo(activeCol)
                editor.Font = CellFont(activeRow, activeCol)
                editor.MaxLength = If(col.MaxLength > 0, col.MaxLength, 32767)
                editor.SetBounds(rect.Left + 2, rect.Top + Math.Max(0, (rect.Height - editor.PreferredHeight) \ 2), Math.Max(10, rect.Width - 4 - If(t = CellTypeEnum.TimeEditor, 16, 0)), Math.Min(rect.Height - 2, editor.PreferredHeight))
                editor.Text = If(initial, current)
                editing = True
                editor.Visible = True
                editor.Focus()
                If initial Is Nothing Then editor.SelectAll() Else editor.SelectionStart = editor.Text.Length
            End If
            Invalidate()
        End Sub

        ''' <summary>Closes the editor; a changed text is stored and raises CellChanging then CellChange.</summary>
        Private Sub EndEdit(commit As Boolean)
            If Not editing Then Return
            Dim newText As String = EditorText()
            Dim hadFocus As Boolean = editor.Focused OrElse (activeCombo IsNot Nothing AndAlso activeCombo.Focused)
            editing = False
            If activeCombo IsNot Nothing Then
                activeCombo.DroppedDown = False
                activeCombo.Visible = False
                activeCombo = Nothing
            End If
            editor.Visible = False
            If hadFocus AndAlso CanFocus Then Focus()
            If commit AndAlso newText <> GetText(editRow, editCol) Then SetText(editRow, editCol, newText, True)
            Invalidate()
        End Sub

        Public Sub EndCurrentEdit()
            EndEdit(True)
        End Sub

        Private Sub ToggleCheck(row As Integer, col As Integer)
            If CanEdit(row, col) Then SetText(row, col, ToggledText(GetText(row, col)), True)
        End Sub

        Private Sub RaiseButtonClick()
            RaiseEvent ButtonClick(Me, New ButtonClickEventArgs())
        End Sub

        Private Sub editor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles editor.KeyPress
            If Char.IsControl(e.KeyChar) Then Return
            Select Case ColInfo(editCol).Mask
                Case 2 : If Not Char.IsDigit(e.KeyChar) Then e.Handled = True
                Case 3 : If Not Char.IsLetterOrDigit(e.KeyChar) Then e.Handled = True
            End Select
        End Sub

        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs) Handles editor.KeyDown
            Select Case e.KeyCode
                Case Keys.Enter
                    e.Handled = True : e.SuppressKeyPress = True
                    EndEdit(True)
                    MoveAfterEnter()
                Case Keys.Escape
                    e.Handled = True : e.SuppressKeyPress = True
                    EndEdit(False)
                Case Keys.Tab
                    e.Handled = True : e.SuppressKeyPress = True
                    EndEdit(True)
                    MoveTo(activeRow, activeCol + 1, True)
                Case Keys.Up, Keys.Down
                    If sender Is editor Then
                        e.Handled = True
                        EndEdit(True)
                        MoveTo(activeRow + If(e.KeyCode = Keys.Up, -1, 1), activeCol, True)
                    End If
            End Select
        End Sub

        Private Sub editor_Leave(sender As Object, e As EventArgs) Handles editor.Leave
            If editing Then EndEdit(True)
        End Sub

        Private Sub MoveAfterEnter()
            If EnterKeyMoveTo = MoveToEnum.Right Then
                If activeCol + 1 < Cols Then
                    MoveTo(activeRow, activeCol + 1, True)
                ElseIf activeRow + 1 < Rows Then
                    MoveTo(activeRow + 1, mFixedCols, True)
                End If
            Else
                MoveTo(activeRow + 1, activeCol, True)
            End If
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            EndEdit(True)
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse editing Then Return
            Dim ext As Boolean = e.Shift
            Select Case e.KeyCode
                Case Keys.Up : MoveTo(Math.Max(mFixedRows, activeRow - 1), activeCol, True, ext)
                Case Keys.Down : MoveTo(activeRow + 1, activeCol, True, ext)
                Case Keys.Left : MoveTo(activeRow, Math.Max(mFixedCols, activeCol - 1), True, ext)
                Case Keys.Right : MoveTo(activeRow, activeCol + 1, True, ext)
                Case Keys.Enter : MoveAfterEnter()
                Case Keys.F2 : BeginEdit(Nothing, True)
                Case Keys.Space
                    If EffectiveCellType(activeRow, activeCol) = CellTypeEnum.CheckBox Then ToggleCheck(activeRow, activeCol) : e.Handled = True
                Case Keys.Delete
                    Dim s As FlexCell.Range = Selection
                    For r As Integer = s.FirstRow To s.LastRow
                        For c As Integer = s.FirstCol To s.LastCol
                            If CanEdit(r, c) AndAlso GetText(r, c) <> "" Then SetText(r, c, "", True)
                        Next
                    Next
                Case Keys.C
                    If e.Control Then Selection.CopyData()
                Case Keys.V
                    If e.Control AndAlso AllowUserPaste <> ClipboardDataEnum.None AndAlso Clipboard.ContainsText() Then
                        PasteText(activeRow, activeCol, Clipboard.GetText(), True)
                    End If
            End Select
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse editing OrElse Char.IsControl(e.KeyChar) Then Return
            Select Case EffectiveCellType(activeRow, activeCol)
                Case CellTypeEnum.CheckBox, CellTypeEnum.Button
                    Return
            End Select
            If CanEdit(activeRow, activeCol) Then
                BeginEdit(e.KeyChar.ToString())
                e.Handled = True
            End If
        End Sub

        Friend Function RangeText(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As String
            Dim sb As New System.Text.StringBuilder()
            For r As Integer = r1 To r2
                For c As Integer = c1 To c2
                    If c > c1 Then sb.Append(ControlChars.Tab)
                    sb.Append(GetText(r, c))
                Next
                sb.Append(ControlChars.CrLf)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Puts tab/line separated text into the cells from (row, col) on; locked cells keep theirs.</summary>
        Friend Sub PasteText(row As Integer, col As Integer, text As String, Optional byUser As Boolean = False)
            Dim lines() As String = text.Replace(vbCrLf, vbLf).TrimEnd(ControlChars.Lf).Split(ControlChars.Lf)
            For i As Integer = 0 To lines.Length - 1
                Dim fields() As String = lines(i).Split(ControlChars.Tab)
                For j As Integer = 0 To fields.Length - 1
                    Dim r As Integer = row + i, c As Integer = col + j
                    If r < Rows AndAlso c < Cols AndAlso (Not byUser OrElse CanEdit(r, c)) Then SetText(r, c, fields(j), byUser)
                Next
            Next
        End Sub
#End Region

#Region "Mouse"
        Private Function ResizeEdgeAt(x As Integer, y As Integer) As Integer
            If AllowUserResizing = ResizeEnum.None OrElse y >= FixedHeight() Then Return -1
            For c As Integer = 0 To Cols - 1
                Dim w As Integer = ColWidth(c)
                If w = 0 Then Continue For
                Dim right As Integer = ColLeft(c) + w
                If c >= mFixedCols AndAlso c < mLeftCol Then Continue For
                If Math.Abs(x - right) <= 2 Then Return c
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If Not Focused AndAlso CanFocus Then Focus()
            If e.Button <> MouseButtons.Left Then Return
            Dim edge As Integer = ResizeEdgeAt(e.X, e.Y)
            If edge >= 0 Then
                resizeCol = edge : resizeStartX = e.X : resizeStartWidth = ColWidth(edge)
                Return
            End If
            Dim r, c As Integer
            If Not HitTest(e.X, e.Y, r, c) Then Return
            If r < mFixedRows AndAlso c >= mFixedCols Then
                If AllowUserSort Then
                    SortRows(mFixedRows, Rows - 1, c, If(sortDescending, SortEnum.flexDescending, SortEnum.flexAscending))
                    sortDescending = Not sortDescending
                ElseIf Rows > mFixedRows Then
                    MoveTo(Math.Max(mFixedRows, mTopRow), c, True)
                    SelectRange(mFixedRows, c, Rows - 1, c)
                End If
                Return
            End If
            If c < mFixedCols AndAlso r >= mFixedRows Then
                MoveTo(r, Math.Max(mFixedCols, Math.Min(activeCol, Cols - 1)), True)
                If Cols > mFixedCols Then SelectRange(r, mFixedCols, r, Cols - 1)
                Return
            End If
            If r < mFixedRows OrElse c < mFixedCols Then Return
            MoveTo(r, c, True, (ModifierKeys And Keys.Shift) = Keys.Shift)
            If activeRow <> r OrElse activeCol <> c Then Return
            dragSelect = True
            Dim rect As Rectangle = VisibleCellRect(r, c)
            Select Case EffectiveCellType(r, c)
                Case CellTypeEnum.CheckBox : ToggleCheck(r, c)
                Case CellTypeEnum.Button : RaiseButtonClick()
                Case CellTypeEnum.TimeEditor : If e.X >= rect.Right - 17 Then RaiseButtonClick()
                Case CellTypeEnum.ComboBox : dragSelect = False : BeginEdit(Nothing, True)
            End Select
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim r, c As Integer
            HitTest(e.X, e.Y, r, c)
            _MouseRow = r : _MouseCol = c
            If resizeCol >= 0 Then
                colList(resizeCol).Width = Math.Max(0, resizeStartWidth + e.X - resizeStartX)
                Changed(True)
                Return
            End If
            Cursor = If(ResizeEdgeAt(e.X, e.Y) >= 0, Cursors.VSplit, Cursors.Default)
            If dragSelect AndAlso e.Button = MouseButtons.Left AndAlso r >= mFixedRows AndAlso c >= mFixedCols Then
                If r <> activeRow OrElse c <> activeCol Then activeRow = r : activeCol = c : ScrollIntoView(r, c) : Changed()
            End If
            Dim comment As String = If(r >= 0 AndAlso c >= 0, If(GetData(r, c, False)?.Comment, ""), "")
            If comment <> tipCell Then
                tipCell = comment
                tip.SetToolTip(Me, comment)
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            dragSelect = False
            resizeCol = -1
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            Select Case EffectiveCellType(activeRow, activeCol)
                Case CellTypeEnum.TextBox, CellTypeEnum.Numeric, CellTypeEnum.TimeEditor
                    Dim p As Point = PointToClient(MousePosition)
                    Dim r, c As Integer
                    If HitTest(p.X, p.Y, r, c) AndAlso r = activeRow AndAlso c = activeCol Then BeginEdit(Nothing)
            End Select
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If vsb.Visible Then
                Dim v As Integer = vsb.Value - Math.Sign(e.Delta) * 3
                vsb.Value = Math.Max(0, Math.Min(v, Math.Max(0, vsb.Maximum - vsb.LargeChange + 1)))
            End If
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub
#End Region

#Region "Binding to a table"
        ''' <summary>The bound table (or view); set Nothing to unbind and keep the cells.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property DataSource As Object
            Get
                Return boundSource
            End Get
            Set(value As Object)
                If value Is Nothing Then
                    boundView = Nothing
                    boundSource = Nothing
                    For Each r As RowData In rowList
                        r.BoundRow = Nothing
                    Next
                ElseIf TypeOf value Is DataTable Then
                    Bind(DirectCast(value, DataTable).DefaultView, value)
                ElseIf TypeOf value Is DataView Then
                    Bind(DirectCast(value, DataView), value)
                Else
                    Throw New ArgumentException("DataSource must be a DataTable or DataView.")
                End If
            End Set
        End Property

        ''' <summary>Shows a table of a data set: row 0 holds the column names, column 0 stays fixed.</summary>
        Public Sub SetDataBinding(dataSet As DataSet, dataMember As String)
            Bind(dataSet.Tables(dataMember).DefaultView, dataSet)
        End Sub

        Private Sub Bind(view As DataView, source As Object)
            EndEdit(True)
            boundSource = source
            boundView = view
            SyncLock listLock
                colList.Clear()
            End SyncLock
            LoadBound()
        End Sub

        Private Sub LoadBound()
            Dim t As DataTable = boundView.Table
            Dim saved As Boolean = mAutoRedraw
            mAutoRedraw = False
            SyncLock listLock
                rowList.Clear()
                merges.Clear()
            End SyncLock
            Cols = t.Columns.Count + 1
            ' The records and a blank last row, in which a new record is typed.
            Rows = boundView.Count + 2
            For c As Integer = 0 To t.Columns.Count - 1
                colList(c + 1).BoundColumn = t.Columns(c).ColumnName
                GetData(0, c + 1, True).Text = t.Columns(c).ColumnName
            Next
            For i As Integer = 0 To boundView.Count - 1
                Dim drv As DataRowView = boundView(i)
                rowList(i + 1).BoundRow = drv
                For c As Integer = 0 To t.Columns.Count - 1
                    Dim v As Object = drv(c)
                    GetData(i + 1, c + 1, True).Text = If(IsDBNull(v) OrElse v Is Nothing, NullText, Convert.ToString(v))
                Next
            Next
            ClampPositions()
            mAutoRedraw = saved
            Changed(True)
        End Sub

        Private Sub boundView_ListChanged(sender As Object, e As ListChangedEventArgs) Handles boundView.ListChanged
            If Not loadingBound Then LoadBound()
        End Sub

        Private Sub WriteBound(row As Integer, col As Integer, value As String)
            If boundView Is Nothing OrElse loadingBound Then Return
            Dim drv As DataRowView = RowInfo(row).BoundRow
            Dim name As String = ColInfo(col).BoundColumn
            If name Is Nothing Then Return
            If drv Is Nothing Then
                ' Text put into the blank last row adds a record, and a new blank row follows it.
                If row <> Rows - 1 OrElse row < mFixedRows OrElse value = "" Then Return
                loadingBound = True
                Try
                    drv = boundView.AddNew()
                    drv(name) = value
                    drv.EndEdit()
                Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException
                    drv.CancelEdit()
                    GetData(row, col, True).Text = ""
                    Return
                Finally
                    loadingBound = False
                End Try
                rowList(row).BoundRow = drv
                SyncLock listLock
                    rowList.Add(New RowData With {.Height = mDefaultRowHeight})
                End SyncLock
                Return
            End If
            loadingBound = True
            Try
                If value = "" OrElse value = NullText Then
                    drv.Row(name) = DBNull.Value
                Else
                    drv.Row(name) = value
                End If
            Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException
                Dim v As Object = drv.Row(name)
                GetData(row, col, True).Text = If(IsDBNull(v), NullText, Convert.ToString(v))
            Finally
                loadingBound = False
            End Try
        End Sub
#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each f As Font In fontCache.Values
                    f.Dispose()
                Next
                fontCache.Clear()
                tip.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

' Saves and restores the look of FlexCell grid rows as delimited text, and handles toolbar and
' editing events on the form's grids. getcellstr walks a block of rows and writes each cell's
' text, font, alignment, borders and wrap flag into one string. getcellmer lists the merged ranges
' in the same block. setstyles reads a getcellstr string back into a grid at any start row.
' getcellstr and setstyles end rows with Chr(255), end cells with Chr(254) and separate fields
' with Chr(252), which is why Grid2_LeaveCell strips such characters from typed text; Grid2_Click
' enables the Tool buttons, and Tool01_Click inserts its caption into the grid on the selected
' tab.
Imports FlexCell
Namespace daldevia
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds cells from a getcellstr string. The n-th Chr(255) piece becomes grid row srow + n,
    ''' and the m-th Chr(254) piece in it becomes column m + 1, so column 0 is never written. Field
    ''' strings are assigned straight to Boolean, numeric and enum properties and rely on implicit
    ''' conversion, e.g. "True" back into FontBold.
    ''' </summary>
    Private Sub setstyles(ByVal srow As Integer, ByVal Cellstrs As String, ByVal Gridname As FlexCell.Grid)
        Dim strs() As String
        strs = Split(Cellstrs, Chr(255))
        For l_row As Integer = 0 To UBound(strs)
            Dim str2() As String
            str2 = Split(strs(l_row), Chr(254))
            For l_col As Integer = 0 To UBound(str2)
                ' Empty pieces come from the Chr(254) after each cell and the trailing Chr(255)s;
                ' skipping them keeps other cells in place and leaves that grid cell untouched.
                If str2(l_col) <> "" Then
                    ' A Chr(253) marks a cell that had no text, for which getcellstr stores only
                    ' borders and wrap; this branch keeps the cell's current font and alignment.
                    If InStr(str2(l_col), Chr(253)) < 1 Then
                        Dim abstrs() As String
                        abstrs = Split(str2(l_col), Chr(252))
                        Gridname.Cell(l_row + srow, l_col + 1).Text = abstrs(0)
                        Gridname.Cell(l_row + srow, l_col + 1).FontName = abstrs(1)
                        Gridname.Cell(l_row + srow, l_col + 1).FontSize = abstrs(2)
                        Gridname.Cell(l_row + srow, l_col + 1).FontBold = abstrs(3)
                        Gridname.Cell(l_row + srow, l_col + 1).FontItalic = abstrs(4)
                        Gridname.Cell(l_row + srow, l_col + 1).FontStrikeout = abstrs(5)
                        Gridname.Cell(l_row + srow, l_col + 1).FontUnderline = abstrs(6)
                        Gridname.Cell(l_row + srow, l_col + 1).Alignment = abstrs(7)
                        Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.Left) = abstrs(8)
                        Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.Top) = abstrs(9)
                        Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.Right) = abstrs(10)
                        Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.Bottom) = abstrs(11)
                        Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.DiagonalDown) = abstrs(12)
                        Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.DiagonalUp) = abstrs(13)
                        ' getcellstr writes 18 entries for a text cell: text, six font fields,
                        ' alignment, eight borders, wrap, and an empty tail from the last
                        ' Chr(252). So it takes this branch, while a shorter string without the
                        ' inside borders has wrap at entry 14.
                        If abstrs.Length > 16 Then
                            Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.InsideHorizontal) = abstrs(14)
                            Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.InsideVertical) = abstrs(15)
                            Gridname.Cell(l_row + srow, l_col + 1).WrapText = abstrs(16)
                        Else
                            Gridname.Cell(l_row + srow, l_col + 1).WrapText = abstrs(14)
                        End If
                    Else
                        Dim bstrs() As String
                        bstrs = Split(str2(l_col), Chr(252))
                        Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.Left) = bstrs(1)
                        Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.Top) = bstrs(2)
                        Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.Right) = bstrs(3)
                        Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.Bottom) = bstrs(4)
                        Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.DiagonalDown) = bstrs(5)
                        Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.DiagonalUp) = bstrs(6)
                        ' A border-only cell from getcellstr splits into 11 entries (marker, eight
                        ' borders, wrap, empty tail), so Length 11 > 9 reads the inside borders
                        ' and takes wrap from entry 9; with only six borders, wrap sits at entry
                        ' 7.
                        If bstrs.Length > 9 Then
                            Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.InsideHorizontal) = bstrs(7)
                            Gridname.Cell(l_row + srow, l_col + 1).Border(FlexCell.EdgeEnum.InsideVertical) = bstrs(8)
                            Gridname.Cell(l_row + srow, l_col + 1).WrapText = bstrs(9)
                        Else
                            Gridname.Cell(l_row + srow, l_col + 1).WrapText = bstrs(7)
                        End If
                    End If
                End If
            Next l_col
        Next l_row
    End Sub
    ''' <summary>
    ''' Builds a caption for row nowrow. It searches column col upward from row2 to row1 and wraps
    ''' the first non-empty text as "合格标准：…；". If that range is all empty, or row2 &lt; row1, the
    ''' unprefixed text of cell (nowrow, col) is used instead.
    ''' </summary>
    Private Function findtitle(ByVal nowrow As Integer, ByVal row1 As Integer, ByVal row2 As Integer, ByVal col As Integer) As String
        Dim str As String
        str = Grid1.Cell(nowrow, col).Text
        For i As Integer = row2 To row1 Step -1
            If Grid1.Cell(i, col).Text <> "" Then
                str = "合格标准：" + Grid1.Cell(i, col).Text + "；"
                Exit For
            End If
        Next
        str = Replace(str, Chr(13), vbCrLf)
        ' When the caption contains 去除单位重量, the first cell in row nowrow whose text is exactly "）
        ' " or "）/t" replaces the whole caption with one of the two fixed strings; if neither is
        ' found, the caption is kept.
        If InStr(str, "去除单位重量") > 0 Then
            For j As Integer = 1 To Grid1.Cols - 1
                If Grid1.Cell(nowrow, j).Text = "） " Then
                    str = "(去除单位重量"
                    Exit For
                ElseIf Grid1.Cell(nowrow, j).Text = "）/t" Then
                    str = "(去除单位重量/t"
                    Exit For
                End If
            Next
        End If
        ' CRLF pairs are first collapsed to CR, then every CR is expanded to CRLF. For example,
        ' "a" CR "b" comes back as "a" CRLF "b".
        str = Replace(Replace(str, vbCrLf, Chr(13)), Chr(13), vbCrLf)
        Return str
    End Function
    ''' <summary>
    ''' Lists each merged range touching rows S_row to L_row once, as
    ''' "firstRow,firstCol,lastRow,lastCol" followed by Chr(255). It focuses every cell of the block
    ''' in turn and reads the range from gridname.Selection, so the grid's focus and selection end
    ''' on the last cell visited.
    ''' </summary>
    Private Function getcellmer(ByVal S_row As Integer, ByVal L_row As Integer, ByVal gridname As FlexCell.Grid) As String
        Dim str As String
        Dim mstr As String
        ' The "×" plus Chr(255) seed puts a Chr(255) before the first real entry, so the duplicate
        ' check below treats every entry alike; the seed is stripped before returning.
        str = "×" + Chr(255)
        For i As Integer = S_row To L_row
            For j As Integer = 1 To gridname.Cols - 1
                gridname.Cell(i, j).SetFocus()
                If gridname.Cell(i, j).MergeCell Then
                    mstr = CStr(gridname.Selection.FirstRow) + "," + CStr(gridname.Selection.FirstCol) + "," + CStr(gridname.Selection.LastRow) + "," + CStr(gridname.Selection.LastCol) + Chr(255)
                    ' Searching with the leading Chr(255) matches whole entries only, so "1,2,3,4"
                    ' is not mistaken for the tail of "11,2,3,4".
                    If InStr(str, Chr(255) + mstr) < 1 Then
                        str = str + mstr
                    End If
                End If
            Next
        Next
        str = str + Chr(255)

        ' Example: ranges 2,1,2,3 and 4,2,5,2 give "2,1,2,3" Chr(255) "4,2,5,2" Chr(255) Chr(255);
        ' with no merges the result is a single Chr(255).
        Return Replace(str, "×" + Chr(255), "")
    End Function

    ''' <summary>
    ''' Encodes rows S_row to L_row, columns 1 to Cols-1, in the form setstyles reads. A cell with
    ''' text becomes its text, seven fields from FontName to Alignment, eight borders and WrapText,
    ''' each field followed by Chr(252). An empty cell becomes Chr(253) plus the same border and
    ''' wrap fields. Each cell ends with Chr(254), each row with Chr(255), and one more Chr(255)
    ''' closes the string.
    ''' </summary>
    Private Function getcellstr(ByVal S_row As Integer, ByVal L_row As Integer, ByVal gridname As FlexCell.Grid) As String
        Dim rstr As String
        Dim [cstr] As String
        Dim str As String
        Dim str2 As String
        rstr = ""
        For Row_i As Integer = S_row To L_row
            For Col_i As Integer = 1 To gridname.Cols - 1
                [cstr] = gridname.Cell(Row_i, Col_i).FontName + Chr(252) + CStr(gridname.Cell(Row_i, Col_i).FontSize) + Chr(252) + CStr(gridname.Cell(Row_i, Col_i).FontBold) + Chr(252) + CStr(gridname.Cell(Row_i, Col_i).FontItalic) + Chr(252) + CStr(gridname.Cell(Row_i, Col_i).FontStrikeout) + Chr(252) + CStr(gridname.Cell(Row_i, Col_i).FontUnderline) + Chr(252) + CStr(gridname.Cell(Row_i, Col_i).Alignment)
                str2 = CStr(gridname.Cell(Row_i, Col_i).Border(FlexCell.EdgeEnum.Left)) + Chr(252) + CStr(gridname.Cell(Row_i, Col_i).Border(FlexCell.EdgeEnum.Top)) + Chr(252) + CStr(gridname.Cell(Row_i, Col_i).Border(FlexCell.EdgeEnum.Right)) + Chr(252) + CStr(gridname.Cell(Row_i, Col_i).Border(FlexCell.EdgeEnum.Bottom)) + Chr(252) + CStr(gridname.Cell(Row_i, Col_i).Border(FlexCell.EdgeEnum.DiagonalDown)) + Chr(252) + CStr(gridname.Cell(Row_i, Col_i).Border(FlexCell.EdgeEnum.DiagonalUp)) + Chr(252) + CStr(gridname.Cell(Row_i, Col_i).Border(FlexCell.EdgeEnum.InsideHorizontal)) + Chr(252) + CStr(gridname.Cell(Row_i, Col_i).Border(FlexCell.EdgeEnum.InsideVertical)) + Chr(252) + CStr(gridname.Cell(Row_i, Col_i).WrapText) + Chr(252)
                ' Font and alignment are stored only for cells with text; setstyles tells the two
                ' layouts apart by the absence of Chr(253).
                If gridname.Cell(Row_i, Col_i).Text <> "" Then
                    str = gridname.Cell(Row_i, Col_i).Text + Chr(252) + [cstr] + Chr(252) + str2
                Else
                    str = Chr(253) + str2
                End If
                rstr = rstr + str + Chr(254)
            Next
            rstr = rstr + Chr(255)
        Next
        ' Example: two rows of two columns give c11 Chr(254) c12 Chr(254) Chr(255) c21 Chr(254)
        ' c22 Chr(254) Chr(255) Chr(255); setstyles with srow 5 writes them to rows 5 and 6 and
        ' skips the empty pieces.
        str = rstr + Chr(255)
        ' Every Chr(253) gains a Chr(252) after it here, so a border-only cell's borders start at entry 1.
        str = Replace(str, Chr(253), Chr(253) + Chr(252), 1, -1, CompareMethod.Binary)

        Return str
    End Function
    ''' <summary>
    ''' Sets the fourteen tool buttons from the column-0 text of the selected row. "未合格" enables
    ''' Tool01–Tool04 and Tool11–Tool14, "已整改" enables Tool05–Tool10, and any other text disables
    ''' them all, so every click resets every button.
    ''' </summary>
    Private Sub Grid2_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs)
        If Grid2.Cell(Grid2.Selection.FirstRow, 0).Text = "未合格" Then
            Tool01.Enabled = True
            Tool02.Enabled = True
            Tool03.Enabled = True
            Tool04.Enabled = True
            Tool05.Enabled = False
            Tool06.Enabled = False
            Tool07.Enabled = False
            Tool08.Enabled = False
            Tool09.Enabled = False
            Tool10.Enabled = False
            Tool11.Enabled = True
            Tool12.Enabled = True
            Tool13.Enabled = True
            Tool14.Enabled = True
        ElseIf Grid2.Cell(Grid2.Selection.FirstRow, 0).Text = "已整改" Then
            Tool01.Enabled = False
            Tool02.Enabled = False
            Tool03.Enabled = False
            Tool04.Enabled = False
            Tool05.Enabled = True
            Tool06.Enabled = True
            Tool07.Enabled = True
            Tool08.Enabled = True
            Tool09.Enabled = True
            Tool10.Enabled = True
            Tool11.Enabled = False
            Tool12.Enabled = False
            Tool13.Enabled = False
            Tool14.Enabled = False
        Else
            Tool01.Enabled = False
            Tool02.Enabled = False
            Tool03.Enabled = False
            Tool04.Enabled = False
            Tool05.Enabled = False
            Tool06.Enabled = False
            Tool07.Enabled = False
            Tool08.Enabled = False
            Tool09.Enabled = False
            Tool10.Enabled = False
            Tool11.Enabled = False
            Tool12.Enabled = False
            Tool13.Enabled = False
            Tool14.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' When the editor leaves a Grid2 cell, deletes Chr(249) to Chr(255) from its text and warns
    ''' the user. Chr(252) to Chr(255) are the separators getcellstr and setstyles split on, so text
    ''' holding them would shift fields when the row is restored.
    ''' </summary>
    Private Sub Grid2_LeaveCell(ByVal Sender As System.Object, ByVal e As FlexCell.Grid.LeaveCellEventArgs)
        Dim [cstr] As String = Grid2.Cell(e.Row, e.Col).Text
        If InStr([cstr], Chr(255)) > 0 Or _
            InStr([cstr], Chr(254)) > 0 Or _
            InStr([cstr], Chr(253)) > 0 Or _
            InStr([cstr], Chr(252)) > 0 Or _
            InStr([cstr], Chr(251)) > 0 Or _
            InStr([cstr], Chr(250)) > 0 Or _
            InStr([cstr], Chr(249)) > 0 Then
            ' Each Replace reads the cell text again, so the removals build on each other and all
            ' seven characters are gone after the last one.
            Grid2.Cell(e.Row, e.Col).Text = Replace(Grid2.Cell(e.Row, e.Col).Text, Chr(255), "")
            Grid2.Cell(e.Row, e.Col).Text = Replace(Grid2.Cell(e.Row, e.Col).Text, Chr(254), "")
            Grid2.Cell(e.Row, e.Col).Text = Replace(Grid2.Cell(e.Row, e.Col).Text, Chr(252), "")
            Grid2.Cell(e.Row, e.Col).Text = Replace(Grid2.Cell(e.Row, e.Col).Text, Chr(253), "")
            Grid2.Cell(e.Row, e.Col).Text = Replace(Grid2.Cell(e.Row, e.Col).Text, Chr(251), "")
            Grid2.Cell(e.Row, e.Col).Text = Replace(Grid2.Cell(e.Row, e.Col).Text, Chr(250), "")
            Grid2.Cell(e.Row, e.Col).Text = Replace(Grid2.Cell(e.Row, e.Col).Text, Chr(249), "")
            MsgBox("请不要在单元格内容包含""时间格式对话框中的字符！包括：" _
                   + Chr(255) + Chr(254) + Chr(253) + Chr(252) + Chr(251) + Chr(250) + Chr(249), MsgBoxStyle.Information, "错误")
        End If
    End Sub
    ''' <summary>
    ''' Puts Tool01's caption into the active cell of Grid2, Grid3 or Grid4 for tab index 1, 2 or 3;
    ''' any other tab does nothing. With no editor open, the caption replaces the whole cell text.
    ''' </summary>
    Private Sub Tool01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oldstartsel As Integer
        Dim newstartsel1 As Integer
        Dim newstartsel2 As Integer
        If Me.TabControl1.SelectedIndex = 1 Then
            If Grid2.EditorVisible = False Then
                Grid2.ActiveCell.Text = Tool01.Text
            Else
                ' With the editor open, the caret position is saved before insertstr rewrites the
                ' text, then moved past the inserted caption; caret 4 with a two-character caption
                ' gives caret 6.
                oldstartsel = Grid2.SelectionStart
                Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool01.Text, Grid2.SelectionStart, Grid2.SelectionLength)
                Grid2.SelectionStart = oldstartsel + Len(Tool01.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            If Grid3.EditorVisible = False Then
                Grid3.ActiveCell.Text = Tool01.Text
            Else
                ' Same insert-and-move-caret steps as the Grid2 branch, applied to Grid3.
                newstartsel1 = Grid3.SelectionStart
                Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool01.Text, Grid3.SelectionStart, Grid3.SelectionLength)
                Grid3.SelectionStart = newstartsel1 + Len(Tool01.Text)
            End If
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            If Grid4.EditorVisible = False Then
                Grid4.ActiveCell.Text = Tool01.Text
            Else
                ' Same insert-and-move-caret steps, applied to Grid4.
                newstartsel2 = Grid4.SelectionStart
                Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool01.Text, Grid4.SelectionStart, Grid4.SelectionLength)
                Grid4.SelectionStart = newstartsel2 + Len(Tool01.Text)
            End If
        End If
    End Sub
End Class
End Namespace

' Books time slots in a grid. The code sets up the right-click menu, shows jump labels when the
' grid scrolls, and moves, extends and shrinks a booking's span of columns. A move has two phases.
' Tool_Move_Click lifts the item into move_item_str, unmerges its cells, sets mousemovemode and
' works out the row band it may land in. After that, Grid1_MouseMove previews the drop, a left
' Grid1_MouseClick drops the item, and a right-click in Grid1_MouseUp puts it back on its original
' span. A drop and an extension each call settime to write the database before any merge changes,
' so a False return leaves the grid as it was.
Imports Aspose.Cells

Namespace drareno
Partial Public Class time_view
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True from the moment Tool_Move_Click lifts an item until a left-click drop succeeds or a
    ''' right-click cancels it. While it is False, MouseMove and MouseClick do nothing move-related.
    ''' </summary>
    Private mousemovemode As Boolean
    ''' <summary>
    ''' Bounds of the last Grid1 selection that was read. During a move they keep the item's
    ''' original span: the cancel path re-merges that span, and the drop takes the item's width from
    ''' select_col2 - select_col1.
    ''' </summary>
    Private select_row1, select_row2, select_col1, select_col2 As Integer
    ''' <summary>
    ''' Item text as CRLF-separated lines; settime needs at least three of them. The move, both edit
    ''' handlers and addtime all overwrite it.
    ''' </summary>
    Private move_item_str As String

    '已确认可以移动的范围
    Private top_range As Integer
    ''' <summary>
    ''' Inclusive last row a drop may land on. Tool_Move_Click sets it together with top_range.
    ''' </summary>
    Private bottom_range As Integer

    ''' <summary>
    ''' A right-click either cancels an active move or enables menu items to match what is under the
    ''' cursor. Any other button goes to Grid1_right_Click.
    ''' </summary>
    Private Sub Grid1_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseUp
        '右键菜单
        If e.Button = MouseButtons.Right Then
            ' The cancel re-merges the original span and rewrites its text and comment. Lifting
            ' never touched the database, so only the grid needs restoring.
            If mousemovemode Then
                mousemovemode = False
                LabelItemMove.Visible = False
                LabelItemMove.Text = ""
                Grid1.Locked = False
                Grid1.Range(select_row1, select_col1, select_row2, select_col2).MergeCells = True
                Grid1.Cell(select_row1, select_col1).Text = move_item_str
                Grid1.Cell(select_row1, select_col1).Comment = move_item_str
                Grid1.Range(select_row1, select_col1, select_row2, select_col2).Merge()
                Grid1.Locked = True
            Else
                Dim tc, tr As Integer
                tr = Grid1.MouseRow
                tc = Grid1.MouseCol

                select_row1 = Grid1.Selection.FirstRow
                select_row2 = Grid1.Selection.LastRow
                select_col1 = Grid1.Selection.FirstCol
                select_col2 = Grid1.Selection.LastCol

                ' Row 0 is the header row holding slot times, so a click there opens no menu.
                If tr > 0 Then

                    '如果在选中的区域内
                    If tr >= select_row1 And tr <= select_row2 And tc >= select_col1 And tc <= select_col2 Then
                        ' Inside the selection, an empty selection allows only Add. Exactly one
                        ' item allows every action. Several items allow everything except Move,
                        ' which needs a single item.
                        If Isemptytable(select_row1, select_col1, select_row2, select_col2) Then
                            Tool_DEL.Enabled = False
                            Tool_Add.Enabled = True
                            Tool_Move.Enabled = False
                            Me.MoveFMenuItem.Enabled = True
                            Tool_Edit_A.Enabled = False
                            Tool_Edit_S.Enabled = False

                            Grid1.Cell(tr, tc).SetFocus()
                            Now_COL = tc
                            Now_ROW = tr
                        ElseIf IsOneselecTtable(select_row1, select_col1, select_row2, select_col2) Then
                            '仅选中一列
                            Tool_DEL.Enabled = True
                            Tool_Add.Enabled = False
                            Tool_Move.Enabled = True
                            Tool_Edit_A.Enabled = True
                            Me.MoveFMenuItem.Enabled = True
                            Tool_Edit_S.Enabled = True
                        Else
                            Tool_DEL.Enabled = True
                            Tool_Add.Enabled = False
                            Tool_Move.Enabled = False
                            Tool_Edit_A.Enabled = True
                            Me.MoveFMenuItem.Enabled = True
                            Tool_Edit_S.Enabled = True
                        End If
                    Else
                        ' The row's date comes from column 4; CDate throws if that text is not a
                        ' date. On date1 with timecomp(starttime, header) false, or on date2 with
                        ' timecomp(header, endtime) false, every action is disabled. Otherwise the
                        ' menu follows whether the clicked cell is empty.
                        Dim todaterow As Date = CDate(Grid1.Cell(tr, 4).Text)
                        If todaterow = date1 And (Not time_class.timecomp(starttime, Grid1.Cell(0, tc).Text)) Then
                            Tool_DEL.Enabled = False
                            Tool_Add.Enabled = False
                            Tool_Move.Enabled = False
                            Tool_Edit_A.Enabled = False
                            Tool_Edit_S.Enabled = False
                            Me.MoveFMenuItem.Enabled = False
                        ElseIf todaterow = date2 And (Not time_class.timecomp(Grid1.Cell(0, tc).Text, endtime)) Then
                            Tool_DEL.Enabled = False
                            Tool_Add.Enabled = False
                            Tool_Move.Enabled = False
                            Tool_Edit_A.Enabled = False
                            Tool_Edit_S.Enabled = False
                            Me.MoveFMenuItem.Enabled = False
                        Else
                            Grid1.Cell(tr, tc).SetFocus()
                            Now_COL = tc
                            Now_ROW = tr

                            If Grid1.ActiveCell.Text = "" Then
                                Tool_DEL.Enabled = False
                                Tool_Add.Enabled = True
                                Tool_Move.Enabled = False
                                Tool_Edit_A.Enabled = False
                                Tool_Edit_S.Enabled = False
                                Me.MoveFMenuItem.Enabled = True
                            Else
                                Tool_DEL.Enabled = True
                                Tool_Add.Enabled = False
                                Tool_Move.Enabled = True
                                Tool_Edit_A.Enabled = True
                                Tool_Edit_S.Enabled = True
                                Me.MoveFMenuItem.Enabled = True
                            End If
                        End If
                        '如果在选中的区域外    
                    End If

                    ' The menu is shown first and then moved to the mouse position, 70 pixels
                    ' lower.
                    ContextMenuStrip1.Show()
                    ContextMenuStrip1.Left = e.X
                    ContextMenuStrip1.Top = e.Y + 70
                End If
            End If
        Else
            Grid1_right_Click(Sender, e)
        End If

    End Sub

    Private Sub Grid1_Scroll(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Grid1.Scroll
        ' An all-zero Bounds is taken to mean the cell is out of view. If column 5's header is
        ' hidden, Label6 sits at the corner of column 4's header. If the last column's header is
        ' hidden, Label7 is pinned near the grid's right edge.
        If Grid1.Cell(0, 5).Bounds.Left = 0 And Grid1.Cell(0, 5).Bounds.Right = 0 And Grid1.Cell(0, 5).Bounds.Top = 0 And Grid1.Cell(0, 5).Bounds.Bottom = 0 Then
            Label6.Visible = True
            Label6.Left = Grid1.Cell(0, 4).Bounds.Right
            Label6.Top = Grid1.Cell(0, 4).Bounds.Bottom
        Else
            Label6.Visible = False
        End If

        If Grid1.Cell(0, Grid1.Cols - 1).Bounds.Left = 0 And Grid1.Cell(0, Grid1.Cols - 1).Bounds.Right = 0 And Grid1.Cell(0, Grid1.Cols - 1).Bounds.Top = 0 And Grid1.Cell(0, Grid1.Cols - 1).Bounds.Bottom = 0 Then
            Label7.Visible = True
            Label7.Left = CType(Grid1, Control).Right - 30
            Label7.Top = CType(Grid1, Control).Top + 52
        Else
            Label7.Visible = False
        End If

    End Sub


    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click

        ' Moves focus to column 5 of the current row, the column whose visibility controls Label6.
        Grid1.Cell(Now_ROW, 5).SetFocus()

    End Sub

    ''' <summary>
    ''' The hint text shows only while the pointer is over a label.
    ''' </summary>
    Private Sub Label6_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label6.MouseLeave
        Label6.Text = ""
    End Sub

    Private Sub Label7_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label7.MouseLeave
        Label7.Text = ""
        ' Label7 moves 200 px left of the grid edge while it shows text and back to 20 px when the
        ' pointer leaves, which gives the text room.
        Label7.Left = CType(Grid1, Control).Right - 20
    End Sub

    Private Sub Label7_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label7.MouseMove
        Label7.Text = "滚动跳页"
        Label7.Left = CType(Grid1, Control).Right - 200
    End Sub

    Private Sub Label6_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label6.MouseMove
        Label6.Text = "滚动跳页"
    End Sub


    ''' <summary>
    ''' The Delete and Add menu items reuse the button and double-click handlers, so they behave
    ''' exactly like those paths.
    ''' </summary>
    Private Sub Tool_DEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_DEL.Click
        Button3_Click(sender, e)
    End Sub

    Private Sub Tool_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Add.Click
        Grid1_DoubleClick(sender, e)
    End Sub

    Private Sub Tool_Move_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Move.Click
        '移动功能
        select_row1 = Grid1.Selection.FirstRow
        select_row2 = Grid1.Selection.LastRow
        select_col1 = Grid1.Selection.FirstCol
        select_col2 = Grid1.Selection.LastCol

        ' Only a single-row selection holding exactly one item can be moved. An empty or
        ' multi-item selection gets a message and leaves the grid untouched.
        If select_row1 = select_row2 Then
            If Isemptytable(select_row1, select_col1, select_row2, select_col2) Then
                MsgBox("请选择有时间的项目做拖动", MsgBoxStyle.Information, soft_name)
                Exit Sub
            ElseIf IsOneselecTtable(select_row1, select_col1, select_row2, select_col2) Then
                '进行项目移动
                move_item_str = Grid1.Cell(select_row1, select_col1).Text

                ' Clearing the text and comment and then unmerging frees these cells as drop
                ' targets. Until a drop or a cancel, the item exists only in move_item_str.
                Grid1.Cell(select_row1, select_col1).Text = ""
                Grid1.Cell(select_row1, select_col1).Comment = ""

                Grid1.Locked = 0
                Grid1.Range(select_row1, select_col1, select_row2, select_col2).MergeCells = False
                Grid1.Locked = 1

                mousemovemode = True

                ' The band starts at the nearest row at or above the item that has column 2 text,
                ' and ends at the row before the next such row. For example, with column 2 text on
                ' rows 3 and 8, an item on row 5 gets band 3..7. If no row at or above has such
                ' text, top_range keeps its previous value.
                Dim i As Integer = select_row1
                While i >= 1
                    If Grid1.Cell(i, 2).Text <> "" Then
                        top_range = i
                        Exit While
                    End If
                    i = i - 1
                End While

                For i = select_row1 + 1 To Grid1.Rows - 1
                    If Grid1.Cell(i, 2).Text <> "" Then
                        bottom_range = i - 1
                        Exit For
                    End If
                Next
                ' When the For finishes without Exit For, i is one past its last value, which is
                ' Grid1.Rows, so the band runs to the last row. This also covers an item on the
                ' last row, where the loop never runs.
                If i = Grid1.Rows Then bottom_range = i - 1


                LabelItemMove.Text = move_item_str
                LabelItemMove.Visible = True

            Else
                MsgBox("项目移动时不能多选", MsgBoxStyle.Information, soft_name)
            End If

        Else
            MsgBox("项目移动时不能多选", MsgBoxStyle.Information, soft_name)
        End If

    End Sub

    Private Sub Grid1_MouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseMove
        If mousemovemode = True Then
            ' Only rows inside the band that are not LightGray take the preview. Any exception
            ' while reading the hovered cell is ignored, so the preview just stays put.
            If Grid1.MouseRow <= bottom_range And Grid1.MouseRow >= top_range Then
                Try
                    If Grid1.Cell(Grid1.MouseRow, Grid1.MouseCol).BackColor <> Color.LightGray Then
                        LabelItemMove.Left = e.X + 5
                        LabelItemMove.Top = e.Y + 5

                        Grid1.Cell(Grid1.MouseRow, Grid1.MouseCol).SetFocus()
                    End If
                Catch ex As Exception

                End Try

            End If
        End If

        ' Labelline follows the cursor across columns 5 and up whether or not a move is active.
        If Grid1.MouseCol >= 5 Then
            Labelline.Left = e.X - 5
        End If
    End Sub

    Private Sub Grid1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseClick
        ' A left-click during a move drops the item at the clicked cell, which becomes the first
        ' column of the new span.
        If mousemovemode = True And e.Button = Windows.Forms.MouseButtons.Left Then
            Dim tR, tC, tjinum As Integer
            Dim flag, OK As Boolean
            Dim nowstr, nowdatestr, settimestr As String
            tR = Grid1.MouseRow
            tC = Grid1.MouseCol
            flag = True
            If tR <= bottom_range And tR >= top_range Then
                If Grid1.Cell(Grid1.MouseRow, Grid1.MouseCol).BackColor <> Color.LightGray Then
                    ' tjinum is the number of extra columns past the first. For example, an item
                    ' on columns 6..8 gives 2, so a drop at column 10 needs columns 10..12.
                    tjinum = select_col2 - select_col1

                    ' The last column can never start a drop.
                    If tC < Grid1.Cols - 1 Then

                        If Grid1.Cell(tR, tC).Text = "" And Grid1.Cell(tR, tC).MergeCell = False Then

                            ' Every column of the target span must exist, be empty and not be
                            ' LightGray. The first failure shows its message and sets flag to
                            ' False.
                            For i As Integer = tC To tC + tjinum
                                If i > Grid1.Cols - 1 Then
                                    flag = False
                                    MsgBox("超行无法交换", MsgBoxStyle.Information, soft_name)
                                    Exit For
                                End If
                                If Grid1.Cell(tR, i).Text <> "" Then
                                    flag = False
                                    MsgBox("正在使用,无法交换", MsgBoxStyle.Information, soft_name)
                                    Exit For
                                End If

                                If Grid1.Cell(tR, i).BackColor = Color.LightGray Then
                                    flag = False
                                    MsgBox("包括锁定时间,无法交换", MsgBoxStyle.Information, soft_name)
                                    Exit For
                                End If
                            Next

                            If flag = True Then

                                ' The start time is the header of tC. The end time is the header
                                ' of the column after the span, or of the span's last column when
                                ' the span ends on the last column. With Cols=14, a drop on 10..12
                                ' gives header(10)-header(13). With Cols=13 it gives
                                ' header(10)-header(12).
                                nowstr = Grid1.Cell(0, tC).Text
                                If tC + tjinum + 1 > (Grid1.Cols - 1) Then
                                    nowdatestr = Grid1.Cell(0, tC + tjinum).Text

                                Else
                                    nowdatestr = Grid1.Cell(0, tC + tjinum + 1).Text

                                End If
                                settimestr = Grid1.Cell(tR, 4).Text
                                ' The database is written before the grid changes. If settime
                                ' fails, move mode stays on, so the user can pick another slot or
                                ' right-click to cancel.
                                OK = settime(move_item_str, settimestr, nowstr, nowdatestr)
                                If OK Then
                                    Grid1.Cell(tR, tC).Text = move_item_str
                                    Grid1.Cell(tR, tC).Comment = move_item_str

                                    Grid1.Locked = False
                                    Grid1.Range(tR, tC, tR, tC + tjinum).MergeCells = True
                                    Grid1.Locked = True

                                    LabelItemMove.Visible = False
                                    mousemovemode = False
                                Else
                                    MsgBox("时间不合法.无法插入.", MsgBoxStyle.Information, soft_name)
                                End If

                            End If
                        Else
                            MsgBox("正在使用，无法替换", MsgBoxStyle.Information, soft_name)
                        End If
                    End If
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes an item's new date and time range and returns True. It returns False only when the
    ''' item text has fewer than three lines. Exceptions from opening the connection or running the
    ''' command reach the caller.
    ''' </summary>
    Private Function settime(ByVal item_str As String, ByVal BItemDate As String, ByVal time_star As String, ByVal time_end As String) As Boolean
        Dim new_full_time, tname, ttel, tbz As String

        Dim new_value_name As String
        ' value_name is one of two labels, chosen by comparing the start time with mendtime.
        If time_class.timecomp(time_star, mendtime) Then
            new_value_name = "下午"
        Else
            new_value_name = "上午"
        End If


        ' The stored range is "start-end"; the end is the header of the column after the item's
        ' span.
        new_full_time = time_star & "-" & time_end


        Dim temparr() As String
        temparr = Split(item_str, vbCrLf)

        ' Needs at least three lines: name, phone and note, in that order. Extra lines are
        ' ignored, and with fewer lines no connection is opened.
        If temparr.Length >= 3 Then
            tname = temparr(0)
            ttel = temparr(1)
            tbz = temparr(2)


            Dim mycommand As System.Data.OleDb.OleDbCommand
            Dim myconnection As System.Data.OleDb.OleDbConnection
            myconnection = New System.Data.OleDb.OleDbConnection(OLEDBcon & OpenFileName)
            myconnection.Open()

            Dim strInsert As String
            ' OleDb placeholders are positional, so the AddWithValue calls must stay in the same
            ' order as the columns in the statement.
            strInsert = "update folder_qx set items_date = ?,value_name = ?,value_time = ?,tname=?,tel=?,bz=?"
            mycommand = New System.Data.OleDb.OleDbCommand(strInsert, myconnection)
            mycommand.Parameters.AddWithValue("?", BItemDate)
            mycommand.Parameters.AddWithValue("?", new_value_name)
            mycommand.Parameters.AddWithValue("?", new_full_time)
            mycommand.Parameters.AddWithValue("?", tname)
            mycommand.Parameters.AddWithValue("?", ttel)
            mycommand.Parameters.AddWithValue("?", tbz)
            mycommand.ExecuteNonQuery()
            myconnection.Close()
            mycommand.Dispose()

            Return True

        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Extends items by one column each. A single selected item is checked inline; a selection of
    ''' several items goes through addtime for each one.
    ''' </summary>
    Private Sub Tool_Edit_A_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Edit_A.Click
        select_row1 = Grid1.Selection.FirstRow
        select_row2 = Grid1.Selection.LastRow
        select_col1 = Grid1.Selection.FirstCol
        select_col2 = Grid1.Selection.LastCol


        If select_row1 = select_row2 Then
            If Isemptytable(select_row1, select_col1, select_row2, select_col2) Then
                MsgBox("请选择有时间的项目做拖动", MsgBoxStyle.Information, soft_name)
                Exit Sub
            ElseIf IsOneselecTtable(select_row1, select_col1, select_row2, select_col2) Then

                '进行项目时间延长
                move_item_str = Grid1.Cell(select_row1, select_col1).Text
                ' Extending adds one column. It must not reach the last column (checked first, so
                ' no cell past the grid is read), and the next column must be empty and not
                ' LightGray.
                If select_col2 + 1 >= Grid1.Cols - 1 Then

                    MsgBox("超行无法交换", MsgBoxStyle.Information, soft_name)
                ElseIf Grid1.Cell(select_row1, select_col2 + 1).Text <> "" Then

                    MsgBox("正在使用，无法替换", MsgBoxStyle.Information, soft_name)
                ElseIf Grid1.Cell(select_row1, select_col2 + 1).BackColor = Color.LightGray Then

                    MsgBox("已经到规定时间段.无法向后延长", MsgBoxStyle.Information, soft_name)
                Else
                    '存储数据库，进行交换 

                    Dim nowstr As String
                    Dim nowdatestr As String
                    Dim settimestr As String

                    nowstr = Grid1.Cell(0, select_col1).Text
                    ' The new end is the header of column select_col2 + 2, the column after the
                    ' widened span. For example, 6..7 widened to 6..8 is stored as
                    ' header(6)-header(9). The bound check above guarantees that this column
                    ' exists.
                    nowdatestr = Grid1.Cell(0, select_col2 + 2).Text
                    settimestr = Grid1.Cell(select_row1, 4).Text
                    If settime(move_item_str, settimestr, nowstr, nowdatestr) = True Then

                        Grid1.Locked = False
                        ' The old merge is removed before the wider one is set.
                        Grid1.Range(select_row1, select_col1, select_row2, select_col2).MergeCells = False

                        Grid1.Range(select_row1, select_col1, select_row2, select_col2 + 1).MergeCells = True

                        Grid1.Cell(select_row1, select_col1).SetFocus()

                        Grid1.Locked = True
                    Else
                        MsgBox("时间不合法.无法插入.", MsgBoxStyle.Information, soft_name)
                    End If

                End If

            Else
                '按顺序循环增加一格
                Dim i As Integer
                Dim t_select_row1_, t_select_col1_, t_select_col2_ As Integer
                ' Each column with text is focused and the Selection is read back, and addtime
                ' gets that span. If an item cannot grow, the loop skips it without a message,
                ' unless settime rejects the time.
                For i = select_col1 To select_col2
                    If Grid1.Cell(select_row1, i).Text <> "" Then
                        Grid1.Cell(select_row1, i).SetFocus()

                        t_select_row1_ = Grid1.Selection.FirstRow
                        t_select_col1_ = Grid1.Selection.FirstCol
                        t_select_col2_ = Grid1.Selection.LastCol
                        addtime(t_select_row1_, t_select_col1_, t_select_col2_)

                    End If
                Next

            End If
        Else
            MsgBox("多行无法延期", MsgBoxStyle.Information, soft_name)
        End If

    End Sub

    ''' <summary>
    ''' Widens the item on s_row..s_col1..s_col2 by one column and returns whether it did. It
    ''' returns False with no message when the next column holds text, is LightGray, or is the last
    ''' column. Only a settime failure shows a message. It overwrites move_item_str.
    ''' </summary>
    Private Function addtime(ByVal s_row As Integer, ByVal s_col1 As Integer, ByVal s_col2 As Integer) As Boolean
        Dim nowstr As String
        Dim nowdatestr As String
        Dim settimestr As String
        move_item_str = Grid1.Cell(s_row, s_col1).Text
        If Grid1.Cell(s_row, s_col2 + 1).Text <> "" Then
            Return False
        ElseIf Grid1.Cell(s_row, s_col2 + 1).BackColor = Color.LightGray Then
            Return False
        ElseIf s_col2 + 1 = Grid1.Cols - 1 Then
            Return False
        Else

            nowstr = Grid1.Cell(0, s_col1).Text
            ' As in Tool_Edit_A_Click, the end time is the header two columns past the old end.
            nowdatestr = Grid1.Cell(0, s_col2 + 2).Text
            settimestr = Grid1.Cell(s_row, 4).Text
            If settime(move_item_str, settimestr, nowstr, nowdatestr) = True Then
                Grid1.Locked = False
                Grid1.Range(s_row, s_col1, s_row, s_col2).MergeCells = False

                Grid1.Range(s_row, s_col1, s_row, s_col2 + 1).MergeCells = True

                Grid1.Cell(s_row, s_col1).SetFocus()

                Grid1.Locked = True
                Return True
            Else
                MsgBox("时间不合法.无法插入.", MsgBoxStyle.Information, soft_name)
                Return False
            End If


        End If


    End Function


    ''' <summary>
    ''' Shrinks items through subtime. A single item must span more than one column. For several
    ''' items, the same focus and read-back as in extend is used, and subtime is called only for
    ''' spans wider than one column.
    ''' </summary>
    Private Sub Tool_Edit_S_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Edit_S.Click
        select_row1 = Grid1.Selection.FirstRow
        select_row2 = Grid1.Selection.LastRow
        select_col1 = Grid1.Selection.FirstCol
        select_col2 = Grid1.Selection.LastCol


        If select_row1 = select_row2 Then
            If Isemptytable(select_row1, select_col1, select_row2, select_col2) Then
                MsgBox("请选择有时间的项目做拖动", MsgBoxStyle.Information, soft_name)
                Exit Sub
            ElseIf IsOneselecTtable(select_row1, select_col1, select_row2, select_col2) Then

                move_item_str = Grid1.Cell(select_row1, select_col1).Text

                ' A one-column item is already the smallest unit, so the handler shows a message
                ' and changes nothing.
                If select_col2 = select_col1 Then
                    MsgBox("已经最小单元", MsgBoxStyle.Information, soft_name)
                Else
                    subtime(select_row1, select_col1, select_col2)

                End If

            Else
                Dim i As Integer
                Dim t_select_row1_, t_select_col1_, t_select_col2_ As Integer

                For i = select_col1 To select_col2
                    If Grid1.Cell(select_row1, i).Text <> "" Then
                        Grid1.Cell(select_row1, i).SetFocus()

                        t_select_row1_ = Grid1.Selection.FirstRow
                        t_select_col1_ = Grid1.Selection.FirstCol
                        t_select_col2_ = Grid1.Selection.LastCol
                        If t_select_col1_ < t_select_col2_ Then
                            subtime(t_select_row1_, t_select_col1_, t_select_col2_)
                        End If
                    End If
                Next

            End If
        Else
            MsgBox("多行无法延期", MsgBoxStyle.Information, soft_name)
        End If

    End Sub

    ''' <summary>
    ''' Calls MoveLast for each empty, unmerged cell in columns Cols..Cole of cur_row. Here Cols is
    ''' a start column, not Grid1.Cols.
    ''' </summary>
    Private Sub moveempty(ByVal cur_row As Integer, ByVal Cols As Integer, ByVal Cole As Integer)
        Dim i As Integer
        For i = Cols To Cole
            If Grid1.Cell(cur_row, i).Text = "" And Grid1.Cell(cur_row, i).MergeCell = False Then
                MoveLast(cur_row, i)

            End If
        Next
    End Sub
End Class
End Namespace

' Edits and resets the event schedule shown in Grid1 of the time_view form. In the grid, each row
' is an event, column 1 holds its fengsai id, column 4 holds a value that rows are compared on,
' and row 0 holds the header text passed to settime. A move copies a cell's text to another column
' and rebuilds its merged block, but only after settime accepts the new position. Grid1 is
' unlocked only for that edit. MoveFMenuItem_Click keeps the selection in the form-level
' select_row/select_col fields and checks for conflicts through loadreferee and loadplace, which
' query the Access file at OpenFileName. Clearing the table and refreshing the display both end by
' calling grid_start.
Imports System.Data.OleDb

Namespace drareno
Partial Public Class time_view
    Inherits System.Windows.Forms.Form

    '移动参数

#Region "空格移动"
    '空格移动
    Private Function MoveLast(ByVal Now_row As Integer, ByVal Now_col As Integer) As Integer
        Dim I As Integer = 1
        Dim SpanStr As String
        Dim Span As Integer
        Dim PlaceStr As String
        Dim TimeStr As String
        For s_col As Integer = Now_col + 1 To Grid1.Cols - 1
            If (Grid1.Cell(Now_row, s_col).Text <> "") Then
                Grid1.Cell(Now_row, s_col).SetFocus()

                ' Span counts the columns beyond s_col in the selection left by the focus just
                ' set; e.g. a selection from column 7 to 9 gives Span 2, and the block is later
                ' re-merged over Now_col to Now_col+2.
                Span = Grid1.Selection.LastCol - s_col
                SpanStr = Grid1.Cell(Now_row, 4).Text
                TimeStr = Grid1.Cell(0, Now_col).Text
                ' The header of the column just past the block's new end, Now_col+Span+1, is
                ' passed as settime's fourth argument.
                PlaceStr = Grid1.Cell(0, Now_col + Span + 1).Text
                If settime(Grid1.Cell(Now_row, s_col).Text, SpanStr, TimeStr, PlaceStr) Then
                    ' The grid is unlocked only for these edits and is locked again before the
                    ' branch ends.
                    Grid1.Locked = False
                    If (Span > 0) Then
                        ' The old block is unmerged before its text moves, and the new block is
                        ' then merged starting at Now_col.
                        Grid1.Range(Now_row, s_col, Now_row, s_col + Span).MergeCells = False
                        Grid1.Cell(Now_row, Now_col).Text = Grid1.Cell(Now_row, s_col).Text
                        ' The Comment receives the source cell's text, not its previous comment.
                        Grid1.Cell(Now_row, Now_col).Comment = Grid1.Cell(Now_row, s_col).Text
                        Grid1.Cell(Now_row, s_col).Text = ""
                        Grid1.Cell(Now_row, s_col).Comment = ""

                        Grid1.Range(Now_row, Now_col, Now_row, Now_col + Span).MergeCells = True
                        Grid1.Cell(Now_row, Now_col).SetFocus()
                    Else
                        ' Single-cell case: the text moves and both the target and source cells
                        ' are left unmerged.
                        Grid1.Cell(Now_row, Now_col).Text = Grid1.Cell(Now_row, s_col).Text
                        Grid1.Cell(Now_row, Now_col).Comment = Grid1.Cell(Now_row, s_col).Text
                        Grid1.Range(Now_row, Now_col, Now_row, Now_col).MergeCells = False
                        Grid1.Cell(Now_row, s_col).Text = ""
                        Grid1.Range(Now_row, s_col, Now_row, s_col).MergeCells = False
                        Grid1.Cell(Now_row, s_col).Comment = ""
                    End If
                    Grid1.Cell(Now_row, Now_col).SetFocus()
                    Grid1.Locked = True
                End If
                I = Span
                Exit For
            End If
        Next s_col
        Return I
    End Function

#End Region

    ''' <summary>
    ''' 删赛时单元格
    ''' </summary>
    Private Function subtime(ByVal s_row As Integer, ByVal s_col1 As Integer, ByVal s_col2 As Integer) As Boolean
        Dim TimeSpan As String
        Dim TimeFrom As String
        Dim TimeTo As String
        ' When IsOneselecTtable is false nothing else runs, and the Function returns Boolean's
        ' default, False.
        If IsOneselecTtable(s_row, s_col1, s_row, s_col2) Then

            ' move_item_str is a form-level field that is set before the equal-column check, so it
            ' changes even when False is returned.
            move_item_str = Grid1.Cell(s_row, s_col1).Text

            If (s_col2 = s_col1) Then
                Return False
            End If
            TimeTo = Grid1.Cell(0, s_col1).Text
            TimeFrom = Grid1.Cell(0, s_col2).Text
            TimeSpan = Grid1.Cell(s_row, 4).Text
            ' settime is given the header texts of both ends; e.g. a block over columns 5 to 8
            ' passes the headers of 5 and 8, and on success the block is re-merged as 5 to 7,
            ' dropping its last column.
            If settime(move_item_str, TimeSpan, TimeTo, TimeFrom) Then
                Grid1.Locked = False
                Grid1.Range(s_row, s_col1, s_row, s_col2).MergeCells = False
                Grid1.Range(s_row, s_col1, s_row, s_col2 - 1).MergeCells = True
                Grid1.Cell(s_row, s_col1).SetFocus()
                Grid1.Locked = True
                Return True
            Else
                MsgBox("不能移动到此赛段！", MsgBoxStyle.Information, "提示")
                Return False
            End If

        End If

    End Function

    ''' <summary>
    ''' 清空时间表
    ''' </summary>
    Private Sub ButtonAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAuto.Click
        Dim a As Integer
        a = MsgBox("确定清空全部时间表？所有设置将清空！", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "提示")
        ' 6 is the Yes result of MsgBox, so any other answer leaves the table untouched.
        If (a = 6) Then

            Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName) '----32位，64位不行！！！！
            conn.Open()
            ' Every row of time_itable is deleted, and grid_start then redraws Grid1 from the
            ' emptied data.
            Dim sqlString As String = "DELETE * FROM [time_itable]"
            Dim da As New OleDbCommand(sqlString, conn)
            da.ExecuteNonQuery()
            conn.Close()
            da.Dispose()

            grid_start()

        End If


    End Sub


    ''' <summary>
    ''' 裁判长
    ''' </summary>
    Private Function loadreferee(ByVal Id As Integer)

        Dim s_onecount As Integer
        Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName) '----32位，64位不行！！！！
        ' Id comes from column 1 of a Grid1 row.
        Dim sqlstring As String = "select r_id from [fengsai] where id=" & Id
        Dim s_dataset As DataSet
        Dim da As OleDbDataAdapter
        conn.Open()
        s_dataset = New DataSet
        da = New OleDbDataAdapter(sqlstring, conn)
        da.Fill(s_dataset, "data_table")
        conn.Close()
        s_onecount = s_dataset.Tables("data_table").Rows.Count
        ' With no As clause the result is Object: r_id of the first matching row, or an empty
        ' string when no row matches, and callers compare it with strings.
        If s_onecount > 0 Then
            Return s_dataset.Tables("data_table").Rows(0).Item(0)
        End If
        Return ""
    End Function


    ''' <summary>
    ''' 地点
    ''' </summary>
    Private Function loadplace(ByVal Id As Integer)

        Dim s_onecount As Integer
        Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName) '----32位，64位不行！！！！
        ' Runs the same query as loadreferee and returns an empty string when no row matches.
        Dim sqlstring As String = "select r_id from [fengsai] where id=" & Id
        Dim s_dataset As DataSet
        Dim da As OleDbDataAdapter
        conn.Open()
        s_dataset = New DataSet
        da = New OleDbDataAdapter(sqlstring, conn)
        da.Fill(s_dataset, "data_table")
        conn.Close()
        s_onecount = s_dataset.Tables("data_table").Rows.Count
        If s_onecount > 0 Then
            Return s_dataset.Tables("data_table").Rows(0).Item(1)
        End If
        Return ""
    End Function


    ''' <summary>
    ''' 全体前移到第一个空格
    ''' </summary>
    Private Sub MoveFMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveFMenuItem.Click

        ' The selection bounds are stored in form-level fields, which the loops below read and
        ' rewrite.
        select_row1 = Grid1.Selection.FirstRow
        select_row2 = Grid1.Selection.LastRow
        select_col1 = Grid1.Selection.FirstCol
        select_col2 = Grid1.Selection.LastCol

        Dim week_str As String
        Dim place_str As String

        Dim one_fengsai_id As Integer

        ' Conflicts are judged from the first selected row only: its column 1 id gives the referee
        ' and place, and its column 4 text selects which other rows are checked.
        one_fengsai_id = Grid1.Cell(select_row1, 1).Text
        week_str = loadreferee(one_fengsai_id)
        place_str = loadplace(one_fengsai_id)

        Dim enven_str As String
        enven_str = Grid1.Cell(select_row1, 4).Text

        Dim can_move As Boolean
        can_move = True
        ' Any other row with the same column 4 text blocks the move if it shares the referee or
        ' the place and its cell at select_col1 is filled or merged; each such row costs separate
        ' database queries.
        For I As Integer = 1 To Grid1.Rows - 1
            If (I <> select_row1) Then
                If (enven_str = Grid1.Cell(I, 4).Text) Then
                    If (week_str = loadreferee(Grid1.Cell(I, 1).Text)) Then
                        If (Grid1.Cell(I, select_col1).Text <> "") Then
                            MsgBox("第" & Grid1.Cell(I, select_col1).Text & "天已经有赛程安排了，不能再移动此赛事！", MsgBoxStyle.Information, "提示")
                            can_move = False
                        Else
                            If (Grid1.Cell(I, select_col1).MergeCell) Then
                                MsgBox("第天已经有合并赛段，不能再移动此赛事！", MsgBoxStyle.Information, "提示")
                                can_move = False
                            End If
                        End If

                    End If
                    ' The place check runs only while no conflict has been found.
                    If (can_move And (place_str = loadplace(Grid1.Cell(I, 1).Text))) Then
                        If (Grid1.Cell(I, select_col1).Text <> "") Then
                            MsgBox("第" & Grid1.Cell(I, select_col1).Text & "天已经有赛程安排了，不能再移动此赛事！", MsgBoxStyle.Information, "提示")
                            can_move = False
                        Else
                            If (Grid1.Cell(I, select_col1).MergeCell) Then
                                MsgBox("第天已经有合并赛段，不能再移动此赛事！", MsgBoxStyle.Information, "提示")
                                can_move = False
                            End If
                        End If

                    End If
                End If
            End If
        Next I

        If (can_move) Then
            ' sel_last_col keeps the selected end column, because select_col2 may be pulled back
            ' for a row.
            Dim sel_last_col As Integer = select_col2
            For I As Integer = select_row1 To select_row2
                select_col2 = sel_last_col
                If (select_col1 <> select_col2) Then
                    ' If the selection ends in an empty merged cell, select_col2 is pulled back to
                    ' the nearest filled column. Each row starts again from the selected end
                    ' column.
                    If Grid1.Cell(I, select_col2).MergeCell And (Grid1.Cell(I, select_col2).Text = "") Then
                        For J As Integer = select_col2 To select_col1 Step -1
                            If (Grid1.Cell(I, J).Text <> "") Then
                                select_col2 = J
                                Exit For
                            End If
                        Next J
                    End If
                End If

                ' moveempty receives the row, the start column, and that row's adjusted end
                ' column.
                moveempty(I, select_col1, select_col2)

            Next I
        End If
    End Sub


#Region "调整显示"
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Column resizing is allowed and Label6 and Label7 are hidden before the rebuild.
        Grid1.AllowUserResizing = FlexCell.ResizeEnum.Columns
        Label6.Visible = False
        Label7.Visible = False
        ' Button5 stays disabled while grid_start runs, and form_process_opened is set while the
        ' progress window owned by SpcmsMain is shown; that window is closed and disposed
        ' afterwards.
        Button5.Enabled = False

        process_bar.Show(SpcmsMain)
        form_process_opened = True
        grid_start()
        process_bar.Close()
        process_bar.Dispose()
        Button5.Enabled = True
    End Sub
#End Region


#Region "初始化窗体"

    Private Sub time_view_Shown(ByVal sender As Object, ByVal e As System.EventArgs)


        Dim tt As Integer
        tt = gettimes()
        ' The message fires only when gettimes returns a nonzero day count different from timeJG,
        ' so 0 counts as no setting; e.g. tt 5 with timeJG 7 warns, while tt 0 does not.
        If (tt <> timeJG) And (tt <> 0) Then
            MsgBox("已有时间设置，天数:" & timeJG & "，需打开各级比赛日程表同步！与赛事天数设置" & tt & "天有冲突！", MsgBoxStyle.Information, "提示")
        End If

    End Sub
#End Region

End Class
End Namespace

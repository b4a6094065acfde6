' Builds the time-schedule window and reacts to clicks in its grid. On load it first makes sure
' the item table has rows, then runs a chain of setup steps, each gated by the shared LoadGoon
' flag, which any step may clear to stop the rest. It then fills Grid1 from a saved spreadsheet or
' builds it through grid_start. In the grid, row 0 holds time headers, column 1 an item id, column
' 4 a date, and time slots start at column 5. Both click handlers pull the focus back inside the
' window from starttime on date1 to endtime on date2, and share the active-cell fields below.
Namespace drareno
Partial Public Class time_view
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Active grid row and column, written by both click handlers and re-read after any SetFocus
    ''' moves the active cell.
    ''' </summary>
    Public Now_ROW As Integer
    Public Now_COL As Integer
    ''' <summary>
    ''' Now_item_id and OLD_item_id hold column 1 of the current and previously handled row, so
    ''' grid_db_list only reruns when the item changes.
    ''' </summary>
    Public Now_item_id As String
    Public OLD_item_id As String
    Private timemessasg As Boolean

    Private Sub time_view_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form stays hidden through setup and is shown only when every step keeps LoadGoon
        ' True.
        Me.Hide()
        Dim myconn As New OleDb.OleDbConnection(re_dbpath & OpenFileName)
        Dim i As String
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As New DataSet
        myconn.Open()
        Dim sql As String = "SELECT * FROM [item] "
        da = New OleDb.OleDbDataAdapter(sql, myconn)
        da.Fill(ds, "items")
        Dim StSQL As String
        ds.Dispose()
        da.Dispose()
        myconn.Close()
        i = ds.Tables("items").Rows.Count
        ' An empty item table shows a message and closes the form before any setup step runs.
        If i < 1 Then
            MsgBox("尚未录入比赛项目！", MsgBoxStyle.Information, "系统")
            Me.Close()
            Exit Sub
        End If
        LoadGoon = True
        process_sc()
        timemessasg = True
        ' Item_Timecost can set LoadGoon to False on Cancel, which skips every later step and
        ' leaves the form hidden.
        If LoadGoon Then Call Item_Timecost()
        If LoadGoon Then item_referee()
        If LoadGoon Then load_time()
        If LoadGoon Then
            ' The database file name is removed from the path, and the MD5CODE result of what
            ' remains, with 16 as its second argument, names a per-database folder under excel
            ' that may hold a saved run_time.xls.
            StSQL = MD5.MD5CODE(Replace(OpenFileName, "\run_time.mdb", "", 1), 16)
            StSQL = Application.StartupPath & "\excel\" & StSQL & "\run_time.xls"
            If System.IO.File.Exists(StSQL) Then
                Grid1.OpenFile(StSQL)
                Call get_can_usetime()
            Else
                ' With no saved sheet, the grid is built through grid_start only while
                ' form_process_opened is False; once that flag is set, later loads open the shared
                ' excel\run_time.xls instead.
                If Not form_process_opened Then
                    Grid1.AllowUserResizing = 1
                    Label6.Visible = False
                    Label7.Visible = False
                    process_bar.Show(SpcmsMain)
                    form_process_opened = True
                    Call grid_start()
                    process_bar.Close()
                    process_bar.Dispose()
                Else
                    Dim FSName = Application.StartupPath & "\excel\run_time.xls"
                    Grid1.OpenFile(FSName)
                    Call get_can_usetime()
                End If
            End If
            Me.Show()
            Me.WindowState = FormWindowState.Maximized

        End If

    End Sub
    Private Sub Item_Timecost()
        Dim i As Integer

        Dim myconn As New OleDb.OleDbConnection(re_dbpath & OpenFileName)
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        Dim r As DialogResult
        ' Any item that has a matching settings row is enough to show the ItemTimecost dialog.
        Dim sql As String = "select *,item.id, item.num from item, settings where item.id = settings.itemid "

        myconn.Open()
        ds = New DataSet
        da = New OleDb.OleDbDataAdapter(sql, myconn)
        da.Fill(ds, "jieguoa")
        i = ds.Tables("jieguoa").Rows.Count
        If i > 0 Then
            ItemTimecost.ShowDialog()
            r = ItemTimecost.DialogResult
            ' Cancel clears LoadGoon and closes the form; the connection is still closed below in
            ' both cases.
            If r = Windows.Forms.DialogResult.Cancel Then
                LoadGoon = False
                Me.Close()
            End If
        End If
        myconn.Close()
        ds.Dispose()
        da.Dispose()
    End Sub
    Private Sub Grid1_right_Click(ByVal Sender As Object, ByVal e As System.EventArgs)
        Now_ROW = Grid1.ActiveCell.Row
        Now_COL = Grid1.ActiveCell.Col
        Dim findstr As Boolean = False
        ' When the header cell of column 5 reports an all-zero rectangle, Label6 is placed at the
        ' bottom-right corner of column 4's header; otherwise it is hidden.
        If Grid1.Cell(0, 5).Bounds.Left = 0 And Grid1.Cell(0, 5).Bounds.Right = 0 And Grid1.Cell(0, 5).Bounds.Top = 0 And Grid1.Cell(0, 5).Bounds.Bottom = 0 Then
            Me.Label6.Visible = True
            Me.Label6.Left = Grid1.Cell(0, 4).Bounds.Right
            Me.Label6.Top = Grid1.Cell(0, 4).Bounds.Bottom
        Else
            Me.Label6.Visible = False
        End If
        ' Label7 follows the same rule for the last column, but sits at a fixed offset from the
        ' grid's top-right corner.
        If Grid1.Cell(0, Grid1.Cols - 1).Bounds.Left = 0 And Grid1.Cell(0, Grid1.Cols - 1).Bounds.Right = 0 And Grid1.Cell(0, Grid1.Cols - 1).Bounds.Top = 0 And Grid1.Cell(0, Grid1.Cols - 1).Bounds.Bottom = 0 Then
            Me.Label7.Visible = True
            Me.Label7.Left = Grid1.Right - 30
            Me.Label7.Top = Grid1.Top + 52
        Else
            Me.Label7.Visible = False
        End If
        findstr = False
        Dim j As Integer = 5
        If Now_ROW > 0 And Now_COL > 0 Then
            Dim cell_date As Date
            cell_date = CDate(Grid1.Cell(Now_ROW, 4).Text)
            If cell_date = date1 Then
                Dim i As Integer
                For i = 5 To Grid1.Cols - 1
                    ' j becomes the first slot column from 5 whose header gives False when passed
                    ' to timecomp with starttime, or equals starttime; if none does, j stays 5.
                    If timecomp(Grid1.Cell(0, i).Text, starttime) = False Or Grid1.Cell(0, i).Text = starttime Then
                        j = i
                        Exit For
                    End If
                Next i
            End If
            If cell_date = date1 And timecomp(starttime, Grid1.Cell(0, Now_COL).Text) = False Then
                Grid1.Cell(Now_ROW, j).SetFocus()
            ElseIf cell_date = date2 And timecomp(Grid1.Cell(0, Now_COL).Text, endtime) = False Then
                Dim i As Integer
                For i = Grid1.Cols - 1 To 5 Step -1
                    If timecomp(Grid1.Cell(0, i).Text, endtime) = True Then
                        Grid1.Cell(Now_ROW, i).SetFocus()
                        Exit For
                    End If
                Next i
            End If
            ' An empty cell right of j counts as found only if some cell between it and j,
            ' scanning leftward, holds text or is merged; a filled cell, or one at or left of j,
            ' always counts as found.
            If Now_COL > j And Grid1.Cell(Now_ROW, Now_COL).Text = "" Then
                Dim jj As Integer
                For jj = (Now_COL - 1) To j Step -1
                    If Grid1.Cell(Now_ROW, jj).Text <> "" Or Grid1.Cell(Now_ROW, jj).MergeCell() = True Then
                        findstr = True
                        Exit For
                    End If
                Next jj
            Else
                findstr = True
            End If
            If findstr = False Then
                ' The question is asked only while Labelline.Left is below 142; a reply of 6 (Yes)
                ' focuses column j, and any other reply runs the double-click handler.
                If Me.Labelline.Left < 142 Then
                    Dim k As Integer = MsgBox("时间尚未写入，是否继续进行操作吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系统")
                    If k = 6 Then
                        Grid1.Cell(Now_ROW, j).SetFocus()
                    Else
                        Call Grid1_DoubleClick(Sender, e)
                    End If
                End If
            End If
            Now_ROW = Grid1.ActiveCell.Row
            Now_COL = Grid1.ActiveCell.Col
            Now_item_id = Grid1.Cell(Now_ROW, 1).Text
            If Now_item_id <> OLD_item_id Then
                Call grid_db_list()
                OLD_item_id = Grid1.Cell(Now_ROW, 1).Text
            End If
            DateTimePicker1.Text = Grid1.Cell(Now_ROW, 4).Text
            MaskedTextBox1.Text = Grid1.Cell(0, Now_COL).Text
            MaskedTextBox2.Text = now_endtimg(Now_ROW, Now_COL)
            If Grid1.Cell(Now_ROW, Now_COL).Text <> "" Then
                TextBox1.Text = Grid1.Cell(Now_ROW, Now_COL).Text
                ' Cell text must split on "_" into at least three parts (group, item, type); with
                ' fewer parts, str(1) or str(2) raises an index error.
                Dim str As String() = Split(TextBox1.Text, "_")
                Dim stritemgroup As String = str(0)
                Dim stritem As String = str(1)
                Dim stritemtype1 As String = str(2)

                Dim myconn2 As New OleDb.OleDbConnection(re_dbpath & OpenFileName)
                Dim da As OleDb.OleDbDataAdapter
                Dim ds As DataSet
                Dim G1str As String
                Dim ii As Integer
                G1str = "select item.group, item.item, item.type,num_one,num_two,time_start| time_cost as endtime from item, settings where item.id = settings.itemid and item.group = ? and item.item = ? and item.type = ?"
                myconn2.Open()
                ds = New DataSet
                da = New OleDb.OleDbDataAdapter(G1str, myconn2)
                ' OleDb binds ? placeholders by position, so these three AddWithValue calls must
                ' stay in the same order as the placeholders.
                da.SelectCommand.Parameters.AddWithValue("@group", stritemgroup)
                da.SelectCommand.Parameters.AddWithValue("@item", stritem)
                da.SelectCommand.Parameters.AddWithValue("@type", stritemtype1)
                da.Fill(ds, "jieguoa")
                myconn2.Close()
                myconn2.Dispose()
                da.Dispose()
                ii = ds.Tables("jieguoa").Rows.Count
                If ii > 0 Then
                    Labelgroup.Text = stritemgroup
                    LabelItem.Text = stritem
                    LabelType.Text = stritemtype1
                    LabelAunum.Text = ""
                    ' Items 3 and 4 are num_one and num_two in select order; for example, 3 and 2
                    ' give "男3人2人".
                    If Not IsDBNull(ds.Tables("jieguoa").Rows(0).Item(3)) Then LabelAunum.Text = "男" & ds.Tables("jieguoa").Rows(0).Item(3) & "人"
                    If Not IsDBNull(ds.Tables("jieguoa").Rows(0).Item(4)) Then LabelAunum.Text = LabelAunum.Text & ds.Tables("jieguoa").Rows(0).Item(4) & "人"
                    ' Subtraction binds tighter than &, so end minutes minus start minutes are
                    ' worked out first: ending at 09:15 from a header of 08:30 gives 555 - 510 =
                    ' 45 and "时间消耗:45分钟".
                    LabelTcost.Text = "时间消耗:" & getm(now_endtimg(Now_ROW, Now_COL)) - getm(Grid1.Cell(0, Now_COL).Text) & "分钟"
                End If
            Else
                ' An empty cell shows the loadreferee and loadplace results for the column 1 id,
                ' which CInt requires to be numeric.
                Labelgroup.Text = loadreferee(CInt(Grid1.Cell(Now_ROW, 1).Text))
                LabelItem.Text = loadplace(CInt(Grid1.Cell(Now_ROW, 1).Text))
                LabelType.Text = Grid1.Cell(0, Now_COL).Text
                LabelAunum.Text = ""
                LabelTcost.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Converts "h:mm" text to minutes since midnight, so "08:30" gives 8*60+30 = 510; empty text,
    ''' text with no colon, or text starting with a colon gives 0.
    ''' </summary>
    Private Function getm(ByVal timestr As String) As Integer
        Dim j As Integer, k As Integer
        If timestr <> "" And InStr(timestr, ":") > 1 Then
            Dim i As String()
            i = Split(timestr, ":")
            j = CInt(i(0)) * 60
            k = CInt(i(1))
            getm = j + k
        Else
            getm = 0
        End If
    End Function
    Private Sub Grid1_DoubleClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick

        Now_ROW = Grid1.ActiveCell.Row
        Now_COL = Grid1.ActiveCell.Col
        ' Row 0 holds headers and is ignored.
        If Now_ROW >= 1 Then
            Dim cell_date As Date
            Dim j As Integer
            cell_date = CDate(Grid1.Cell(Now_ROW, 4).Text)
            ' This runs the same range check as the right-click handler, but it also shows a
            ' message and never opens the item list for an out-of-range cell.
            If cell_date = date1 And timecomp(starttime, Grid1.Cell(0, Now_COL).Text) = False Then
                MsgBox("时间超出范围！", MsgBoxStyle.Information, "系统")
                For j = 5 To Grid1.Cols - 1
                    If timecomp(Grid1.Cell(0, j).Text, starttime) = False Or Grid1.Cell(0, j).Text = starttime Then
                        Grid1.Cell(Now_ROW, j).SetFocus()
                        Exit For
                    End If
                Next j
            ElseIf cell_date = date2 And timecomp(Grid1.Cell(0, Now_COL).Text, endtime) = False Then
                MsgBox("时间超出范围！", MsgBoxStyle.Information, "系统")
                For j = Grid1.Cols - 1 To 5 Step -1
                    If timecomp(Grid1.Cell(0, j).Text, endtime) = True Then
                        Grid1.Cell(Now_ROW, j).SetFocus()
                        Exit For
                    End If
                Next j
            Else
                Now_ROW = Grid1.ActiveCell.Row
                Now_COL = Grid1.ActiveCell.Col
                Call grid_db_list()
                Try
                    ' Item_list is shown with this form as its owner; if that throws, it is shown
                    ' with no owner.
                    Item_list.Show(Me)
                Catch ex As Exception
                    Item_list.Show()
                End Try
            End If
        End If
    End Sub


End Class
End Namespace

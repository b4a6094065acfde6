' A pick-list dialog that places items from its two grids into the schedule grid on time_view and
' records each placement in the Jet database table 订单总表. Every route ends in setItemSQ: a
' double-click on Grid1, a double-click on Grid2, or the auto button. setItemSQ checks the target
' span at time_view's Now_ROW/Now_COL cursor, merges it, writes the text, removes the picked row
' and moves the cursor on. Auto mode repeats auto_track (Grid2) or auto_field (Grid1), which score
' each candidate by multiplying weight functions and place the highest scorer, or else step the
' cursor one cell. The dialog shares state through time_view's cursor and grid, getallgroup loaded
' at startup, and the stop_run flag that ends the auto loop.
Namespace drareno
Public Class Item_list
    ''' <summary>
    ''' The order of names in this list decides which group's matching Grid1 row is tried first when
    ''' a Grid2 item is placed.
    ''' </summary>
    Dim getallgroup As String
    ''' <summary>
    ''' Button_Auto sets this to True before its loop. auto_field overwrites it with setItemSQ's
    ''' result, and auto_track clears it when a placement fails. Either loop exits once it is False.
    ''' </summary>
    Private stop_run As Boolean
    ''' <summary>
    ''' Closes the dialog, then copies column 2 of each selected Grid1 row into time_view's active
    ''' cell. Every pass writes the same cell, so the last selected row is the one whose text
    ''' remains.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        For i = Grid1.Selection.FirstRow To Grid1.Selection.LastRow
            MsgBox(time_view.Grid1.ActiveCell.Row)
            time_view.Grid1.ActiveCell.Text = Grid1.Cell(i, 2).Text

        Next
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' getallgroup is read once and split on "#", as allgroupnames joins it. The grids are locked so
    ''' double-clicks pick rows instead of editing them.
    ''' </summary>
    Private Sub Item_list_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        getallgroup = allgroupnames()
        Grid1.Locked = True
        Grid2.Locked = True
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' Places dialog row NowROW at time_view's cursor and returns True only when the full database
    ''' update has run. The early Exit Function paths return the default False, and so does the path
    ''' for an item with no type.
    ''' </summary>
    Private Function setItemSQ(ByVal NowROW As Integer) As Boolean
        Dim xm_ms As Integer
        Dim i As Integer

        Dim oendtime As String
        Dim NowCOLcc As Boolean
        Dim reftime As String
        Dim oldreftime As String
        Dim Smtime As String
        Dim Soldreftime As String
        Dim Gname As String
        Dim Xm As String

        ' The cursor column must lie inside the schedule grid, or nothing is placed.
        If time_view.Now_COL >= time_view.Grid1.Cols Then
            MsgBox("超出表格范围！！！", 64, "系统提示")
            setItemSQ = False : Exit Function
        End If

        ' Row 0 is the header, so it can never be picked, and a grid holding only the header has
        ' nothing to place.
        If Grid1.Rows > 1 And NowROW <> 0 Then
            Try
                ' Column 4 of the dialog grid holds the duration in minutes. Text that cannot
                ' convert to Integer lands in the Catch and returns False.
                xm_ms = Grid1.Cell(NowROW, 4).Text
            Catch ex As Exception
                MsgBox("不正取时间，确认时间！", 16, "系统提示")
                Exit Function
            End Try
            ' Converts minutes to timeJG slots, rounding half up. With timeJG = 30: 45 minutes
            ' gives 45 mod 30 = 15 ≥ 15, so Int(1.5) + 1 = 2 slots; 40 gives 10 < 15, so 1 slot;
            ' 10 gives 0, which the next line raises to 1.
            If xm_ms Mod timeJG >= Int(timeJG / 2) Then
                If Int(xm_ms / timeJG) < (xm_ms / timeJG) Then
                    xm_ms = Int(xm_ms / timeJG) + 1
                Else
                    xm_ms = Int(xm_ms / timeJG)
                End If
            Else
                xm_ms = Int(xm_ms / timeJG)
            End If
            If xm_ms < 1 Then xm_ms = 1
            ' The start cell must be empty and not already inside a merged block.
            If time_view.Grid1.Cell(time_view.Now_ROW, time_view.Now_COL).Text = "" And Not time_view.Grid1.Cell(time_view.Now_ROW, time_view.Now_COL).MergeCell Then
                NowCOLcc = True
                ' When the span fits before the last column, the end time is the header time of
                ' its last slot plus timeJG.
                If time_view.Now_COL + xm_ms - 1 < time_view.Grid1.Cols - 1 Then
                    oendtime = time_class.timeaddminute(time_view.Grid1.Cell(0, time_view.Now_COL + xm_ms - 1).Text, timeJG)
                    NowCOLcc = True
                Else
                    ' cont is the overflow plus one. For example, with Cols = 20, Now_COL = 17 and
                    ' 4 slots: cont = 17 + 3 − 20 + 2 = 2, and answering Yes trims the span to 4 −
                    ' 2 + 1 = 3 slots, which end on the last column.
                    Dim cont As Integer = time_view.Now_COL + xm_ms - 1 - time_view.Grid1.Cols + 2
                    Dim a As Integer = MsgBox("选择的项目需要" & cont * timeJG & "分钟！确认继续吗?", 32 + 4, "系统提示")
                    ' A MsgBox result of 6 is Yes. Either answer sets the end time to the last
                    ' column's header without adding timeJG.
                    If a = 6 Then
                        NowCOLcc = True
                        xm_ms = xm_ms - cont + 1
                        oendtime = time_view.Grid1.Cell(0, time_view.Grid1.Cols - 1).Text
                    Else
                        NowCOLcc = False
                        oendtime = time_view.Grid1.Cell(0, time_view.Grid1.Cols - 1).Text
                    End If
                End If
                ' The rest of the span in this row must be empty. Columns at or beyond the last
                ' column are not examined.
                For i = time_view.Now_COL + 1 To time_view.Now_COL + xm_ms - 1
                    If i < time_view.Grid1.Cols - 1 Then
                        If time_view.Grid1.Cell(time_view.Now_ROW, i).Text <> "" Then
                            MsgBox("时间被占用！请确认。", 64, "系统提示")
                            NowCOLcc = False
                            Exit For
                        End If
                    End If
                Next i
                reftime = time_view.Grid1.Cell(0, time_view.Now_COL).Text
                ' The end time is compared with time_view.endtime only for a row whose column-4
                ' date equals time_view.date2. Failing that check returns False.
                If Not time_class.timecomp(oendtime, time_view.endtime) And CDate(time_view.Grid1.Cell(time_view.Now_ROW, 4).Text) = time_view.date2 Then
                    MsgBox("超出时间安排！请确认。", 64, "系统提示")
                    Exit Function
                End If
                ' This fires when the span straddles time_view.mendtime, and the prompt shows the
                ' minutes past it. Confirming keeps the full span; the span is not shortened.
                If NowCOLcc And time_view.mendtime <> reftime And time_class.timecomp(reftime, time_view.mendtime) _
                And time_class.timecomp(time_view.mendtime, oendtime) And time_view.mendtime <> oendtime Then
                    Dim minute As Integer = time_class.timeSubtim(oendtime, time_view.mendtime)
                    Dim minuteMsg As Integer = MsgBox("选择的项目结束时间将切割" & minute & "分钟！确认继续吗?", 32 + 4, "系统提示")
                    If minuteMsg = 6 Then

                        NowCOLcc = True

                    Else
                        NowCOLcc = False
                    End If
                End If
                ' Column 1 of the schedule row is passed to loadreferee and loadplace, which take
                ' an Integer ID. Text that is not numeric throws before either query runs.
                Xm = time_view.Grid1.Cell(time_view.Now_ROW, 1).Text
                oldreftime = loadreferee(Xm)
                Soldreftime = loadplace(Xm)
                Smtime = time_view.Grid1.Cell(time_view.Now_ROW, 4).Text

                ' Looks for staff and place clashes in every other row whose column-4 text matches
                ' this row. Only the first and last columns of the span are compared, and any hit
                ' clears NowCOLcc.
                For i = 1 To time_view.Grid1.Rows - 1
                    If i = time_view.Now_ROW Then

                    Else
                        If NowCOLcc And Smtime = time_view.Grid1.Cell(i, 4).Text Then
                            ' Rows match on the staff name that loadreferee returns. Two IDs that
                            ' both lack an lxrname record compare equal on the empty string.
                            If oldreftime = loadreferee(CInt(time_view.Grid1.Cell(i, 1).Text)) Then
                                If time_view.Grid1.Cell(i, time_view.Now_COL).Text <> "" Then
                                    MsgBox("员工[" & time_view.Grid1.Cell(i, time_view.Now_COL).Text & "]时间被占用！请确认。", 64, "系统提示")
                                    NowCOLcc = False
                                Else
                                    If time_view.Grid1.Cell(i, time_view.Now_COL).MergeCell Then
                                        MsgBox("员工时间被占用！请确认。", 64, "系统提示")
                                        NowCOLcc = False
                                    End If
                                End If
                                If NowCOLcc And time_view.Grid1.Cell(i, time_view.Now_COL + xm_ms - 1).Text <> "" Then
                                    MsgBox("员工[" & time_view.Grid1.Cell(i, time_view.Now_COL + xm_ms - 1).Text & "]时间被占用！请确认。", 64, "系统提示")
                                    NowCOLcc = False
                                Else
                                    If NowCOLcc Then
                                        If time_view.Grid1.Cell(i, time_view.Now_COL + xm_ms - 1).MergeCell Then
                                            MsgBox("员工时间被占用！请确认。", 64, "系统提示")
                                            NowCOLcc = False
                                        End If
                                    End If
                                End If
                            End If
                            ' The place check is the same test, keyed on the name that loadplace
                            ' returns.
                            If NowCOLcc And Soldreftime = loadplace(CInt(time_view.Grid1.Cell(i, 1).Text)) Then
                                If time_view.Grid1.Cell(i, time_view.Now_COL).Text <> "" Then
                                    MsgBox("场地[" & time_view.Grid1.Cell(i, time_view.Now_COL).Text & "]时间被占用！请确认。", 64, "系统提示")
                                    NowCOLcc = False
                                Else
                                    If time_view.Grid1.Cell(i, time_view.Now_COL).MergeCell Then
                                        MsgBox("场地时间被占用！请确认。", 64, "系统提示")
                                        NowCOLcc = False
                                    End If
                                End If
                                If NowCOLcc And time_view.Grid1.Cell(i, time_view.Now_COL + xm_ms - 1).Text <> "" Then
                                    MsgBox("员工[" & time_view.Grid1.Cell(i, time_view.Now_COL + xm_ms - 1).Text & "]时间被占用！请确认。", 64, "系统提示")
                                    NowCOLcc = False
                                Else
                                    If NowCOLcc Then
                                        If time_view.Grid1.Cell(i, time_view.Now_COL + xm_ms - 1).MergeCell Then
                                            MsgBox("场地时间被占用！请确认。", 64, "系统提示")
                                            NowCOLcc = False
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    End If
                Next i
                ' Everything from here on changes the schedule grid, so it is unlocked for the
                ' writes and locked again after a typed item is saved.
                If NowCOLcc Then
                    time_view.Grid1.Locked = False

                    Gname = Grid1.Cell(NowROW, 1).Text
                    Xm = Grid1.Cell(NowROW, 2).Text
                    Dim nr As String = Grid1.Cell(NowROW, 3).Text

                    ' The cell holds group, item and content separated by single spaces.
                    ' get_xm_num and Find_Longgame split this text on spaces and read the second
                    ' part as the item.
                    time_view.Grid1.Cell(time_view.Now_ROW, time_view.Now_COL).Text = Gname & " " & Xm & " " & nr
                    time_view.Grid1.Cell(time_view.Now_ROW, time_view.Now_COL).Comment = time_view.Grid1.Cell(time_view.Now_ROW, time_view.Now_COL).Text
                    time_view.MaskedTextBox1.Text = reftime
                    time_view.TextBox1.Text = time_view.Grid1.Cell(time_view.Now_ROW, time_view.Now_COL).Text
                    ' Merging the span makes later MergeCell tests treat all its columns as
                    ' occupied.
                    time_view.Grid1.Range(time_view.Now_ROW, time_view.Now_COL, time_view.Now_ROW, time_view.Now_COL + xm_ms - 1).MergeCells = True
                    ' The placed row is removed, which shifts the rows below it. Callers that loop
                    ' over Grid1 rescan it after each placement.
                    Grid1.Row(NowROW).Delete()
                    ' The cursor jumps past the span. If the next header is exactly mendtime, one
                    ' more column is skipped. Focus moves only while the cursor is still inside
                    ' the grid.
                    time_view.Now_COL = time_view.Now_COL + xm_ms
                    If time_view.Now_COL <= time_view.Grid1.Cols - 1 Then
                        If time_view.Grid1.Cell(0, time_view.Now_COL).Text <> time_view.mendtime Then
                            time_view.Grid1.Cell(time_view.Now_ROW, time_view.Now_COL).SetFocus()
                        Else
                            time_view.Now_COL = time_view.Now_COL + 1
                            time_view.Grid1.Cell(time_view.Now_ROW, time_view.Now_COL).SetFocus()
                        End If
                    End If

                    Dim Sljsj As String = time_view.Grid1.Cell(time_view.Now_ROW, 4).Text, sjcc As String
                    ' Marked 正常 when the start passes the timecomp test against mendtime, and 超时
                    ' otherwise. The value is both stored and used to group counts in getnum.
                    If time_class.timecomp(reftime, time_view.mendtime) Then
                        sjcc = "正常"
                    Else
                        sjcc = "超时"
                    End If
                    Dim Snoe_time As String = item_type(Gname, Xm)
                    Dim myconn As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName + "")

                    Dim sqlStr As String
                    Dim comm As OleDb.OleDbCommand
                    ' An item with no type only gets its 内容 field updated, and only after the user
                    ' confirms.
                    If Snoe_time = "" Then
                        Dim MsgText4 As Integer = MsgBox("选择的项目No Time,继续录入吗?", 4 + 16, "系统提示")
                        If MsgText4 = 6 Then
                            myconn.Open()
                            sqlStr = "UPDATE [订单总表] SET [内容]=? WHERE [组名]=? AND [项目]=?"
                            comm = New OleDb.OleDbCommand(sqlStr, myconn)
                            comm.Parameters.AddWithValue("?", nr)
                            comm.Parameters.AddWithValue("?", Gname)
                            comm.Parameters.AddWithValue("?", Xm)
                            comm.ExecuteNonQuery()
                            myconn.Close()
                        End If
                    Else
                        ' numcc is this booking's ordinal within its slot: the count of existing
                        ' rows with the same date, class, tag and exact start@end window, plus
                        ' one. Two earlier rows give 3. Any tag other than one containing "[场]",
                        ' including "[烧烤类]", is counted under "[个]".
                        Dim numcc As Integer = 0
                        Dim Nowtime As String = reftime & "@" & oendtime
                        If InStr(Snoe_time, "[场]") > 0 Then
                            numcc = getnum(Sljsj, sjcc, "[场]", Nowtime) + 1
                        Else
                            numcc = getnum(Sljsj, sjcc, "[个]", Nowtime) + 1
                        End If
                        myconn.Open()
                        ' OleDb binds "?" placeholders by position, so the AddWithValue calls must
                        ' stay in the same order as the placeholders in the SQL text.
                        sqlStr = "UPDATE [订单总表] SET [按日期]=?,[到访数量]=?,[顾客性质]=?,[类型]=?,[具体时间]=?,[内容]=? WHERE [组名]=? AND [项目]=?"
                        comm = New OleDb.OleDbCommand(sqlStr, myconn)
                        comm.Parameters.AddWithValue("?", Sljsj)
                        comm.Parameters.AddWithValue("?", numcc)
                        comm.Parameters.AddWithValue("?", sjcc)
                        comm.Parameters.AddWithValue("?", Snoe_time)
                        comm.Parameters.AddWithValue("?", Nowtime)
                        comm.Parameters.AddWithValue("?", nr)
                        comm.Parameters.AddWithValue("?", Gname)
                        comm.Parameters.AddWithValue("?", Xm)
                        comm.ExecuteNonQuery()
                        myconn.Close()
                        comm.Dispose()
                        time_view.Grid1.Locked = True
                        ' Mirrors the placed row's date and end time into time_view's input
                        ' controls.
                        time_view.DateTimePicker1.Text = time_view.Grid1.Cell(time_view.Now_ROW, 4).Text
                        time_view.MaskedTextBox2.Text = oendtime
                        setItemSQ = True
                    End If
                Else
                    setItemSQ = False
                End If

            Else
                MsgBox("此格已被占时！！！", 64, "系统提示")
                setItemSQ = False
            End If
        Else
            MsgBox("左边信息格为空！！！", 64, "系统提示")
            setItemSQ = False
        End If

    End Function

    Private Sub Grid1_DoubleClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        ' The Boolean result is not used here. Failures are reported through setItemSQ's own
        ' message boxes.
        Dim freturn As Boolean : freturn = setItemSQ(Grid1.ActiveCell.Row)
    End Sub
    ''' <summary>
    ''' Counts 订单总表 rows for one date, class, tag and start@end window. mydate must parse with CDate
    ''' or the call throws. The return is untyped, so callers receive the count as an Object.
    ''' </summary>
    Private Function getnum(ByVal mydate As String, ByVal MItemJLTime As String, ByVal mitem_type As String, ByVal Noe_time As String)

        Dim myconn As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName + "")
        Dim strSQL As String = _
     "SELECT 按日期,按具体时间,类型,[Item_Type],时间段数量,费用 FROM [订单总表] WHERE [按日期]=? AND 顾客性质=? AND 类型 = ? And [具体时间]=?"
        myconn.Open()
        Dim ds As New DataSet
        Dim da As OleDb.OleDbDataAdapter
        da = New OleDb.OleDbDataAdapter(strSQL, myconn)
        da.SelectCommand.Parameters.AddWithValue("?", CDate(mydate))
        da.SelectCommand.Parameters.AddWithValue("?", MItemJLTime)
        da.SelectCommand.Parameters.AddWithValue("?", mitem_type)
        da.SelectCommand.Parameters.AddWithValue("?", Noe_time)

        da.Fill(ds, "百度")
        Dim rn As Integer = ds.Tables("百度").Rows.Count

        getnum = rn
        myconn.Close()
    End Function
    ''' <summary>
    ''' Maps an item to its type tag by reading Large_Class from item_group for the group and item
    ''' pair. Only the first row is used. 火锅 becomes "[场]", 火锅类 becomes "[烧烤类]", and any other value
    ''' is returned trimmed.
    ''' </summary>
    Private Function item_type(ByVal Item_group As String, ByVal Item_name As String) As String
        Dim myconn2 As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName + "")
        Dim strSQL As String = "SELECT Large_Class FROM item_group WHERE Group_name=? AND Item=?"
        Dim myda As OleDb.OleDbDataAdapter
        Dim myds As DataSet
        myconn2.Open()
        myds = New DataSet
        myda = New OleDb.OleDbDataAdapter(strSQL, myconn2)
        myda.SelectCommand.Parameters.AddWithValue("?", Item_group)
        myda.SelectCommand.Parameters.AddWithValue("?", Item_name)
        myda.Fill(myds, "百度")
        Dim rn As Integer = myds.Tables("百度").Rows.Count
        myconn2.Close()
        If rn > 0 Then
            If Trim(myds.Tables("百度").Rows(0).Item(0)) = "火锅" Then
                item_type = "[场]"
            ElseIf Trim(myds.Tables("百度").Rows(0).Item(0)) = "火锅类" Then
                item_type = "[烧烤类]"
            Else
                item_type = Trim(myds.Tables("百度").Rows(0).Item(0))
            End If

        Else
            ' With no item_group record, a name such as "A@B" is split at its first "@" into Item
            ' "A" and Ename "B". These are looked up in ALL.mdb beside the executable, and a hit
            ' returns FHType with "[场]" appended.
            If InStr(Item_name, "@") > 0 Then
                Dim _aimStr As String = Microsoft.VisualBasic.Left(Item_name, InStr(Item_name, "@") - 1)
                Dim NewT As String = Microsoft.VisualBasic.Right(Item_name, Len(Item_name) - InStr(Item_name, "@"))
                Dim _DBPath As String = Application.StartupPath + "\ALL.mdb"
                Dim myconn2cc As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & _DBPath + "")
                myconn2cc.Open()
                strSQL = "SELECT FHType FROM Item_Classify WHERE Item=? AND Ename=?"
                myda = New OleDb.OleDbDataAdapter(strSQL, myconn2cc)
                myda.SelectCommand.Parameters.AddWithValue("?", _aimStr)
                myda.SelectCommand.Parameters.AddWithValue("?", NewT)
                myds.Clear()
                myds = New DataSet
                myda.Fill(myds, "someone")
                rn = myds.Tables("someone").Rows.Count
                myconn2cc.Close()
                If rn > 0 Then
                    item_type = myds.Tables("someone").Rows(0).Item(0) & "[场]"
                Else
                    ' An empty result means no type was found. setItemSQ treats that as an item
                    ' with no time.
                    item_type = ""
                End If
            Else
                item_type = ""
            End If

        End If
        myda = Nothing
        myds = Nothing
    End Function
    ''' <summary>
    ''' Returns the first lxrname for the ID, or an empty string when there is none. The ID is
    ''' concatenated into the SQL, and its Integer type limits the text to digits.
    ''' </summary>
    Private Function loadreferee(ByVal Id As Integer)
        Dim myconn3 As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName + "")
        Dim strSQL3 As String = "SELECT lxrname FROM lxrname WHERE ID =" & Id
        myconn3.Open()
        Dim ds3 As New DataSet
        Dim da3 As OleDb.OleDbDataAdapter
        da3 = New OleDb.OleDbDataAdapter(strSQL3, myconn3)
        da3.Fill(ds3, "百度")
        myconn3.Close()
        Dim rc3 As Integer = ds3.Tables("百度").Rows.Count
        If rc3 > 0 Then
            Return ds3.Tables("百度").Rows(0).Item(0)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Same lookup as loadreferee, run against the name table. setItemSQ compares its result to
    ''' find place clashes.
    ''' </summary>
    Private Function loadplace(ByVal Id As Integer)
        Dim myconn3 As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName + "")
        Dim strSQL3 As String = "SELECT name FROM name WHERE ID =" & Id
        myconn3.Open()
        Dim ds3 As New DataSet
        Dim da3 As OleDb.OleDbDataAdapter
        da3 = New OleDb.OleDbDataAdapter(strSQL3, myconn3)
        da3.Fill(ds3, "百度")
        myconn3.Close()
        Dim rc3 As Integer = ds3.Tables("百度").Rows.Count
        If rc3 > 0 Then
            Return ds3.Tables("百度").Rows(0).Item(0)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Places a Grid2 item by finding Grid1 rows whose columns 2 and 3 equal Grid2 columns 1 and 2.
    ''' For each group in getallgroup order, at most one matching row is placed.
    ''' </summary>
    Private Sub Grid2_DoubleClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Grid2.DoubleClick
        Dim ncc As String = Grid2.Cell(Grid2.ActiveCell.Row, 1).Text
        Dim Item_name As String = Grid2.Cell(Grid2.ActiveCell.Row, 2).Text
        Dim NowROW As Integer = Grid2.ActiveCell.Row
        Dim freturn As Boolean
        If Grid2.Rows > 1 And Grid2.ActiveCell.Row <> 0 Then
            Panel1.Visible = True
            Dim gpArray() As String = Split(getallgroup, "#")
            Dim cc As Boolean = True
            For o = 0 To UBound(gpArray)
                For i = 1 To Grid1.Rows - 1
                    If Grid1.Cell(i, 1).Text = gpArray(o) And Grid1.Cell(i, 2).Text = ncc And Grid1.Cell(i, 3).Text = Item_name Then
                        ' Setting focus makes that row the active cell, and setItemSQ then takes
                        ' its row number from ActiveCell.
                        Grid1.Cell(i, 1).SetFocus()
                        freturn = setItemSQ(Grid1.ActiveCell.Row)
                        ' The first failed placement abandons the remaining groups. A success
                        ' moves to the next group, so the deleted row no longer matters to the
                        ' scan.
                        If Not freturn Then
                            GoTo check_left
                        Else
                            Exit For
                        End If
                    End If
                Next i

            Next o
' The Grid2 row is deleted only when no Grid1 row with the same pair is left, so an item that is
' only partly placed stays in the list.
check_left:
            cc = True
            For i = 1 To Grid1.Rows - 1
                If Grid1.Cell(i, 2).Text = ncc And Grid1.Cell(i, 3).Text = Item_name Then
                    cc = False
                End If
            Next i
            Panel1.Visible = False
            If cc Then Grid2.Row(NowROW).Delete()
        Else
            MsgBox("请确认！！！", 64, "系统提示")
        End If
    End Sub

    ''' <summary>
    ''' Auto-fills the schedule from the cursor onward until the list empties or a stop condition is
    ''' met.
    ''' </summary>
    Private Sub Button_Auto_Click(sender As System.Object, e As System.EventArgs) Handles Button_Auto.Click
        Dim mltem As String = ""
        ' Walks up from the cursor row to the nearest row with text in column 2. That value picks
        ' the mode and marks the block the loop may fill.
        For i = time_view.Now_ROW To 1 Step -1
            If Not time_view.Grid1.Cell(i, 2).Text = "" Then
                mltem = time_view.Grid1.Cell(i, 2).Text
                Exit For
            End If
        Next i
        stop_run = True
        ' A "[场]" block fills from Grid2 through auto_track; any other block fills from Grid1
        ' through auto_field.
        If InStr(mltem, "[场]") > 0 Then
            Do While Grid2.Rows > 1
                auto_track()
                Try
                    ' The loop stops on a LightGray header column, on reaching a row whose column
                    ' 2 belongs to another block, on a cursor cell that is already filled, or when
                    ' stop_run has been cleared.
                    If time_view.Grid1.Cell(0, time_view.Now_COL).BackColor = Color.LightGray Then
                        Exit Do
                    End If
                    If (Not time_view.Grid1.Cell(time_view.Now_ROW, 2).Text = "" And Not time_view.Grid1.Cell(time_view.Now_ROW, 2).Text = mltem) Then
                        Exit Do
                    End If
                    If Not time_view.Grid1.Cell(time_view.Now_ROW, time_view.Now_COL).Text = "" Then
                        MsgBox("所选项目在表中已有！！！", 64, "系统提示")
                        Exit Do
                    End If
                    If Not stop_run Then
                        Exit Do
                    End If
                Catch ex As Exception
                    ' Any exception, for example the cursor moving past the grid, ends the Grid2
                    ' loop. The Grid1 loop below has no such handler.
                    Exit Do
                End Try
            Loop
        Else
            Do While Grid1.Rows > 1
                auto_field()
                If time_view.Grid1.Cell(0, time_view.Now_COL).BackColor = Color.LightGray Then
                    Exit Sub
                End If
                If (Not time_view.Grid1.Cell(time_view.Now_ROW, 2).Text = "" And Not time_view.Grid1.Cell(time_view.Now_ROW, 2).Text = mltem) Then
                    Exit Sub
                End If
                If Not time_view.Grid1.Cell(time_view.Now_ROW, time_view.Now_COL).Text = "" Then
                    MsgBox("所选项目在表中已有！！！", 64, "系统提示")
                    Exit Sub
                End If
                If Not stop_run Then
                    Exit Sub
                End If
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Scores every Grid1 row for the cursor cell and places the best one. When no row qualifies,
    ''' the cursor moves one cell on instead.
    ''' </summary>
    Private Sub auto_field()
        TabControl1.SelectTab(0)
        Dim RH As Integer
        Dim sc As Integer = 1
        Dim zx As Integer
        Dim jc_value As Integer = 1
        Dim jx_value As Integer = 1
        Dim Sj_value As Integer = 1
        Dim Total As Integer
        ' LightGray and Pink header columns are never filled. Total stays 0, so the cursor simply
        ' advances.
        If time_view.Grid1.Cell(0, time_view.Now_COL).BackColor <> Color.LightGray And time_view.Grid1.Cell(0, time_view.Now_COL).BackColor <> Color.Pink Then
            For i = 1 To Grid1.Rows - 1
                sc = get_xm_num(Grid1.Cell(i, 2).Text)
                jc_value = get_Fsc_num(Grid1.Cell(i, 2).Text, Grid1.Cell(i, 1).Text, lastsc(Grid1.Cell(i, 2).Text, Grid1.Cell(i, 1).Text, Grid1.Cell(i, 3).Text), time_view.Grid1.Cell(time_view.Now_ROW, 4).Text, time_view.Grid1.Cell(0, time_view.Now_COL).Text)
                jx_value = get_jx_num(Grid1.Cell(i, 1).Text, Grid1.Cell(i, 2).Text, time_view.Grid1.Cell(time_view.Now_ROW, 4).Text, time_view.Grid1.Cell(0, time_view.Now_COL).Text, Grid1.Cell(i, 4).Text)
                Sj_value = get_sj_num(Grid1.Cell(i, 4).Text, time_view.Grid1.Cell(time_view.Now_ROW, 4).Text, time_view.Grid1.Cell(0, time_view.Now_COL).Text)
                ' The score is jc·sc·sj/jx, rounded to an Integer. For sc = 9, jc = 1, sj = 8 and
                ' jx = 5 it gives 72/5 = 14.4, which becomes 14. Because zx starts at 0, a row
                ' that scores 0 (for example sj = 0 when the duration does not fit) is never
                ' picked, and ties keep the earlier row.
                RH = jc_value * sc * Sj_value / jx_value
                If zx < RH Then
                    zx = RH
                    Total = i
                End If
            Next i
        Else
            Total = 0
        End If
        If Total > 0 Then
            Dim fa As Boolean = setItemSQ(Total)
            stop_run = fa
        Else
            ' From the last column the cursor wraps to column 5 of the next row, the first slot
            ' column. Now_COL and Now_ROW are then resynced from the active cell.
            If time_view.Now_COL >= time_view.Grid1.Cols - 1 Then
                time_view.Grid1.Cell(time_view.Now_ROW + 1, 5).SetFocus()
                time_view.Now_COL = time_view.Grid1.ActiveCell.Col
                time_view.Now_ROW = time_view.Grid1.ActiveCell.Row
            Else
                time_view.Grid1.Cell(time_view.Now_ROW, time_view.Now_COL + 1).SetFocus()
                time_view.Now_COL = time_view.Grid1.ActiveCell.Col
                time_view.Now_ROW = time_view.Grid1.ActiveCell.Row
            End If
        End If
    End Sub
    ''' <summary>
    ''' Weights the item by how many orderlist entries match the values overlapping this slot. The
    ''' result is 1 when nothing overlaps. Otherwise it is a 3–9 band, because order_num starts at
    ''' 2. For example, 2 + 4 + 5 = 11 falls in the band at or above 10 and returns 5.
    ''' </summary>
    Private Function get_jx_num(ByVal group_name As String, ByVal now_item As String, ByVal Now_date As String, ByVal time_str As String, ByVal Long_m As String) As Integer
        Dim order_num As Integer
        Dim other_item As String = get_jxitem_num(group_name, Now_date, time_str, Long_m)
        If other_item <> "" Then
            Dim arr_str As String() = Split(other_item, "@")
            Dim big_group_name As String = getBigGroup(group_name)
            Dim gender As String = getsex(group_name)
            Dim myconn As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName + "")
            myconn.Open()
            order_num = 2
            For i = LBound(arr_str) To UBound(arr_str)
                ' The string from get_jxitem_num ends with "@", so Split leaves a trailing empty
                ' element, which is skipped here.
                If arr_str(i) <> "" Then
                    Dim strSQL As String = "SELECT ID FROM orderlist WHERE Large_Class=? And Group_Sex=? And Item_name=? And Group_name=?"
                    Dim ds As New DataSet
                    Dim da As OleDb.OleDbDataAdapter
                    da = New OleDb.OleDbDataAdapter(strSQL, myconn)
                    da.SelectCommand.Parameters.AddWithValue("?", big_group_name)
                    da.SelectCommand.Parameters.AddWithValue("?", gender)
                    da.SelectCommand.Parameters.AddWithValue("?", now_item)
                    da.SelectCommand.Parameters.AddWithValue("?", arr_str(i))
                    da.Fill(ds, "百度")
                    Dim rn As Integer = ds.Tables("百度").Rows.Count
                    ds.Clear()
                    order_num = order_num + rn
                End If
            Next i
            myconn.Close()
            If order_num >= 30 Then
                Return 9
            ElseIf order_num >= 25 Then
                Return 8
            ElseIf order_num >= 20 Then
                Return 7
            ElseIf order_num >= 15 Then
                Return 6
            ElseIf order_num >= 10 Then
                Return 5
            ElseIf order_num >= 5 Then
                Return 4
            ElseIf order_num >= 1 Then
                Return 3
            End If
        Else
            Return 1
        End If
    End Function
    ''' <summary>
    ''' Gathers column 0 of the group's Date_Ttime rows for the date whose "start@end" field (column
    ''' 2) has an end point between time_str and Long_m minutes after it. The result is joined with
    ''' "@". For example, at 10:00 with Long_m = 60, a start of 10:30 gives 30, and 30 − 60 ≤ 0, so
    ''' the row is kept.
    ''' </summary>
    Private Function get_jxitem_num(ByVal group_name As String, ByVal Now_date As String, ByVal time_str As String, ByVal Long_m As String) As String
        Dim rn As Integer
        Dim strSQL As String = "SELECT * FROM Date_Ttime WHERE Group_name=? And Date=? order by item_time"
        Dim myconn As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName + "")
        myconn.Open()
        Dim ds As New DataSet
        Dim da As OleDb.OleDbDataAdapter
        da = New OleDb.OleDbDataAdapter(strSQL, myconn)
        da.SelectCommand.Parameters.AddWithValue("?", group_name)
        da.SelectCommand.Parameters.AddWithValue("?", Now_date)
        da.Fill(ds, "数据")
        myconn.Close()
        rn = ds.Tables("数据").Rows.Count
        Dim back_str As String = ""
        If rn > 0 Then
            For i = 0 To rn - 1
                Dim item_sj As String = ds.Tables("数据").Rows(i).Item(2)
                ' Column 2 must contain "@", or strary(1) is out of range and the call throws.
                Dim strary() As String = Split(item_sj, "@")
                Dim ms2 As Double = time_ms(strary(0), time_str)
                Dim ms1 As Double = time_ms(strary(1), time_str)
                If ms2 >= 0 And ms2 - Long_m <= 0 Then
                    back_str = back_str & ds.Tables("数据").Rows(i).Item(0) & "@"
                ElseIf ms1 >= 0 And ms1 - Long_m <= 0 Then
                    back_str = back_str & ds.Tables("数据").Rows(i).Item(0) & "@"
                End If
            Next i
        Else
            back_str = ""
        End If
        get_jxitem_num = back_str
    End Function
    ''' <summary>
    ''' Weights by hours since the last 订单总表 entry for this group, item and type. Hours are rounded
    ''' and doubled, so an entry 3 hours earlier gives 6, and a later or same-hour entry gives 0. No
    ''' entries, or any entry with a null date or 时间段数量, gives 1.
    ''' </summary>
    Private Function get_Fsc_num(ByVal Item_name As String, ByVal Item_group As String, ByVal last_sc As String, ByVal Nowdate As String, ByVal NowTime As String) As Integer
        Dim rn As Integer
        Dim strSQL As String = "SELECT 按日期,时间段数量 FROM [订单总表] WHERE 组名=? AND 项目 =? AND 类型 = ? order by ID"
        Dim myconn As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName + "")
        myconn.Open()
        Dim ds As New DataSet
        Dim da As OleDb.OleDbDataAdapter
        da = New OleDb.OleDbDataAdapter(strSQL, myconn)
        da.SelectCommand.Parameters.AddWithValue("?", Item_group)
        da.SelectCommand.Parameters.AddWithValue("?", Item_name)
        da.SelectCommand.Parameters.AddWithValue("?", last_sc)
        da.Fill(ds, "百度")
        myconn.Close()
        rn = ds.Tables("百度").Rows.Count
        Dim nct As Boolean = False
        If rn > 0 Then

            For i = 0 To rn - 1
                If IsDBNull(ds.Tables("百度").Rows(i).Item(0)) Or IsDBNull(ds.Tables("百度").Rows(i).Item(1)) Then
                    get_Fsc_num = 0
                    nct = True
                    Exit For
                End If
            Next i
            ' When a null was found, the 0 set inside the loop is overwritten by the Else branch
            ' below, so the result is 1.
            If Not nct Then
                Dim a As String = ds.Tables("百度").Rows(rn - 1).Item(0)
                Dim c As String = ds.Tables("百度").Rows(rn - 1).Item(1)
                ' When the stored value is "start@end", the end time is the one measured from.
                If InStr(c, "@") > 0 Then
                    Dim ccl() As String = Split(c, "@")
                    If ccl.Length > 1 Then
                        c = ccl(1)
                    Else
                        c = ccl(0)
                    End If
                End If
                Dim d1 As Date = CDate(a & " " & c)
                Dim d2 As Date = CDate(Nowdate & " " & NowTime)
                Dim d4 As TimeSpan = d2.Subtract(d1)
                Dim day As Integer = CInt(d4.TotalHours)
                If day > 0 Then
                    get_Fsc_num = day * 2
                Else
                    get_Fsc_num = 0
                End If
            Else
                get_Fsc_num = 1
            End If

        Else
            get_Fsc_num = 1
        End If
    End Function
    ''' <summary>
    ''' Scans back from the cursor to column 5, stopping at a LightGray cell. It returns 9 when no
    ''' earlier item is found or when the earlier text equals now_Item_name exactly, and 1
    ''' otherwise. The declared return type is String.
    ''' </summary>
    Private Function get_fxm_num(ByVal now_Item_name As String) As String
        Dim i As Integer
        Dim objitem As String = ""
        For i = time_view.Now_COL To 5 Step -1
            If time_view.Grid1.Cell(time_view.Now_ROW, i).BackColor = Color.LightGray Then
                Exit For
            End If
            If time_view.Grid1.Cell(time_view.Now_ROW, i).Text <> "" Then
                objitem = time_view.Grid1.Cell(time_view.Now_ROW, i).Text
                Exit For
            End If
        Next i

        If objitem = "" Then
            Return 9
        ElseIf now_Item_name = objitem Then
            Return 9
        Else
            Return 1
        End If
    End Function
    ''' <summary>
    ''' Scores every Grid2 row for the cursor cell and places the best one the same way
    ''' Grid2_DoubleClick does. When no row qualifies, the cursor moves one cell on.
    ''' </summary>
    Private Sub auto_track()
        TabControl1.SelectTab(1)
        Dim Sc As Integer = 1
        Dim xm As Integer = 1
        Dim jc As Integer = 1
        Dim sj As Integer = 1
        Dim RH As Single
        Dim zx As Single = 1
        Dim cc As String = 0, bconly As Boolean
        If time_view.Now_COL >= time_view.Grid1.Cols - 1 Then
            cc = 0
        Else
            If time_view.Grid1.Cell(0, time_view.Now_COL).BackColor <> Color.LightGray And time_view.Grid1.Cell(0, time_view.Now_COL).BackColor <> Color.Pink Then
                For i = 1 To Grid2.Rows - 1
                    Sc = get_sc_num(Grid2.Cell(i, 1).Text, Grid2.Cell(i, 2).Text)
                    xm = get_xm_num(Grid2.Cell(i, 1).Text)
                    sj = get_sj_num(Grid2.Cell(i, 4).Text, time_view.Grid1.Cell(time_view.Now_ROW, 4).Text, time_view.Grid1.Cell(0, time_view.Now_COL).Text)
                    jc = get_jc_num(Grid2.Cell(i, 1).Text, Grid2.Cell(i, 4).Text, time_view.Grid1.Cell(time_view.Now_ROW, 4).Text, time_view.Grid1.Cell(0, time_view.Now_COL).Text)
                    ' The score is a product of four weights, so any zero weight excludes the row.
                    ' Since zx starts at 1, a row must score above 1 to be picked. For example, 9
                    ' · 9 · 7 · 2 = 1134.
                    RH = Sc * xm * sj * jc
                    If zx < RH Then
                        zx = RH
                        cc = i
                    End If
                Next i
            Else
                cc = 0
            End If
        End If
        If cc > 0 Then
            Dim ncc As String = Grid2.Cell(cc, 1).Text
            Dim Item_name As String = Grid2.Cell(cc, 2).Text
            Panel1.Visible = True
            Dim gpArray() As String = Split(getallgroup, "#")
            Dim bc As Boolean = True
            For o = 0 To UBound(gpArray)
                For i = 1 To Grid1.Rows - 1
                    If Grid1.Cell(i, 1).Text = gpArray(o) And Grid1.Cell(i, 2).Text = ncc And Grid1.Cell(i, 3).Text = Item_name Then
                        Grid1.Cell(i, 1).SetFocus()
                        bconly = setItemSQ(Grid1.ActiveCell.Row)
                        If Not bconly Then

                            ' A failed placement clears stop_run, which ends Button_Auto's loop
                            ' after this pass.
                            stop_run = False
                            GoTo check_left

                        Else
                            Exit For
                        End If
                    End If
                Next i

            Next o
check_left:
            bc = True
            For i = 1 To Grid1.Rows - 1
                If Grid1.Cell(i, 2).Text = ncc And Grid1.Cell(i, 3).Text = Item_name Then
                    bc = False
                End If
            Next i
            Panel1.Visible = False
            If bc Then Grid2.Row(cc).Delete()
        Else
            If time_view.Now_COL >= time_view.Grid1.Cols - 1 Then
                time_view.Grid1.Cell(time_view.Now_ROW + 1, 5).SetFocus()
                time_view.Now_COL = time_view.Grid1.ActiveCell.Col
                time_view.Now_ROW = time_view.Grid1.ActiveCell.Row
            Else
                time_view.Grid1.Cell(time_view.Now_ROW, time_view.Now_COL + 1).SetFocus()
                time_view.Now_COL = time_view.Grid1.ActiveCell.Col
                time_view.Now_ROW = time_view.Grid1.ActiveCell.Row
            End If
        End If
    End Sub
    ''' <summary>
    ''' Items whose name contains 场 score 3 when the minutes left before the cutoff are at least
    ''' need_time but less than need_time + 30, and 1 otherwise. For need 60, 75 minutes left gives
    ''' 3 and 100 gives 1. Names without 场 always score 2.
    ''' </summary>
    Private Function get_jc_num(ByVal item_name As String, ByVal need_time As Integer, ByVal now_date As String, ByVal now_time As String) As Integer
        Dim big_class As String = item_name
        If InStr(big_class, "场") > 0 Then
            Dim dat1 As Date = now_date
            Dim dat2 As Date = time_view.date2
            Dim mtime As String = time_view.mendtime
            Dim otime As String = time_view.oendtime
            Dim ntime As String = time_view.endtime
            Dim Nowts As TimeSpan = dat2.Subtract(dat1)
            ' The cutoff is chosen the same way as in get_sj_num below.
            Dim daynum As Integer = CInt(Nowts.TotalDays)
            Dim nowtimes As Integer
            If daynum = 0 Then
                If time_ms(ntime, mtime) < 0 Then
                    nowtimes = time_ms(ntime, now_time)
                Else
                    If time_ms(now_time, mtime) < 0 Then
                        nowtimes = time_ms(mtime, now_time)

                    Else
                        nowtimes = time_ms(ntime, now_time)
                    End If

                End If
            Else
                If time_ms(now_time, mtime) < 0 Then
                    nowtimes = time_ms(mtime, now_time)
                Else
                    nowtimes = time_ms(otime, now_time)
                End If
            End If
            If nowtimes >= need_time And nowtimes < need_time + 30 Then
                get_jc_num = 3
            Else
                get_jc_num = 1
            End If

        Else
            get_jc_num = 2
        End If
    End Function
    Private need_lessen As Boolean = False
    ''' <summary>
    ''' Weights how tightly need_time fills the minutes left before the cutoff. With 120 minutes
    ''' left, a need of 90 gives 7 (≤ ¾), 96 gives 8 (≤ ⅘), 100 gives 9, and 130 gives 0, which
    ''' removes the row from both auto scorers.
    ''' </summary>
    Private Function get_sj_num(ByVal need_time As Integer, ByVal now_date As String, ByVal now_time As String) As Integer
        Dim dat1 As Date = now_date
        Dim dat2 As Date = time_view.date2
        Dim mtime As String = time_view.mendtime
        Dim otime As String = time_view.oendtime
        Dim ntime As String = time_view.endtime
        Dim nowtime As Integer
        Dim Nowts As TimeSpan = dat2.Subtract(dat1)
        Dim daynum As Integer = CInt(Nowts.TotalDays)
        ' On the row whose date rounds to time_view.date2, the cutoff is endtime when it comes
        ' before mendtime; otherwise it is mendtime while now_time is earlier than mendtime, and
        ' endtime after that. On other days the cutoff is mendtime before it and oendtime after.
        If daynum = 0 Then
            If time_ms(ntime, mtime) < 0 Then
                nowtime = time_ms(ntime, now_time)
            Else
                If time_ms(now_time, mtime) < 0 Then
                    nowtime = time_ms(mtime, now_time)

                Else
                    nowtime = time_ms(ntime, now_time)
                End If
            End If
        Else
            If time_ms(now_time, mtime) < 0 Then
                nowtime = time_ms(mtime, now_time)
            Else
                nowtime = time_ms(otime, now_time)
            End If
        End If
        If need_time <= (nowtime * 3) / 4 Then
            get_sj_num = 7
            need_lessen = False
        ElseIf need_time <= (nowtime * 4) / 5 Then
            get_sj_num = 8
            need_lessen = False
        ElseIf need_time <= nowtime Then
            get_sj_num = 9
            need_lessen = False
        Else
            get_sj_num = 0
            need_lessen = False
        End If
    End Function

    ''' <summary>
    ''' Returns t1 − t2 in whole minutes, rounded. For example, "10:30" and "09:45" give 45. Both
    ''' strings must parse with CDate or the call throws.
    ''' </summary>
    Private Function time_ms(ByVal t1 As String, ByVal t2 As String) As Integer
        Dim d1 As DateTime
        Dim d2 As DateTime
        d1 = CDate(t1)
        d2 = CDate(t2)
        Dim ts As TimeSpan = d1.Subtract(d2)
        Return CInt(ts.TotalMinutes)
    End Function
    ''' <summary>
    ''' Scores an item against the nearest earlier filled cell in the cursor row. The scan goes back
    ''' to column 5 and stops at a LightGray cell. Item numbers come from get_Item_num. With no
    ''' earlier item, lower numbers score higher: 9 for ≤100, then 8, 7, 6, and 5 above 1500.
    ''' </summary>
    Private Function get_xm_num(ByVal Item_name As String)
        Dim objitem As String = ""
        Dim i As Integer
        For i = time_view.Now_COL To 5 Step -1
            If time_view.Grid1.Cell(time_view.Now_ROW, i).BackColor = Color.LightGray Then
                Exit For
            End If
            If time_view.Grid1.Cell(time_view.Now_ROW, i).Text <> "" Then
                objitem = time_view.Grid1.Cell(time_view.Now_ROW, i).Text

                Exit For
            End If
        Next i
        If objitem = "" Then
            If get_Item_num(Item_name) <= 100 Then
                Return 9
            ElseIf get_Item_num(Item_name) <= 200 Then
                Return 8
            ElseIf get_Item_num(Item_name) <= 800 Then
                Return 7
            ElseIf get_Item_num(Item_name) <= 1500 Then
                Return 6
            Else
                Return 5
            End If
        Else
            ' The second space-separated word of the cell text is the earlier item. This relies on
            ' setItemSQ writing "group item content".
            Dim arrcc() As String = objitem.Split(" ")
            If arrcc.Length > 1 Then
                Dim Objbig As String = arrcc(1)
                ' When the earlier item is below 1500, a larger gap in numbers scores higher. For
                ' example, 250 and 900 differ by 650, which gives 9.
                Dim new_num As Integer = Math.Abs(get_Item_num(Item_name) - get_Item_num(Objbig))
                If get_Item_num(Objbig) < 1500 Then
                    If get_Item_num(Item_name) >= 1500 Then
                        ' A current item of 1500 or more scores 1 when Find_Longgame sees an
                        ' earlier item of 1500 or more in the row.
                        If Find_Longgame(time_view.Now_ROW, time_view.Now_COL) Then
                            Return 1
                        Else
                            If new_num <= 100 Then
                                Return 1
                            ElseIf new_num <= 200 Then
                                Return 2
                            ElseIf new_num <= 300 Then
                                Return 3
                            ElseIf new_num <= 600 Then
                                Return 8
                            Else
                                Return 9
                            End If
                        End If

                    Else
                        If new_num <= 100 Then
                            Return 1
                        ElseIf new_num <= 200 Then
                            Return 2
                        ElseIf new_num <= 300 Then
                            Return 3
                        ElseIf new_num <= 600 Then
                            Return 8
                        Else
                            Return 9
                        End If
                    End If
                Else
                    ' After an earlier item of 1500 or more, the current item scores 1 above 1500,
                    ' 4 from 800 up to 1500, and 8 below 800.
                    If get_Item_num(Item_name) > 1500 Then
                        Return 1
                    ElseIf get_Item_num(Item_name) >= 800 Then
                        Return 4
                    Else
                        Return 8
                    End If
                End If

            Else
                If get_Item_num(Item_name) <= 100 Then
                    Return 9
                ElseIf get_Item_num(Item_name) <= 200 Then
                    Return 8
                ElseIf get_Item_num(Item_name) <= 800 Then
                    Return 7
                ElseIf get_Item_num(Item_name) <= 1500 Then
                    Return 6
                Else
                    Return 5
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Scans back from the cursor to column 5, stopping at a LightGray or Pink cell. Unlike
    ''' get_xm_num, it continues past filled cells with small numbers and returns True at the first
    ''' one whose item number is 1500 or more.
    ''' </summary>
    Private Function Find_Longgame(ByVal Now_row, ByVal Now_Col) As Boolean
        Dim i As Integer
        Dim objitem As String = ""
        Dim bctr As Boolean = False
        For i = time_view.Now_COL To 5 Step -1
            If time_view.Grid1.Cell(time_view.Now_ROW, i).BackColor = Color.LightGray Then
                Exit For
            End If
            If time_view.Grid1.Cell(time_view.Now_ROW, i).BackColor = Color.Pink Then
                Exit For
            End If
            If time_view.Grid1.Cell(time_view.Now_ROW, i).Text <> "" Then
                objitem = time_view.Grid1.Cell(time_view.Now_ROW, i).Text
                Dim arrcc() As String = objitem.Split(" ")
                If arrcc.Length > 1 Then
                    Dim Objbig As String = arrcc(1)
                    If get_Item_num(Objbig) >= 1500 Then
                        bctr = True
                        Exit For
                    End If
                End If
            End If
        Next i
        Return bctr
    End Function
    ''' <summary>
    ''' Pulls the item's number from its name. For names containing 场, only the text after the first
    ''' "@", full-width "（" or "行" is used, tried in that order. For example, "x场（3号）" keeps "3号）",
    ''' which gives 3.
    ''' </summary>
    Private Function get_Item_num(ByVal Item_name) As Integer
        Dim Item_num As Integer
        Dim Item_NO As String
        Try
            If InStr(Item_name, "场") > 0 And InStr(Item_name, "@") > 0 Then
                Item_num = InStr(Item_name, "@")
                Item_NO = Microsoft.VisualBasic.Right(Item_name, Item_name.Length - Item_num)
            Else
                If InStr(Item_name, "场") > 0 And InStr(Item_name, "（") > 0 Then
                    Item_num = InStr(Item_name, "（")
                    Item_NO = Microsoft.VisualBasic.Right(Item_name, Item_name.Length - Item_num)
                Else
                    If InStr(Item_name, "场") > 0 And InStr(Item_name, "行") > 0 Then
                        Item_num = InStr(Item_name, "行")
                        Item_NO = Microsoft.VisualBasic.Right(Item_name, Item_name.Length - Item_num)
                    Else
                        Item_NO = Item_name
                    End If
                End If
            End If
            ' All non-digits are dropped. A name with no digits, or a number too large for Integer
            ' (which lands in the Catch), counts as 100.
            Item_NO = System.Text.RegularExpressions.Regex.Replace(Item_NO, "[^0-9]", "")
            If Item_NO = "" Then
                Item_NO = 100
            End If
            Item_num = CInt(Item_NO)
        Catch ex As Exception
            Return 100
        End Try
        Return Item_num
    End Function
    ''' <summary>
    ''' Weights an item by its type. 培训费用 and 汇总费用 score 9. 物料费 scores 9 when nlast_sc finds no
    ''' related entry, and otherwise the hours-based score. 场地费 measures the time since its last
    ''' 培训费用 entry. Any other type leaves the default 0.
    ''' </summary>
    Private Function get_sc_num(ByVal Item_name, ByVal Item_type) As Integer
        Dim need_time As String = time_view.Grid1.Cell(time_view.Now_ROW, 4).Text
        Dim Now_time = time_view.Grid1.Cell(0, time_view.Now_COL).Text
        If Item_type = "培训费用" Or Item_type = "汇总费用" Then
            get_sc_num = 9
        Else
            If Item_type = "物料费" Then
                Dim Item_TS As String = nlast_sc(Item_name, Item_type)
                If Item_TS = "" Then
                    get_sc_num = 9
                Else
                    get_sc_num = Lastsc_sTime(Item_name, Item_TS, need_time, Now_time)
                End If

            Else
                If Item_type = "场地费" Then
                    get_sc_num = Lastsc_sTime(Item_name, "培训费用", need_time, Now_time)
                End If

            End If

        End If
    End Function
    ''' <summary>
    ''' Works like get_Fsc_num but without the group filter. Here no entries, or a null field, give
    ''' 0 instead of 1, so a zero result excludes the row in auto_track.
    ''' </summary>
    Private Function Lastsc_sTime(ByVal Item_name As String, ByVal last_sc As String, ByVal NowDate As String, ByVal NowTime As String) As Integer
        Dim rn As Integer
        Dim strSQL As String = "SELECT 按日期,时间段数量 FROM [订单总表] WHERE 项目=? AND 类型 = ? order by ID"
        Dim myconn As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName + "")
        myconn.Open()
        Dim ds As New DataSet
        Dim da As OleDb.OleDbDataAdapter
        da = New OleDb.OleDbDataAdapter(strSQL, myconn)
        da.SelectCommand.Parameters.AddWithValue("?", Item_name)
        da.SelectCommand.Parameters.AddWithValue("?", last_sc)
        da.Fill(ds, "百度")
        myconn.Close()
        rn = ds.Tables("百度").Rows.Count
        Dim nct As Boolean = False
        If rn > 0 Then

            For i = 0 To rn - 1
                If IsDBNull(ds.Tables("百度").Rows(i).Item(0)) Or IsDBNull(ds.Tables("百度").Rows(i).Item(1)) Then
                    Lastsc_sTime = 0
                    nct = True
                    Exit For
                End If
            Next i
            If Not nct Then
                Dim a As String = ds.Tables("百度").Rows(rn - 1).Item(0)
                Dim c As String = ds.Tables("百度").Rows(rn - 1).Item(1)

                If InStr(c, "@") > 0 Then
                    Dim mrt() As String = Split(c, "@")
                    If mrt.Length > 1 Then
                        c = mrt(1)
                    Else
                        c = mrt(0)
                    End If
                End If
                Dim d1 As Date = CDate(a & " " & c)
                Dim d2 As Date = CDate(NowDate & " " & NowTime)
                Dim d4 As TimeSpan = d2.Subtract(d1)
                Dim day As Integer = CInt(d4.TotalHours)
                If day > 0 Then
                    Lastsc_sTime = day * 2
                Else
                    Lastsc_sTime = 0
                End If
            Else
                Lastsc_sTime = 0
            End If

        Else
            Lastsc_sTime = 0
        End If
    End Function
    ''' <summary>
    ''' Returns 场地费 when the item has any 物料费 entry, otherwise 培训费用 when it has any 重复项目Repeat
    ''' entry, and otherwise an empty string. get_sc_num treats the returned tag as the type whose
    ''' last entry to measure from.
    ''' </summary>
    Private Function nlast_sc(ByVal Item_name As String, ByVal Item_type As String) As String
        Dim myconn As New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & OpenFileName + "")
        Dim strSQL As String = "SELECT 按日期,时间段数量 FROM [订单总表] WHERE 项目=? AND 类型 = '物料费' order by ID"
        myconn.Open()
        Dim ds As New DataSet
        Dim da As OleDb.OleDbDataAdapter
        da = New OleDb.OleDbDataAdapter(strSQL, myconn)
        da.SelectCommand.Parameters.AddWithValue("?", Item_name)
        da.Fill(ds, "百度")
        myconn.Close()
        Dim rn As Integer = ds.Tables("百度").Rows.Count
        If rn > 0 Then
            Return "场地费"
        Else
            strSQL = "SELECT 按日期,时间段数量 FROM [订单总表] WHERE 项目=? AND 类型 ='重复项目Repeat'  order by ID"
            myconn.Open()
            ds = New DataSet
            da = New OleDb.OleDbDataAdapter(strSQL, myconn)
            da.SelectCommand.Parameters.AddWithValue("?", Item_name)
            ds.Clear()
            da.Fill(ds, "百度")
            myconn.Close()
            rn = ds.Tables("百度").Rows.Count
            If rn > 0 Then
                Return "培训费用"
            Else
                Return ""
            End If

        End If
    End Function

    Private Sub Grid2_Load(sender As System.Object, e As System.EventArgs) Handles Grid2.Load

    End Sub
End Class
End Namespace

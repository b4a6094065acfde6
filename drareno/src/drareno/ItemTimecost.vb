' Edits per-item time settings in an OLE DB database through a FlexCell grid, in two passes driven
' by the OK button. Load fills the grid from grouped T_Timecost rows with default counts in column
' 6. The first OK writes column 6 into T_Item.i_Timecost, rebuilds the grid from every T_Timecost
' row, computes a time for each row and writes it back. The second OK writes edited column 6
' values into T_Item.I_num and closes, and Label1's caption records which pass is next. load_ok
' keeps CellChange quiet while code fills cells, and cellchanged records whether column 6 was
' edited after the rebuild.
Imports System.Data.OleDb
Imports FlexCell.Grid

Namespace drareno
Public Class ItemTimecost
    ''' <summary>
    ''' Every connection string is this prefix joined to a database file path, either OpenFileName
    ''' or the template file.
    ''' </summary>
    Private Const provider As String = ConnStr1
    ''' <summary>
    ''' While False, Grid1_CellChange ignores events, so cells written by code are not validated or
    ''' saved as user edits.
    ''' </summary>
    Dim load_ok As Boolean
    ''' <summary>
    ''' Set only by a column 6 edit and cleared after the rebuild, so the final OK writes I_num only
    ''' when the user changed a count.
    ''' </summary>
    Dim cellchanged As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Cleared for the whole handler because both passes rewrite grid cells, and it is restored
        ' on the last line.
        load_ok = 0
        Dim G_name, I_name, I_type_str As String
        Dim i As Integer
        ' The caption is set to this text only at the end of the rebuild pass, so a match means
        ' the rebuild has already run and this click confirms.
        If Label1.Text = "选择物品编号或名称（双击选择该单元）计算其所需的时间：" Then
            If cellchanged Then
                Dim I_type As Integer
                Dim sql As String
                Dim cnn As OleDbConnection
                Dim cmd As OleDbCommand
                cnn = New OleDbConnection(provider & OpenFileName)
                Try
                cnn.Open()
                For i = 1 To Grid1.Rows - 1

                    G_name = Grid1.Cell(i, 1).Text
                    I_name = Grid1.Cell(i, 2).Text
                    ' The Integer assignment converts the cell text. CellChange keeps edited
                    ' column 6 cells numeric, and a blank cell is skipped as it has no value.
                    If Grid1.Cell(i, 6).Text = "" Then Continue For
                    I_type = Grid1.Cell(i, 6).Text
                    I_type_str = Grid1.Cell(i, 3).Text
                    sql = "Update T_Item set I_num=?,modified=True where I_type=? and G_name=? and I_name=?"
                    cmd = New OleDbCommand(sql, cnn)
                    cmd.Parameters.AddWithValue("@I_num", I_type)
                    cmd.Parameters.AddWithValue("@I_type", I_type_str)
                    cmd.Parameters.AddWithValue("@G_name", G_name)
                    cmd.Parameters.AddWithValue("@I_name", I_name)
                    cmd.ExecuteNonQuery()
                Next
                cmd = Nothing
                Finally
                    cnn.Close()
                End Try
            End If
            ' The dialog closes with OK whether or not any count was written.
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Else
            Dim cnn As OleDbConnection
            Dim cmd As OleDbCommand
            Dim sql As String
            Dim I_type As String
            cnn = New OleDbConnection(provider & OpenFileName)
            ' This Open sits outside the Try, so a failure to open leaves nothing to close.
            cnn.Open()
            Try
            ' Row 0 is the header row, so data rows run from 1 to Rows - 1.
            For i = 1 To Grid1.Rows - 1
                G_name = Grid1.Cell(i, 1).Text
                I_name = Grid1.Cell(i, 2).Text
                ' In this pass column 6 holds the load-time default count, and it is stored as the
                ' item's i_Timecost before the template pass below overwrites matching rows.
                I_type = Grid1.Cell(i, 6).Text
                I_type_str = Grid1.Cell(i, 3).Text
                sql = "Update T_Item set i_Timecost=?,modified=True where I_type=? and G_name=? and I_name=?"
                cmd = New OleDbCommand(sql, cnn)
                cmd.Parameters.AddWithValue("@i_Timecost", I_type)
                cmd.Parameters.AddWithValue("@I_type", I_type_str)
                cmd.Parameters.AddWithValue("@G_name", G_name)
                cmd.Parameters.AddWithValue("@I_name", I_name)
                cmd.ExecuteNonQuery()
            Next
            cmd = Nothing
            Finally
            cnn.Close()
            End Try
            Label1.Text = "选择物品编号或名称（双击选择该单元）计算其所需的时间："
            Label2.Text = "双击物品所在新单元格可指定该物品的作业时间："
            ' Setting Rows to 1 drops every data row and keeps only the header, so the loop below
            ' starts from an empty grid.
            Grid1.Rows = 1
            Grid1.Cols = 7
            Grid1.Cell(0, 1).Text = "组名"
            Grid1.Cell(0, 2).Text = "物品名"
            Grid1.Cell(0, 3).Text = "I_type"
            Grid1.Cell(0, 4).Text = "I_name"
            Grid1.Cell(0, 5).Text = "I_type"
            Grid1.Cell(0, 6).Text = "新的I_name"
            Grid1.Column(0).Width = 10
            Grid1.Column(1).Width = 60
            Grid1.Column(2).Width = 80
            Grid1.Column(3).Width = 100
            Grid1.Column(4).Width = 90
            Grid1.Column(5).Width = 90
            Grid1.Column(6).Width = 120
            ' The template file is looked up under the application's startup folder.
            Dim TemplateDbFilenam As String = Application.StartupPath & "\DB_templet\Timecost_templet.mdb"
            Dim cnn1 As OleDbConnection
            Dim ds As DataSet
            Dim da As OleDbDataAdapter
            Dim rownum As Integer
            cnn1 = New OleDbConnection(provider & TemplateDbFilenam)
            Try
            ' cnn was closed in the Finally above and is reopened here, so the T_Timecost rows are
            ' read from OpenFileName, while cnn1 to the template file is opened only for the "or"
            ' lookups.
            cnn.Open()
            ds = New DataSet
            sql = "select * from T_Timecost"
            da = New OleDbDataAdapter(sql, cnn)
            da.Fill(ds, "T_Timecost")
            rownum = ds.Tables("T_Timecost").Rows.Count
            Dim i_ud As Integer
            Dim b1, b2 As String
            Dim usenum, allnum, itemnum As Integer
            Dim i_timecost As String
            For i_ud = 0 To rownum - 1
                Dim mark As String
                ' The mark chooses the formula: "or" looks up another row, "min" or "t" scales by
                ' minutes, and any other value multiplies.
                mark = ds.Tables("T_Timecost").Rows(i_ud).Item(5)   '模板数据库中的+"or"判断
                G_name = ds.Tables("T_Timecost").Rows(i_ud).Item(0)  '模板组名（模板内不能出现相同组名）
                I_name = ds.Tables("T_Timecost").Rows(i_ud).Item(1)  '物品名
                I_type_str = ds.Tables("T_Timecost").Rows(i_ud).Item(2)  '物品种类
                If mark = "or" Then
                    '此时读取第一个括号内的字符串，并将其合成一个'或‘的字符串
                    b1 = Microsoft.VisualBasic.Left(I_name, InStr(I_name, "or") - 1)
                    ' For I_name "AorB", InStr gives 2 and Len gives 4, so b1 = Left(1) = "A" and
                    ' b2 = Right(4 - 2 - 1) = "B".
                    b2 = Microsoft.VisualBasic.Right(I_name, Len(I_name) - InStr(I_name, "or") - 1)
                    Dim ds2 As DataSet
                    Dim countnum As Integer
                    '第一步查询是否存在该组物品
                    ds2 = New DataSet
                    ds2.Clear()
                    cnn1.Open()
                    ' The first part is matched as a group name and the second as an item name, so
                    ' the referenced row must exist with exactly that pair.
                    da = New OleDbDataAdapter("select * from T_Timecost where G_name = ? and I_name=?", cnn1)
                    da.SelectCommand.Parameters.AddWithValue("@G_name", b1)
                    da.SelectCommand.Parameters.AddWithValue("@I_name", b2)
                    da.Fill(ds2, "T_Timecost")
                    countnum = ds2.Tables("T_Timecost").Rows.Count()
                    Dim result_type As String
                    If countnum > 0 Then
                        '确定使用哪一行作为比较
                        If IsDBNull(ds2.Tables("T_Timecost").Rows(0).Item(2)) Then
                            MsgBox("cannot　解析分钟数！", MsgBoxStyle.Critical, "sports")
                            ' After the message the calculation falls back to 8 as the divisor.
                            usenum = 8
                        Else
                            usenum = ds2.Tables("T_Timecost").Rows(0).Item(2)
                        End If
                        Try
                            allnum = Int(ds2.Tables("T_Timecost").Rows(0).Item(0))
                            result_type = ds2.Tables("T_Timecost").Rows(0).Item(1)
                            itemnum = Int(ds.Tables("T_Timecost").Rows(i_ud).Item(4))
                            ' A numeric value in column 7 overrides the formula and is used as the
                            ' time unchanged.
                            If Not IsNumeric(ds.Tables("T_Timecost").Rows(i_ud).Item(7)) Then
                                If result_type = "min" Then
                                    '此处附加必须是整数的条件
                                    i_timecost = Int(allnum / usenum * Int(ds.Tables("T_Timecost").Rows(i_ud).Item(3)))
                                Else
                                    '此处附加必须是整数的条件，ok
                                    i_timecost = itemnum * allnum
                                End If
                            Else
                                i_timecost = ds.Tables("T_Timecost").Rows(i_ud).Item(7)
                            End If
                        Catch ex As Exception
                            MsgBox(G_name & I_name & "无法解析成时间(min)!", MsgBoxStyle.Exclamation, "sports")
                            i_timecost = ""
                        End Try
                        ' The added row holds template columns 0 to 3, the item count and the
                        ' computed time, which becomes grid column 6.
                        Grid1.AddItem(ds.Tables("T_Timecost").Rows(i_ud).Item(0) & vbTab & ds.Tables("T_Timecost").Rows(i_ud).Item(1) & vbTab & ds.Tables("T_Timecost").Rows(i_ud).Item(2) & vbTab & ds.Tables("T_Timecost").Rows(i_ud).Item(3) & vbTab & itemnum & vbTab & i_timecost, True)
                    Else
                        ' No grid row is added in this case, but the update below still runs and
                        ' writes an empty time.
                        MsgBox(G_name & I_name & "在数据库(timecost)中无法找到!", MsgBoxStyle.Exclamation, "sports")
                        i_timecost = ""
                    End If
                    ' cnn1 is opened and closed once for each "or" row, so it is never left open
                    ' across iterations.
                    cnn1.Close()
                Else
                    ' Column 8 is read inside the Try, so a null or text value there is
                    ' caught by the message below.
                    Try
                        usenum = ds.Tables("T_Timecost").Rows(i_ud).Item(8)
                        itemnum = Int(ds.Tables("T_Timecost").Rows(i_ud).Item(4))
                        allnum = Int(ds.Tables("T_Timecost").Rows(i_ud).Item(6))
                        If Not IsNumeric(ds.Tables("T_Timecost").Rows(i_ud).Item(7)) Then
                            If mark = "min" Or mark = "t" Then
                                '此处附加必须是整数的条件
                                i_timecost = Int(allnum / usenum * Int(ds.Tables("T_Timecost").Rows(i_ud).Item(3)))
                            Else
                                '此处附加必须是整数的条件，ok
                                i_timecost = itemnum * allnum
                            End If
                        Else
                            i_timecost = ds.Tables("T_Timecost").Rows(i_ud).Item(7)
                        End If
                    Catch ex As Exception
                        MsgBox(G_name & I_name & "无法解析为时间!", MsgBoxStyle.Exclamation, "sports")
                        i_timecost = ""
                    End Try
                    Grid1.AddItem(ds.Tables("T_Timecost").Rows(i_ud).Item(0) & vbTab & ds.Tables("T_Timecost").Rows(i_ud).Item(1) & vbTab & ds.Tables("T_Timecost").Rows(i_ud).Item(2) & vbTab & ds.Tables("T_Timecost").Rows(i_ud).Item(3) & vbTab & itemnum & vbTab & i_timecost, True)
                End If
                ' Each template row updates T_Item by type, group and name, even when the time is
                ' empty after a failed parse or lookup.
                sql = "Update T_Item set i_Timecost=?,modified=True where I_type=? and G_name=? and I_name=?"
                cmd = New OleDbCommand(sql, cnn)
                cmd.Parameters.AddWithValue("@i_Timecost", i_timecost)
                cmd.Parameters.AddWithValue("@I_type", I_type_str)
                cmd.Parameters.AddWithValue("@G_name", G_name)
                cmd.Parameters.AddWithValue("@I_name", I_name)
                cmd.ExecuteNonQuery()
            Next
            da.Dispose()
            ds.Dispose()
            cmd = Nothing
            Finally
                ' Both connections are closed here, so an exception from any query still releases
                ' them.
                cnn.Close()
                cnn1.Close()
            End Try
            Label1.Text = "选择物品编号或名称（双击选择该单元）计算其所需的时间："
            ' OK_Button's caption and this label tell the user that the next click confirms, and
            ' Label1 is set to the same caption the If above tests.
            Label2.Text = "点击'确定'使修改生效，默认的工作小时数为8h（点击'取消'放弃修改)："
            OK_Button.Text = "确定"
            ' Edits made while loading or rebuilding do not count, so only later column 6 edits
            ' trigger the I_num write.
            cellchanged = 0
        End If
        load_ok = 1
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub ItemTimecost_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '读取当前数据库中的I_type的所有数量（去重），以组名，物品名，物品种类，默认值，作为填入内容
        load_ok = 0
        Dim I_type As Integer = 0
        Dim j, i, itemnum2 As Integer
        Dim G_name, I_name As String
        ' The OK button carries the confirm caption, which the template pass sets again.
        OK_Button.Text = "确定"
        Label1.Text = "所有未设置的物品还有只能选择一个I_type的物品："
        Label2.Text = "所有未设置的物品还有只能选择一个I_type的物品："
        Dim i1 As Integer
        Dim cnn As OleDbConnection
        cnn = New OleDbConnection(provider & OpenFileName)
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        Dim sq_str As String
        ' One row for each distinct group, item and name triple, carrying the largest I_num, so
        ' duplicate T_Timecost rows become one grid line.
        sq_str = "select G_name,i_Item,I_name,max(I_num) from T_Timecost  group by G_name,i_Item,I_name"
        cnn.Open()
        Try
        ds = New DataSet
        da = New OleDbDataAdapter(sq_str, cnn)
        da.Fill(ds, "T_Timecost")
        i1 = ds.Tables("T_Timecost").Rows.Count
        Dim cellnum As Integer
        Grid1.Rows = 1
        Grid1.Cols = 7
        Grid1.Cell(0, 1).Text = "组名"
        Grid1.Cell(0, 2).Text = "物品名"
        Grid1.Cell(0, 3).Text = "I_type"
        Grid1.Cell(0, 4).Text = "I_left(材料数量)"
        Grid1.Cell(0, 5).Text = "I_cnt(单位小时可偿试数量)"
        Grid1.Cell(0, 6).Text = "默认的I_ame_num, tpd及eye可能不准，注意更改！"
        Grid1.Column(0).Width = 10
        Grid1.Column(1).Width = 60
        Grid1.Column(2).Width = 80
        Grid1.Column(3).Width = 100
        Grid1.Column(4).Width = 90
        Grid1.Column(5).Width = 90
        Grid1.Column(6).Width = 120
        ' Columns 1 to 4 are locked, which leaves columns 5 and 6 as the only cells the user can
        ' edit.
        Grid1.AllowUserSort = True
        Grid1.Column(1).Locked = True
        Grid1.Column(2).Locked = True
        Grid1.Column(3).Locked = True
        Grid1.Column(4).Locked = True
        For j = 0 To i1 - 1
            ' The two empty fields leave columns 4 and 5 blank for the loop below, and the grouped
            ' maximum I_num lands in column 6.
            Grid1.AddItem(ds.Tables("T_Timecost").Rows(j).Item(0) & vbTab & ds.Tables("T_Timecost").Rows(j).Item(1) & vbTab & ds.Tables("T_Timecost").Rows(j).Item(2) & vbTab & vbTab & vbTab & ds.Tables("T_Timecost").Rows(j).Item(3), True)
        Next
        For i = 1 To Grid1.Rows - 1
            cellnum = 1
            G_name = Grid1.Cell(i, 1).Text
            I_name = Grid1.Cell(i, 2).Text
            ' A new DataSet is made for each grid row, so the first row of the result always
            ' belongs to the current group and item.
            I_type = 0
            ds.Clear()
            ds = New DataSet
            sq_str = "select * from T_Timecost where G_name = ? and I_name=?"
            da = New OleDbDataAdapter(sq_str, cnn)
            da.SelectCommand.Parameters.AddWithValue("@G_name", G_name)
            da.SelectCommand.Parameters.AddWithValue("@I_name", I_name)
            da.Fill(ds, "T_Timecost")
            itemnum2 = ds.Tables("T_Timecost").Rows.Count
            If itemnum2 > 0 Then
                ' Only the first matching row supplies columns 4 and 5, so any later duplicates
                ' are ignored.
                Grid1.Cell(i, 4).Text = ds.Tables("T_Timecost").Rows(0).Item(0)
                Grid1.Cell(i, 5).Text = ds.Tables("T_Timecost").Rows(0).Item(1)
                '计算默认值I_cnt 4
                If Grid1.Cell(i, 3).Text = "min" Then
                    If Grid1.Cell(i, 5).Text > 4 Then
                        ' Half of column 5 is rounded by CInt, so 10 gives 5 and 9 gives 4, since
                        ' 4.5 rounds to the even number.
                        Grid1.Cell(i, 6).Text = CInt(Grid1.Cell(i, 5).Text / 2)
                    Else
                        Grid1.Cell(i, 6).Text = 1
                    End If
                ElseIf Grid1.Cell(i, 3).Text = "h" Then
                    If Grid1.Cell(i, 5).Text > 4 Then
                        Grid1.Cell(i, 6).Text = 2
                    Else
                        Grid1.Cell(i, 6).Text = 1
                    End If
                Else
                    Grid1.Cell(i, 6).Text = 1
                End If
            Else
                ' Without a T_Timecost row, the count comes from T_Item, and the fixed column 4
                ' and 5 texts mark the row as individual minutes.
                cellnum = getnjsnum(Grid1.Cell(i, 3).Text, G_name, I_name)
                Grid1.Cell(i, 4).Text = "*individual"
                Grid1.Cell(i, 5).Text = "min"
                Grid1.Cell(i, 6).Text = cellnum
            End If
        Next
        Finally
            cnn.Close()
        End Try
        load_ok = 1
    End Sub

    ''' <summary>
    ''' Returns the integer before "or" in T_Item.I_num for the given type, group and name, so
    ''' "3or4" gives 3. A missing row, a null value or a value without "or" all give 1.
    ''' </summary>
    Private Function getnjsnum(ByVal saici As String, ByVal group_name As String, ByVal Item_name As String) As Integer
        Dim cnn2 As OleDbConnection
        Dim da2 As OleDbDataAdapter
        Dim sql_str As String
        Dim ds2 As DataSet
        cnn2 = New OleDbConnection(provider & OpenFileName)
        cnn2.Open()
        sql_str = "select I_num from T_Item where I_type=? and G_name=? and I_name=?"
        da2 = New OleDbDataAdapter(sql_str, cnn2)
        da2.SelectCommand.Parameters.AddWithValue("@I_type", saici)
        da2.SelectCommand.Parameters.AddWithValue("@G_name", group_name)
        da2.SelectCommand.Parameters.AddWithValue("@I_name", Item_name)
        ds2 = New DataSet
        da2.Fill(ds2, "T_Item")
        If ds2.Tables("T_Item").Rows.Count > 0 Then
            If IsDBNull(ds2.Tables("T_Item").Rows(0).Item(0)) Then
                getnjsnum = 1
            Else
                Dim str3 As String
                str3 = ds2.Tables("T_Item").Rows(0).Item(0)
                If InStr(str3, "or") > 0 Then
                    getnjsnum = Microsoft.VisualBasic.Left(str3, InStr(str3, "or") - 1)
                Else
                    getnjsnum = 1
                End If
            End If
        Else
            getnjsnum = 1
        End If
        cnn2.Close()
        da2 = Nothing
        ds2 = Nothing
    End Function

    ''' <summary>
    ''' Reads T_Timecost.I_num for the given type, group and name, and returns 1 when no row matches
    ''' or the value is null.
    ''' </summary>
    Private Function getjsnum(ByVal saici As String, ByVal group_name As String, ByVal Item_name As String) As Integer
        Dim cnn2 As OleDbConnection
        Dim da2 As OleDbDataAdapter
        Dim sql_str As String
        Dim ds2 As DataSet
        cnn2 = New OleDbConnection(provider & OpenFileName)
        cnn2.Open()
        sql_str = "select I_num from T_Timecost where I_type=? and G_name=? and I_name=?"
        da2 = New OleDbDataAdapter(sql_str, cnn2)
        da2.SelectCommand.Parameters.AddWithValue("@I_type", saici)
        da2.SelectCommand.Parameters.AddWithValue("@G_name", group_name)
        da2.SelectCommand.Parameters.AddWithValue("@I_name", Item_name)
        ds2 = New DataSet
        da2.Fill(ds2, "T_Timecost")
        If ds2.Tables("T_Timecost").Rows.Count > 0 Then
            If IsDBNull(ds2.Tables("T_Timecost").Rows(0).Item(0)) Then
                getjsnum = 1
            Else
                getjsnum = ds2.Tables("T_Timecost").Rows(0).Item(0)
            End If
        Else
            getjsnum = 1
        End If
        cnn2.Close()
        da2 = Nothing
        ds2 = Nothing
    End Function

    Private Sub Grid1_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles Grid1.CellChange
        If load_ok Then
            Dim row1, col1 As Integer
            row1 = e.Row
            col1 = e.Col
            ' Only columns 5 and 6 of data rows are editable, and editing any other cell gives the
            ' message at the end.
            If col1 = 6 And row1 > 0 Then
                cellchanged = 1
                If IsNumeric(Grid1.Cell(row1, col1).Text) Then
                    ' A numeric entry is rewritten as an integer, and non-numeric text is replaced
                    ' by 1, so the confirming OK can always convert column 6.
                    Grid1.Cell(row1, col1).Text = CInt(Grid1.Cell(row1, col1).Text)
                Else
                    MsgBox("please select an number", MsgBoxStyle.Critical, "sports")
                    Grid1.Cell(row1, col1).Text = 1
                End If
            ElseIf col1 = 5 And row1 > 0 Then
                If IsNumeric(Grid1.Cell(row1, col1).Text) Then
                    ' Rewriting the cell raises CellChange again, so load_ok is cleared around the
                    ' write to stop the handler from running on itself.
                    load_ok = 0
                    Grid1.Cell(row1, col1).Text = CInt(Grid1.Cell(row1, col1).Text)
                    load_ok = 1
                    Dim isnewtimecost, ismintimecost As Integer
                    Dim instruments, itemname, itemtype, timecost As String
                    isnewtimecost = CInt(Grid1.Cell(row1, col1).Text)
                    instruments = Grid1.Cell(row1, 1).Text
                    itemname = Grid1.Cell(row1, 2).Text
                    itemtype = Grid1.Cell(row1, 3).Text
                    timecost = Grid1.Cell(row1, 4).Text   'timecost 也就是总计时间
                    ' The column 5 header still holds the load-time caption before the rebuild, so
                    ' this branch runs for every row then, and only for "min" or "t" rows after
                    ' the rebuild.
                    If itemtype = "min" Or itemtype = "t" Or Grid1.Cell(0, 5).Text = "I_cnt(单位小时可偿试数量)" Then
                        ' This rounds the division up: timecost 10 with a new value of 3 gives 10
                        ' Mod 3 = 1, so 3 + 1 = 4.
                        If (timecost Mod isnewtimecost) > 0 Then
                            ismintimecost = (timecost \ isnewtimecost) + 1
                        Else
                            ismintimecost = (timecost \ isnewtimecost)
                        End If
                        Dim sl_itemnum_before, sl_itemnum_after As Integer
                        ' The rounded-up count is saved into T_Item.I_num right away, and the
                        ' previous value is kept so Cancel can restore it.
                        sl_itemnum_before = set_itemTemNum(instruments, itemname, ismintimecost)
                        Dim PEdititem_Dialog1 As New PEdititem_Dialog()
                        PEdititem_Dialog1.Label3.Text = "设置人员数量"
                        PEdititem_Dialog1.RadioButtonNotDel.Enabled = 0
                        PEdititem_Dialog1.ComboBoxGroup.Text = instruments
                        PEdititem_Dialog1.ComboBoxItem.Text = itemname
                        PEdititem_Dialog1.ControlBox = False
                        PEdititem_Dialog1.ComboBoxGroup.Enabled = 0
                        PEdititem_Dialog1.ComboBoxItem.Enabled = 0
                        PEdititem_Dialog1.ShowDialog()
                        ' On Cancel the old count is written back and column 5 is recomputed from
                        ' it with the same rounding up, so the grid matches the restored count.
                        If PEdititem_Dialog1.DialogResult = Windows.Forms.DialogResult.Cancel Then
                            '数量回复，并计算，并重新赋值
                            sl_itemnum_after = set_itemTemNum(instruments, itemname, sl_itemnum_before)
                            If (timecost Mod sl_itemnum_before) > 0 Then
                                isnewtimecost = (timecost \ sl_itemnum_before) + 1
                            Else
                                isnewtimecost = (timecost \ sl_itemnum_before)
                            End If
                            load_ok = 0
                            Grid1.Cell(row1, col1).Text = isnewtimecost
                            load_ok = 1
                        End If
                    Else
                        ' Rows outside the minute types store the edited value directly as
                        ' T_Timecost.I_cnt.
                        set_Iteminf_TABLE(instruments, itemname, itemtype, isnewtimecost)
                    End If
                Else
                    MsgBox("please select an number", MsgBoxStyle.Critical, "sports")
                End If
            Else
                MsgBox("PLEASE SELECT A SINGLE CELL IN CENTER", MsgBoxStyle.Critical, "sports")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes I_num into T_Timecost.I_cnt for the row matching name, group and type, through a
    ''' connection opened and closed inside this call.
    ''' </summary>
    Private Sub set_Iteminf_TABLE(ByVal G_name As String, ByVal I_name As String, ByVal I_type As String, ByVal I_num As String)
        Dim cnn As OleDbConnection
        Dim sqlstr As String
        Dim cmd As OleDbCommand
        cnn = New OleDbConnection(provider & OpenFileName)
        cnn.Open()
        sqlstr = "Update T_Timecost set I_cnt=? where I_name=? and G_name=? and I_type=?"
        cmd = New OleDbCommand(sqlstr, cnn)
        cmd.Parameters.AddWithValue("@I_cnt", I_num)
        cmd.Parameters.AddWithValue("@I_name", I_name)
        cmd.Parameters.AddWithValue("@G_name", G_name)
        cmd.Parameters.AddWithValue("@I_type", I_type)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
        cnn.Close()
    End Sub

    ''' <summary>
    ''' Returns the old T_Item.I_num for the group and item, or 8 when there is no row or the value
    ''' is not numeric, and then overwrites I_num with the given value. The read comes before the
    ''' update, so the caller receives the value from before the write.
    ''' </summary>
    Private Function set_itemTemNum(ByVal G_name As String, ByVal I_name As String, ByVal I_num As String) As Integer
        Dim cmd As OleDbCommand
        Dim sqlstr As String
        Dim cnn As OleDbConnection
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        cnn = New OleDbConnection(provider & OpenFileName)
        cnn.Open()
        sqlstr = "select I_num from T_Item where I_name=? and G_name=?"
        da = New OleDbDataAdapter(sqlstr, cnn)
        da.SelectCommand.Parameters.AddWithValue("@I_name", I_name)
        da.SelectCommand.Parameters.AddWithValue("@G_name", G_name)
        ds = New DataSet
        da.Fill(ds, "T_Item")
        Dim itemrow_num As Integer
        itemrow_num = ds.Tables("T_Item").Rows.Count()
        If itemrow_num > 0 Then
            If IsNumeric(ds.Tables("T_Item").Rows(0).Item("I_num")) Then
                set_itemTemNum = ds.Tables("T_Item").Rows(0).Item("I_num")
            Else
                set_itemTemNum = 8
            End If
        Else
            set_itemTemNum = 8
        End If
        ' This update matches every T_Item row with this group and name, whatever its type.
        sqlstr = "Update T_Item set I_num=? where I_name=? and G_name=?"
        cmd = New OleDbCommand(sqlstr, cnn)
        cmd.Parameters.AddWithValue("@I_num", I_num)
        cmd.Parameters.AddWithValue("@I_name", I_name)
        cmd.Parameters.AddWithValue("@G_name", G_name)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
        cnn.Close()
    End Function
End Class
End Namespace

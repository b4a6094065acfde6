' Checks entry data held in an OLE DB database, whose file is named by OpenFileName, and adds name
' lookups and dialog launchers to the main form. get_Iname and get_Gname turn an id into a name
' from the measure or Schedule table. checkitem takes one comma list of unit names and returns a
' message string, where empty means the list passed. It reports repeated units and units with no
' matching athletes in the group that getsexgroup derives from its arguments. JCTJ rebuilds Grid1
' as a report that counts, for each group and team project, the athletes linked through team and
' non-team projects. Each method builds its own connection from the same constant prefix.
Namespace drareno
Partial Public Class SpcmsMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Each connection string here is this prefix followed by OpenFileName, so every query reads
    ''' whatever database file OpenFileName currently names.
    ''' </summary>
    Private Const 设置数据库连接 As String = ConnStr1

    ''' <summary>
    ''' Returns the Iname of the first measure row whose Iid equals id. An empty id, no matching row
    ''' or a DBNull name all give "". No return type is declared, so callers receive an Object.
    ''' </summary>
    Public Function get_Iname(ByVal id As String)
        If id <> "" Then
            Dim Connection As New System.Data.OleDb.OleDbConnection(设置数据库连接 & OpenFileName)
            Dim oDataSet As New DataSet
            Dim sqlstr As String
            Connection.Open()
            ' The id is passed as an OLE DB positional parameter, so quotes in it cannot change
            ' the SQL.
            Dim oDataAdapter As New System.Data.OleDb.OleDbDataAdapter("select Iname from measure where Iid=?", Connection)
            oDataAdapter.SelectCommand.Parameters.AddWithValue("?", id)
            oDataAdapter.Fill(oDataSet, "tmp")
            sqlstr = ""
            If oDataSet.Tables("tmp").Rows.Count > 0 Then
                If IsDBNull(oDataSet.Tables("tmp").Rows(0).Item("Iname")) Then
                    Return ""
                Else
                    Return oDataSet.Tables("tmp").Rows(0).Item("Iname")
                End If

            Else
                Return ""
            End If
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Same pattern as get_Iname, but reads Gname from Schedule by Gid. It returns "" for an empty
    ''' id, a missing row or a DBNull name.
    ''' </summary>
    Public Function get_Gname(ByVal id As String)
        If id <> "" Then
            Dim Connection As New System.Data.OleDb.OleDbConnection(设置数据库连接 & OpenFileName)
            Dim oDataSet As New DataSet
            Dim sqlstr As String
            Connection.Open()
            Dim oDataAdapter As New System.Data.OleDb.OleDbDataAdapter("select Gname from Schedule where Gid=?", Connection)
            oDataAdapter.SelectCommand.Parameters.AddWithValue("?", id)
            oDataAdapter.Fill(oDataSet, "tmp")
            sqlstr = ""
            If oDataSet.Tables("tmp").Rows.Count > 0 Then
                If IsDBNull(oDataSet.Tables("tmp").Rows(0).Item("Gname")) Then
                    Return ""
                Else
                    Return oDataSet.Tables("tmp").Rows(0).Item("Gname")
                End If

            Else
                Return ""
            End If
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Checks one comma-separated list of units, xm. "" means no problem; otherwise the messages
    ''' found are joined. Any exception returns its message, so a failed check is reported, not passed.
    ''' </summary>
    Private Function checkitem(ByVal xm As String, ByVal xb As String, ByVal fz As String) As String
        Try
            If xm <> "" Then
                ' Full-width commas are turned into ASCII commas first, so both separators split
                ' the list the same way.
                Dim myai As String = Replace(xm, "，", ",")
                Dim str As String = ""
                Dim noright() As String
                Dim repeatitem As String
                noright = Split(myai, ",")
                ' Each non-empty entry is compared with every later entry. The first exact repeat
                ' sets the message and leaves both loops, so at most one duplicate message is
                ' produced and the database checks are skipped.
                For intai As Integer = 0 To UBound(noright)
                    If noright(intai) <> "" Then
                        For intaj As Integer = intai + 1 To UBound(noright)
                            If noright(intai) = noright(intaj) Then
                                str = "运动员单位名称分组发生重复！"
                                Exit For
                            End If
                        Next
                    End If
                    If str <> "" Then
                        Exit For
                    End If
                Next
                If str = "" Then
                    Dim position As Integer '逗号位置
                    Dim infatest As String
                    position = 2
                    Dim strpos As Integer = 0
                    Dim endpos As Integer = myai.Length
                    Dim conn As System.Data.OleDb.OleDbConnection
                    Dim da As System.Data.OleDb.OleDbDataAdapter
                    Dim da4 As System.Data.OleDb.OleDbDataAdapter
                    conn = New System.Data.OleDb.OleDbConnection(设置数据库连接 & OpenFileName)
                    Dim odataset4 As New DataSet
                    Dim odataset3 As New DataSet
                    Dim mySelect2 As String
                    ' The Schedule rows are flattened in SCID order into one string of
                    ' ",Gid,Gname" pairs. Unit names missing from the athlete table can still pass
                    ' if their pair appears in this string.
                    mySelect2 = "select Gname, Gid from Schedule order by SCID "
                    repeatitem = ""
                    da = New System.Data.OleDb.OleDbDataAdapter(mySelect2, conn)
                    odataset3 = New DataSet
                    da.Fill(odataset3, "tmp")
                    For j As Integer = 0 To odataset3.Tables("tmp").Rows.Count - 1
                        repeatitem = repeatitem & "," & odataset3.Tables("tmp").Rows(j).Item(1) & "," & odataset3.Tables("tmp").Rows(j).Item(0)
                    Next
                    odataset3.Clear()
                    ' Each pass takes the text before the first comma, then keeps the rest. The loop
                    ' ends once the remaining text starts with a comma (position 1).
                    While (position > 1 And endpos > 1) '一条记录没有处理完继续
                        myai = Trim(myai) & ","
                        endpos = myai.Length
                        position = InStr(myai, ",")
                        ' Worked trace for "A,B": the text becomes "A,B,", position 2 gives "A"
                        ' and Right leaves "B,". Next, "B,," gives "B" and leaves ",". Then ",,"
                        ' gives position 1 and an empty entry, and the While condition stops the
                        ' loop.
                        infatest = Microsoft.VisualBasic.Left(myai, position - 1)
                        If Trim(infatest) <> "" Then
                            strpos = strpos + 1
                            ' The codes #, ♂ and ㈠ map to 团体, 团体男 and 团体女. xb is overwritten, so
                            ' later passes see the mapped text rather than the code.
                            If xb = "#" Then
                                xb = "团体"
                            ElseIf xb = "♂" Then
                                xb = "团体男"
                            ElseIf xb = "㈠" Then
                                xb = "团体女"
                            End If
                            Dim sxgr As String = getsexgroup(xb, fz)
                            ' strtmp folds 团体男 and 团体女 into 团体 so it matches the Gid text in
                            ' repeatitem, while the athlete query still uses the unfolded sxgr.
                            Dim strtmp As String = Replace(sxgr, "团体男", "团体")
                            strtmp = Replace(strtmp, "团体女", "团体")
                            da4 = New System.Data.OleDb.OleDbDataAdapter("select  * from 运动员 where 单位名称=? and iid in (select iid from 项目分组 where groupname=?)", conn)
                            da4.SelectCommand.Parameters.AddWithValue("?", Trim(infatest))
                            da4.SelectCommand.Parameters.AddWithValue("?", sxgr)
                            da4.Fill(odataset4, "tmp")
                            Dim myroundnum As Integer = odataset4.Tables("tmp").Rows.Count
                            ' A unit with no athletes in the group is only reported when its
                            ' ",group,unit" pair is absent from repeatitem and the text before its
                            ' first "-" also finds no athletes. For "X-2", the retry queries unit
                            ' "X". Any failure appends to str, so several units can each add a
                            ' message.
                            If myroundnum < 1 Then
                                Dim myitem As String = "," & strtmp & "," & Trim(infatest)
                                Dim mydw As String = Trim(infatest)
                                If InStr(repeatitem, myitem) <= 0 Then
                                    Dim anoright() As String = mydw.Split("-")
                                    Dim myxm As String = anoright(0)
                                    da4 = New System.Data.OleDb.OleDbDataAdapter("select  * from 运动员 where 单位名称=? and iid in (select iid from 项目分组 where groupname=?)", conn)
                                    da4.SelectCommand.Parameters.AddWithValue("?", myxm)
                                    da4.SelectCommand.Parameters.AddWithValue("?", sxgr)
                                    ' This fills the same "tmp" table again. That table is empty
                                    ' at this point because the first query found no rows, so the
                                    ' count reflects only the retry.
                                    da4.Fill(odataset4, "tmp")
                                    myroundnum = odataset4.Tables("tmp").Rows.Count
                                    If myroundnum < 1 Then
                                        str = str & "单位  " & infatest & "  的代表队项目与运动员不匹配！"
                                    End If
                                End If

                            End If
                            ' Clearing here keeps each unit's row count separate from the next
                            ' unit's.
                            odataset4.Clear()
                        End If
                        ' endpos - position characters remain after the first comma, so this drops
                        ' the handled entry and its comma.
                        myai = Microsoft.VisualBasic.Right(myai, endpos - position)
                    End While
                    odataset4 = Nothing
                    da4 = Nothing
                    odataset3 = Nothing
                    da = Nothing
                    conn.Close()
                End If
                Return str
            Else
                ' An empty list counts as a problem only while the grid's active row is above the
                ' last two rows. Otherwise it passes with "".
                If Grid1.ActiveCell.Row < (Grid1.Rows - 2) Then
                    Return "还有运动员遗漏！"
                Else
                    Return ""
                End If
            End If
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' ShowDialog is modal, so Button11_Click runs only after LoadOldSteded closes. It receives the
    ''' original sender and event args.
    ''' </summary>
    Private Sub loadSetted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loadSetted.Click
        LoadOldSteded.ShowDialog()
        Button11_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Does the same as loadSetted_Click, so both controls load the earlier settings and then run
    ''' the Button11 step.
    ''' </summary>
    Private Sub Label28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_06.Click
        LoadOldSteded.ShowDialog()
        Button11_Click(sender, e)
    End Sub

    Private Sub Label29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_45.Click
        DialogAllJZH.ShowDialog()
    End Sub

    Private Sub Label30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_27.Click
        DialogCard.ShowDialog()
    End Sub
    ''' <summary>
    ''' Switches the form into check mode by showing MyMsz, hiding MyMxd and turning off saving and
    ''' deleting. It then rebuilds Grid1 as a five-column report with one row per group and team
    ''' project. Any exception ends in one generic message box.
    ''' </summary>
    Private Sub JCTJ()
        Try
            Rwin()
            MyMsz.Visible = True
            MyMxd.Visible = False
            Grid1.DataSource = Nothing
            Grid1.Locked = False
            ToolStripButtonsave.Visible = False
            changeed = False
            Grid1.AllowUserSort = True
            SaveToolStripMenuItem.Enabled = False
            ButtonSave.Enabled = False
            ToolStripButtonDel.Enabled = False
            ToolStripButtonToExcel.Enabled = True
            LabelDQWZ.Text = "正在检测"
            helpme("正在检测参赛项目调试", "", "")
            StatusStrip.Items(0).Text = "正在检测"
            Grid1.DataSource = Nothing
            ' Cols = 6 leaves column 0 outside the five headed columns, and Rows = 1 keeps only
            ' the header row before rows are appended.
            Grid1.Cols = 6
            Grid1.Rows = 1
            Grid1.Cell(0, 1).Text = "项目名称"
            Grid1.Cell(0, 2).Text = "性  别"
            Grid1.Cell(0, 3).Text = "分  组"
            Grid1.Cell(0, 4).Text = "运动员不足项目"
            Grid1.Cell(0, 5).Text = "运动员多出项目"
            Grid1.Column(1).Width = 100
            Grid1.Column(2).Width = 100
            Grid1.Column(3).Width = 100
            Grid1.Column(4).Width = 300
            Grid1.Column(5).Width = 300
            Grid1.Column(4).CellType = 4
            Grid1.Column(5).CellType = 4
            Dim i As Long
            Dim n As Long
            Dim mysex As String = ""
            Dim myproject As String = ""
            Dim mygroup As String = ""
            Dim conn As System.Data.OleDb.OleDbConnection
            Dim da As System.Data.OleDb.OleDbDataAdapter
            Dim oDS As DataSet
            Dim osprinfoDataset As DataSet
            conn = New System.Data.OleDb.OleDbConnection(设置数据库连接 & OpenFileName)
            oDS = New DataSet
            osprinfoDataset = New DataSet
            Dim str As String
            conn.Open()
            ' Groups come from allgroupnames() as a "#" list; empty entries are skipped.
            Dim MyIname() As String = Split(allgroupnames(), "#")
            For K As Integer = 0 To (MyIname.Length - 1)
                If MyIname(K) <> "" Then
                    Dim groupname As String = MyIname(K)
                    ' Only projects marked ISGroup=true are listed for the group, one row per
                    ' distinct 项目编码 and Iname pair. mysex is taken from the second selected
                    ' column.
                    str = "select distinct 项目编码,Iname from 比赛项目 where ISGroup=true and GroupName=?"
                    osprinfoDataset.Clear()
                    da = New System.Data.OleDb.OleDbDataAdapter(str, conn)
                    da.SelectCommand.Parameters.AddWithValue("?", groupname)
                    da.Fill(osprinfoDataset, "tmp")
                    Dim intRowsCount As Long = osprinfoDataset.Tables("tmp").Rows.Count - 1
                    For J As Long = 0 To intRowsCount
                        ' A project with a null code shows a critical message and jumps to
                        ' EndCheck. The remaining groups are not checked, and rows already added
                        ' stay in the grid.
                        If IsDBNull(osprinfoDataset.Tables("tmp").Rows(J).Item(0)) Then
                            myproject = ""
                            MsgBox("数据库中存在无Iid的项目!", MsgBoxStyle.Critical, "操作")
                            GoTo EndCheck
                        Else
                            myproject = osprinfoDataset.Tables("tmp").Rows(J).Item(0)
                            mysex = osprinfoDataset.Tables("tmp").Rows(J).Item(1)
                        End If
                        ' i counts athletes of this sex whose iid is in 项目分组 under this group,
                        ' where the group also belongs to this project code with ISGroup TRUE. n
                        ' below repeats the query with ISGroup FALSE.
                        str = "select * from 运动员 where  性别=? and  iid in (select iid from 项目分组 where GroupName=? and groupname in (select GroupName from 比赛项目 where (项目编码)=? and ISGroup=TRUE)) "
                        oDS.Clear()
                        da = New System.Data.OleDb.OleDbDataAdapter(str, conn)
                        da.SelectCommand.Parameters.AddWithValue("?", mysex)
                        da.SelectCommand.Parameters.AddWithValue("?", groupname)
                        da.SelectCommand.Parameters.AddWithValue("?", myproject)
                        da.Fill(oDS, "tmp")
                        i = oDS.Tables("tmp").Rows.Count
                        str = "select * from 运动员 where  性别=? and  iid in (select iid from 项目分组 where GroupName=? and groupname in (select GroupName from 比赛项目 where (项目编码)=? and ISGroup=FALSE)) "
                        oDS.Clear()
                        da = New System.Data.OleDb.OleDbDataAdapter(str, conn)
                        da.SelectCommand.Parameters.AddWithValue("?", mysex)
                        da.SelectCommand.Parameters.AddWithValue("?", groupname)
                        da.SelectCommand.Parameters.AddWithValue("?", myproject)
                        da.Fill(oDS, "tmp")
                        n = oDS.Tables("tmp").Rows.Count
                        ' AddItem's fields are tab-separated (they were joined with ","). Both zero gives "未发生报名". When only n is zero, i alone is reported; for
                        ' example, i=3 gives "运动员不足3人". Column 5 gets "-" when mysex is none of 男,
                        ' 女 or 不限.
                        If n = 0 And i = 0 Then
                            Grid1.AddItem(groupname & vbTab & myproject & vbTab & mysex & vbTab & "未发生报名" & vbTab & IIf(mysex <> "男" And mysex <> "女" And mysex <> "不限", "-", ""), True)
                        ElseIf (n = 0 And i > 0) Then
                            Grid1.AddItem(groupname & vbTab & myproject & vbTab & mysex & vbTab & "运动员不足" & i & "人" & vbTab & IIf(mysex <> "男" And mysex <> "女" And mysex <> "不限", "-", ""), True)
                        Else
                            Grid1.AddItem(groupname & vbTab & myproject & vbTab & mysex & vbTab & "运动员不足" & i & vbTab & "运动员多出" & n & "人", True)
                        End If

                        ' Rows.Count - 1 is the row AddItem just appended. Its fourth and fifth
                        ' fields are checked in columns 4 and 5 so that missing entries and "-"
                        ' show in red.
                        If Grid1.Cell(Grid1.Rows - 1, 4).Text = "未发生报名" Then Grid1.Cell(Grid1.Rows - 1, 4).ForeColor = System.Drawing.Color.Red
                        If Grid1.Cell(Grid1.Rows - 1, 5).Text = "-" Then Grid1.Cell(Grid1.Rows - 1, 5).ForeColor = System.Drawing.Color.Red
                    Next
                End If
            Next

            conn.Close()
EndCheck:
            osprinfoDataset = Nothing
            conn = Nothing
        Catch ex As Exception
            MsgBox("您的操作可能存在问题，请重试...", MsgBoxStyle.Critical, "操作")
        End Try
    End Sub
End Class
End Namespace

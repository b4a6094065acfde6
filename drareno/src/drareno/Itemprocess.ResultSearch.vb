' Loads the results sheet for the group, item and round chosen in the combo boxes into Grid1.
' getCJform runs on the worker thread that ButtonFind_Click starts and stores in mtt. It reads the
' item's settings from the groupi table of the open database; if there is no exact match, it falls
' back to a base-name lookup plus the PublicGroupI table in config\ESP.mdb. It then sets the print
' header and footer, enables the controls for the round and lists the heats. The chosen names and
' item settings are kept in shared form-level fields rather than passed as arguments, and
' show_one_table is then called with each heat number.
Imports System.Data
Imports System.Data.OleDb
Imports FlexCell
Imports System.Management
Imports Aspose.Cells
Imports System.Threading
Imports Aspose.Words
Namespace drareno
Partial Public Class Itemprocess
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Connection-string prefix; each connection below appends a database file path to it, either
    ''' the open results file or config\ESP.mdb.
    ''' </summary>
    Private Const cn_str As String = ConnStr1

    ''' <summary>
    ''' Runs off the UI thread and takes its inputs from the three combo boxes. ButtonFind and
    ''' Button5 are disabled while it works. ButtonFind is turned back on when the Try body
    ''' completes, and Button5 only when flag was set by resolving the item settings.
    ''' </summary>
    Private Sub getCJform()
        Dim flag As Boolean
        ButtonFind.Enabled = False
        Button5.Enabled = False
        GroupName = Trim(ComboBoxGroup.Text)
        ItemName = Trim(ComboBoxItem.Text)
        ItemSequence = Trim(ComboBoxItemType.Text)
        Old_itemname = ItemName
        Old_itemType = ItemSequence
        lastsc = ItemSequence
        ToolStripMenuPJLItem.Enabled = False

        Try
            Dim ic As Integer 'Counter
            Dim jc As Integer

            Button1.Enabled = False
            Button2.Enabled = False

            ' Assume a normal item; the fallback branch below switches these to the combined-item
            ' state.
            isAllItem = False
            AllItem_Name = ""
            AllItemADDBd.Enabled = False

            Dim FindCommand As String = ""
            ic = 0
            jc = 0
            Dim mItemName As String = ""
            Dim mj As String = ""
            Dim myConnect As New OleDb.OleDbConnection(cn_str & OpenFileName)
            Dim FindDs As New DataSet()
            Dim d_strpath As String = Application.StartupPath & "\config\ESP.mdb"
            Dim myConnect2 As New OleDb.OleDbConnection(cn_str & d_strpath)
            myConnect.Open()
            ' Quotes are doubled in every value placed in SQL text, so a name containing an
            ' apostrophe still forms a valid literal. The first matching row of groupi supplies
            ' the item's type, ranking rule and the two values shown in the toolbar.
            Dim ta As New OleDb.OleDbDataAdapter(
                "select ItemType,ItemPXFS,ItemLQMC,itemSJGS,itemFenZ,ItemTemNum from groupi where ItemName='" & Replace(ItemName, "'", "''") & "' and GroupName='" & Replace(GroupName, "'", "''") & "'",
                myConnect)
            ta.Fill(FindDs, "CJ")
            ic = FindDs.Tables("CJ").Rows.Count
            If ic > 0 Then
                ItemType = FindDs.Tables("CJ").Rows(0).Item(0)
                ItemPXFS = FindDs.Tables("CJ").Rows(0).Item(1)
                ItemLQMC = FindDs.Tables("CJ").Rows(0).Item(2)
                ItemSJGS = FindDs.Tables("CJ").Rows(0).Item(3)
                ItemFenZ = FindDs.Tables("CJ").Rows(0).Item(4)
                ItemTemNum = FindDs.Tables("CJ").Rows(0).Item(5)
                Tool_ItemSJGS.Text = ItemSJGS
                Tool_ItemPXFS.Text = ItemPXFS
                flag = True
                FindDs.Clear()
            Else
                ' No exact match, so the item name is treated as base(suffix). For "100m(A)",
                ' InStr gives 5, so mItemName is "100m" and mj is the last 2 characters, "A)". A
                ' name without "(" makes InStr return 0, and Left gets a length of -1 and throws,
                ' which the outer Catch reports.
                mItemName = Strings.Left(ItemName, InStr(ItemName, "(") - 1)
                mj = Strings.Right(ItemName, Len(ItemName) - InStr(ItemName, "("))
                ta = New OleDb.OleDbDataAdapter(
                    "select ItemType,ItemPXFS,ItemLQMC,itemSJGS,itemFenZ,ItemTemNum from groupi where ItemName='" &
                    Replace(mItemName, "'", "''") & "' and GroupName='" & Replace(GroupName, "'", "''") & "'", myConnect)
                ta.Fill(FindDs, "CJ")
                ic = FindDs.Tables("CJ").Rows.Count
                If ic > 0 Then
                    ' Only these two fields come from groupi for the base name; the others are
                    ' taken from PublicGroupI below.
                    ItemLQMC = FindDs.Tables("CJ").Rows(0).Item(2)
                    ItemFenZ = FindDs.Tables("CJ").Rows(0).Item(4)
                Else
                    MsgBox("纤细错误，数据表里无此栏目-", MsgBoxStyle.Critical, title:=Sportifo)
                End If
                FindDs.Clear()
                ' The second connection is opened only on this path and is closed right after its
                ' single query.
                myConnect2.Open()
                ta = New OleDb.OleDbDataAdapter(
                    "select ItemType,ItemPXFS,ItemSJGS,ItemTemNum from PublicGroupI where ItemName='" & Replace(mItemName, "'", "''") &
                    "' and ItemSequence='" & Replace(mj, "'", "''") & "'", myConnect2)
                ta.Fill(FindDs, "CJ2")
                ic = FindDs.Tables("CJ2").Rows.Count
                myConnect2.Close()
                ' If PublicGroupI has no row, ItemType, ItemPXFS, ItemSJGS and ItemTemNum keep
                ' whatever values they held before this call.
                If ic > 0 Then
                    ItemType = FindDs.Tables("CJ2").Rows(0).Item(0)
                    ItemPXFS = FindDs.Tables("CJ2").Rows(0).Item(1)
                    ItemSJGS = FindDs.Tables("CJ2").Rows(0).Item(2)
                    ItemTemNum = FindDs.Tables("CJ2").Rows(0).Item(3)
                End If
                Tool_ItemSJGS.Text = ItemSJGS
                Tool_ItemPXFS.Text = ItemPXFS
                flag = True
                ' Marks the selection as a combined item, which keeps Button1 disabled in the
                ' round handling below and enables AllItemADDBd.
                isAllItem = True
                AllItem_Name = mItemName
                AllItemADDBd.Enabled = True
                FindDs.Clear()
            End If
            ' A failure here is reported but does not stop the rest of the load.
            Try
                GeadeBList()
            Catch ex As Exception
                MsgBox("获取成绩单顺序失败，请先检查成绩单顺序设置！", MsgBoxStyle.Critical, title:=Sportifo)
            End Try
            GetGL()
            With Grid1.PageSetup
                Dim file_INI_path As String
                Dim fsize As String
                Dim user_fsize As String
                file_INI_path = Application.StartupPath & "\config\config.ini"
                ' Header and footer templates come from the PrintConfig section of config.ini, and
                ' an empty value selects the built-in text. Only the header has placeholders
                ' substituted: with group "Men" and item "100m", "{GroupName} {ItemName}" becomes
                ' "Men 100m".
                fsize = GetINI("PrintConfig", "志头", "", file_INI_path)
                user_fsize = GetINI("PrintConfig", "志脚", "", file_INI_path)
                If fsize <> "" Then
                    fsize = fsize.Replace("{GroupName}", GroupName)
                    fsize = fsize.Replace("{ItemName}", ItemName)
                    fsize = fsize.Replace("{ItemSequence}", ItemSequence)
                    .CenterHeader = fsize
                Else
                    .CenterHeader = Sportifo & GroupName & "- " & ItemName & ItemSequence & "- " & ItemType &
                                    "成绩单"
                End If
                If user_fsize <> "" Then
                    .CenterFooter = user_fsize
                Else
                    .CenterFooter = "SportMaster软件"
                End If
            End With

            ' For 预赛, 第二复赛 and 第三复赛, the promotion label is shown, built from Promotion1/2/3 and
            ' its count Promotion_num1/2/3. For 复赛 and 决赛, the label is hidden and Stujz is
            ' enabled, with tuantiJZ enabled only when ItemType contains 团体. Any other round
            ' leaves these controls as they were.
            If ItemSequence = "预赛" Then
                Stujz.Enabled = False
                tuantiJZ.Enabled = False
                Promotion_type.Visible = True
                Promotion_typeLine.Visible = True
                If Promotion1 = "按成绩+人数" Then
                    Promotion_type.Text = "按成绩、人数确定挺进成绩线用户自定义（" & CStr(Promotion_num1) & "）通过"
                Else
                    Promotion_type.Text = "全部自动挺进"
                End If
            ElseIf ItemSequence = "复赛" Then
                ' Button1 stays disabled for a combined item.
                If isAllItem = False Then
                    Button1.Enabled = True
                End If
                If InStr(ItemType, "团体") > 0 Then
                    Stujz.Enabled = True
                    tuantiJZ.Enabled = True
                Else
                    Stujz.Enabled = True
                    tuantiJZ.Enabled = False
                End If
                Promotion_type.Visible = False
                Promotion_typeLine.Visible = False
            ElseIf ItemSequence = "第二复赛" Then
                Stujz.Enabled = False
                tuantiJZ.Enabled = False
                Promotion_type.Visible = True
                Promotion_typeLine.Visible = True
                If Promotion2 = "按成绩+人数" Then
                    Promotion_type.Text = "按成绩、人数确定挺进成绩线用户自定义（" & CStr(Promotion_num2) & "）通过"
                Else
                    Promotion_type.Text = "全部自动挺进"
                End If
            ElseIf ItemSequence = "第三复赛" Then
                Stujz.Enabled = False
                tuantiJZ.Enabled = False
                Promotion_type.Visible = True
                Promotion_typeLine.Visible = True
                If Promotion3 = "按成绩+人数" Then
                    Promotion_type.Text = "按成绩、人数确定挺进成绩线用户自定义（" & CStr(Promotion_num3) & "）通过"
                Else
                    Promotion_type.Text = "全部自动挺进"
                End If
            ElseIf ItemSequence = "决赛" Then
                If isAllItem = False Then
                    Button1.Enabled = True
                End If
                If InStr(ItemType, "团体") > 0 Then
                    Stujz.Enabled = True
                    tuantiJZ.Enabled = True
                Else
                    Stujz.Enabled = True
                    tuantiJZ.Enabled = False
                End If
                Promotion_type.Visible = False
                Promotion_typeLine.Visible = False
            End If

            ' Each heat of the round as "t_id-s_no" from info, the table show_one_table reads.
            FindCommand = "select t_id & '-' & s_no from info where s_item='" & Replace(ItemName, "'", "''") & "' and s_group='" & Replace(GroupName, "'", "''") & "' and seq='" &
                          Replace(ItemSequence, "'", "''") & "'"

            Dim ta_1 As New OleDb.OleDbDataAdapter(FindCommand, myConnect)
            ta_1.Fill(FindDs, "Message")
            myConnect.Close()
            ' ic becomes the index of the last row, so -1 means the round has no entries and the
            ' Else branch at the end reports it.
            ic = FindDs.Tables("Message").Rows.Count - 1

            Grid1.Column(0).Width = 20
            Dim mresult As String = ""
            Dim mresult_xin As String = "﹌"
            ' Grid1 is reset to seven columns and a single zero-height row before the heats are
            ' appended.
            Grid1.Cols = 7
            Grid1.Rows = 1
            Grid1.Row(0).Height = 0
            If ic >= 0 Then
                ToolStripProgressBar1.Value = 0
                ToolStripProgressBar1.Maximum = ic
                ' Only the first row is checked for null. Its part before the first "-" (team "12"
                ' from "12-3") is shown in Labe_allteam. A non-numeric value raises a warning, but
                ' loading continues.
                If IsDBNull(FindDs.Tables("Message").Rows(jc).Item(0)) Then
                    MsgBox("该组别下无该项目，请还原配置！", MsgBoxStyle.Critical, title:=Sportifo)
                Else
                    mresult = FindDs.Tables("Message").Rows(jc).Item(0)
                    Labe_allteam.Text = Strings.Left(mresult, InStr(mresult, "-") - 1)
                    If IsNumeric(Labe_allteam.Text) Then
                    Else
                        MsgBox("纤细错误，数据表里无此队伍", MsgBoxStyle.Critical, title:=Sportifo)
                    End If

                    ' old_team is a 、-delimited list of the heat numbers already added, starting
                    ' as a lone 、. Wrapping each number in 、 on both sides keeps "1" from matching
                    ' inside "11". For rows "1-3", "2-3", "1-5", go_num receives 3 and 5 in query
                    ' order, and old_team ends as "、3、5、".
                    Dim old_team As String = "、"
                    Dim new_team As String

                    go_num.Items.Clear()

                    For jc = 0 To ic

                        mresult = FindDs.Tables("Message").Rows(jc).Item(0)
                        new_team = Strings.Right(mresult, mresult.Length - InStr(mresult, "-"))
                        If InStr(old_team, "、" & new_team & "、") <= 0 Then

                            go_num.Items.Add(new_team)
                            old_team = old_team & new_team & "、"
                        End If
                    Next
                    ' Column widths depend on ItemType. For 对抗赛 and 拳击, column 4 is hidden with
                    ' width 0. Any other type keeps the widths the grid already had.
                    If ItemType = "径赛" Or ItemType = "田赛" Or ItemType = "水上" Then
                        Grid1.Column(1).Width = 70
                        Grid1.Column(2).Width = 70
                        Grid1.Column(3).Width = 140
                        Grid1.Column(4).Width = 70
                        Grid1.Column(5).Width = 180
                        Grid1.Column(6).Width = 60
                    ElseIf ItemType = "比赛" Then
                        Grid1.Column(1).Width = 40
                        Grid1.Column(2).Width = 150
                        Grid1.Column(3).Width = 150
                        Grid1.Column(4).Width = 70
                        Grid1.Column(5).Width = 80
                        Grid1.Column(6).Width = 60
                    ElseIf ItemType = "对抗赛" Or ItemType = "拳击" Then
                        Grid1.Column(1).Width = 40
                        Grid1.Column(2).Width = 150
                        Grid1.Column(3).Width = 220
                        Grid1.Column(4).Width = 0
                        Grid1.Column(5).Width = 80
                        Grid1.Column(6).Width = 60
                    End If
                    ' With CheckBox_team checked, only the first heat is selected in go_num and
                    ' nothing is drawn here. Otherwise, every heat is drawn in turn, reusing ic as
                    ' the loop index.
                    If CheckBox_team.Checked = True Then
                        go_num.SelectedIndex = 0
                    Else
                        For ic = 0 To go_num.Items.Count - 1
                            show_one_table(CStr(go_num.Items.Item(ic)))
                        Next
                    End If

                End If
            Else
                MsgBox("数据表里无此栏目-", MsgBoxStyle.Critical, title:=Sportifo)
            End If

            Grid1.AutoRedraw = True

            Grid1.Refresh()
            Grid1.Enabled = True
            ButtonFind.Enabled = True
            If flag = True Then
                Button5.Enabled = True
            End If
        Catch exce As Exception
            MsgBox("查询过程中出现错误：" & exce.Message, MsgBoxStyle.Critical, title:=Sportifo)

        End Try
        ' Runs whether or not the load failed.
        ToolStripProgressBar1.Visible = False
        Try
            ' mtt is the thread that ButtonFind_Click started this method on, so this call ends
            ' the worker itself; any exception from it is ignored.
            mtt.Abort()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Starts the load on a new thread held in mtt. The progress bar is shown here and hidden by
    ''' getCJform when it ends.
    ''' </summary>
    Private Sub ButtonFind_Click(sender As Object, e As EventArgs) Handles ButtonFind.Click
        ToolStripProgressBar1.Visible = True
        mtt = New Thread(AddressOf getCJform)
        mtt.Start()
        set_btn()
    End Sub
End Class
End Namespace

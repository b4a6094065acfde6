' Reads and writes the record categories chosen for a group in an Access database, opened through
' Jet OLE DB at OpenFileName, and fills the record grid GridJL from the stype table. Button9
' builds its query from the checked entries of ComboBoxJL plus an R_NAME filter derived from
' RecordType and Sport_Type. It saves the checked list through write_JLGroup, then loads one grid
' row per record while building parallel newline-separated strings in the ItemRecord fields.
' write_JLGroup stores the list pipe-separated, and getJLRecord returns it wrapped in pipes. Other
' handlers toggle the lower split panel, print the grid, open the record dialog and save checkbox
' states to config.ini beside the executable.
Imports FlexCell
Namespace drareno
Partial Public Class Itemprocess
    Inherits System.Windows.Forms.Form
    ' 与 ItemPprocess_Load 读回的 config.ini [项目设置] 的节、键、值一致
    Private Const Option1 As String = "项目设置"
    ''' <summary>
    ''' Key under which the current text of ComboBox1 is saved whenever the grade checkbox changes.
    ''' </summary>
    Private Const optionSelectGroup As String = "当前组别"
    ''' <summary>
    ''' Values written to the 分组规则设置 key: "1" when grade grouping is checked, "0" when it is not.
    ''' </summary>
    Private Const OptionGrade As String = "1"
    Private Const CancelGrade As String = "0"
    ''' <summary>
    ''' Values written to the 按行次分 key for the checked and unchecked states of CheckBoxline.
    ''' </summary>
    Private Const LineTable As String = "1"
    Private Const UnLineTable As String = "0"

    ''' <summary>
    ''' Returns the jlgroup text stored for group gname, wrapped so that every entry, the first and
    ''' last included, sits between pipes. Returns "" when the group row is missing or its jlgroup
    ''' is null. A null gname is queried as the empty string.
    ''' </summary>
    Private Function getJLRecord(ByVal gname As String) As String
        Dim aRecordset As DataSet
        Dim aCount As Integer
        Dim aRecord As String
        Dim dataadp As OleDb.OleDbDataAdapter
        Dim aSQL As String
        Dim aconn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                            "Data Source=" & OpenFileName)

        aRecordset = New DataSet()


        aconn.Open()

        aSQL = "select jlgroup from [group] where groupname= ?"
        dataadp = New OleDb.OleDbDataAdapter(aSQL, aconn)
        dataadp.SelectCommand.Parameters.AddWithValue("?", If(gname, ""))
        dataadp.Fill(aRecordset, "group")
        aCount = aRecordset.Tables("group").Rows.Count
        If aCount > 0 Then
            If Not IsDBNull(aRecordset.Tables("group").Rows(0).Item("jlgroup")) Then
                aRecord = aRecordset.Tables("group").Rows(0).Item("jlgroup")
                ' Example: "A|B", as stored by write_JLGroup, becomes "|A|B|".
                aRecord = "|" & aRecord & "|"
                getJLRecord = aRecord
            Else
                getJLRecord = ""
            End If
        Else
            getJLRecord = ""
        End If
        aconn.Close()


    End Function
    ''' <summary>
    ''' Returns the result column of the first stype row that matches contest, item and record type.
    ''' Returns "" when no row matches or the result is null. Each argument gets a leading space
    ''' before matching, the same form Button9 uses for S_Contest.
    ''' </summary>
    Private Function getYSJL(ByVal IName As String, ByVal RItem As String, ByVal RType As String) As String
        Dim aRecordset As DataSet
        Dim aCount As Integer
        Dim aRecord As String
        Dim dataadp As OleDb.OleDbDataAdapter
        Dim aSQL As String
        Dim aconn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                            "Data Source=" & OpenFileName)

        aRecordset = New DataSet()

        aconn.Open()

        aSQL = "select sportname,result from stype where S_Contest = ? and S_Item = ? and R_Name = ?"
        dataadp = New OleDb.OleDbDataAdapter(aSQL, aconn)
        ' OLE DB parameters are positional, so these three must be added in the order of the ?
        ' marks.
        dataadp.SelectCommand.Parameters.AddWithValue("?", " " & IName)
        dataadp.SelectCommand.Parameters.AddWithValue("?", " " & RItem)
        dataadp.SelectCommand.Parameters.AddWithValue("?", " " & RType)
        dataadp.Fill(aRecordset, "stype")
        aCount = aRecordset.Tables("stype").Rows.Count
        If aCount > 0 Then
            If Not IsDBNull(aRecordset.Tables("stype").Rows(0).Item("result")) Then
                aRecord = aRecordset.Tables("stype").Rows(0).Item("result")
                getYSJL = aRecord
            Else
                getYSJL = ""
            End If
        Else
            getYSJL = ""
        End If
        aconn.Close()
    End Function
    '新增全部项目
    Private Sub AllItemADDBd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllItemADDBd.Click
        ' The full-item dialog opens only when isAllItem is set; otherwise the user is told to
        ' make "全部项目" appear in the combo box.
        If isAllItem Then
            AllItemFS.ShowDialog()
        Else
            MsgBox("请确保““全部项目””出现在组合框中。", MsgBoxStyle.Information, "提示！")
        End If
    End Sub


    ''' <summary>
    ''' Expands the lower panel of SplitContainer3 and hides Button8, the same as Button8 and
    ''' ToolStripStatusLabel5 do.
    ''' </summary>
    Private Sub ToolStripStatusLabel4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel4.Click
        Me.SplitContainer3.Panel2Collapsed = False
        Me.Button8.Visible = False
    End Sub

    Private Sub CheckGrade_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckGrade.CheckedChanged
        Dim inifilename As String = Application.StartupPath & "\config.ini"
        ' The current ComboBox1 text is saved before the checkbox state, in both branches.
        WriteINI(Option1, optionSelectGroup, Me.ComboBox1.Text, inifilename)
        If CheckGrade.Checked Then
            ComboBox1.Enabled = True
            ' Thisgrade.Name is set before GeadeBList runs.
            Thisgrade.Name = "小学"
            GeadeBList()
            WriteINI(Option1, "分组规则设置", OptionGrade, inifilename)
        Else
            ComboBox1.Enabled = False
            WriteINI(Option1, "分组规则设置", CancelGrade, inifilename)
        End If

    End Sub

    Private Sub ToolStripButtonhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonhelp.Click
        ' Opens the help page with the default handler for web addresses.
        System.Diagnostics.Process.Start("http://www.sportshelp.example/index.php/downloads/send/2-2012/31-2012")
    End Sub
    ''' <summary>
    ''' Shows Dialog_check modally for one group, item and sequence, with the three values joined in
    ''' the title and followed by "纪录".
    ''' </summary>
    Private Sub JLFUNCTION(ByVal GroupName As String, ByVal Itemname As String, ByVal Itemsequence As String)
        Dim dialog As New Dialog_check
        '传值
        dialog.Group_name_check = GroupName
        dialog.Item_name_check = Itemname
        dialog.quence_name_check = Itemsequence
        dialog.Text = GroupName & Itemname & Itemsequence + "纪录"
        dialog.ShowDialog()
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' A width and height of 0 hide the header column and row during the preview. Both are set
        ' back to 20 afterwards, and the Catch lets this restore run even when PrintPreview
        ' throws.
        Me.Grid1.Column(0).Width = 0
        Me.Grid1.Row(0).Height = 0
        Me.Grid1.PageSetup.CenterHorizontally = True
        Try
            Me.Grid1.PrintPreview()
        Catch ex As Exception
            MsgBox("点击关闭打印预览可以返回本窗体！", 16, "提示")
        End Try

        Me.Grid1.Column(0).Width = 20
        Me.Grid1.Row(0).Height = 20
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        GroupName = Trim$(Me.ComboBoxGroup.Text)
        ItemName = Trim$(Me.ComboBoxItem.Text)
        ItemSequence = Trim$(Me.ComboBoxItemType.Text)

        ' Button5 is disabled before the modal record dialog opens.
        Button5.Enabled = False
        JLFUNCTION(GroupName, ItemName, ItemSequence)
    End Sub

    Private Sub CheckBoxline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxline.CheckedChanged
        Dim inifilename As String = Application.StartupPath & "\config.ini"
        If CheckBoxline.Checked Then
            WriteINI(Option1, "按行次分", LineTable, inifilename)
        Else
            ' Unchecking also disables ComboBox1; checking leaves it as it is.
            ComboBox1.Enabled = False
            WriteINI(Option1, "按行次分", UnLineTable, inifilename)
        End If
    End Sub

    Private Sub ComboBoxItemType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxItemType.SelectedIndexChanged
        ' Keeps the trimmed selection in Old_itemType.
        Old_itemType = Trim(Me.ComboBoxItemType.Text)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Collapses the lower panel and shows Button8, which expands it again.
        Me.SplitContainer3.Panel2Collapsed = True
        Me.Button8.Visible = True
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Me.SplitContainer3.Panel2Collapsed = False
        Me.Button8.Visible = False
    End Sub

    Private Sub ToolStripStatusLabel5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel5.Click
        Me.SplitContainer3.Panel2Collapsed = False
        Me.Button8.Visible = False
    End Sub

    ''' <summary>
    ''' Lists the records of the current item for the categories checked in ComboBoxJL. It saves
    ''' that selection for GroupName, then refreshes GridJL and the ItemRecord strings.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim aCount As Integer
        Dim IName As String
        Dim dataadp As OleDb.OleDbDataAdapter
        Dim aconn As OleDb.OleDbConnection
        Dim aRecordset As DataSet
        Dim sSQL As String
        Dim i As Integer
        Dim gsex As String
        Dim typefilter As String
        Dim str2() As String
        Dim k As Integer
        Dim ppnum As String
        gsex = getsextem(GroupName)
        typefilter = ""
        ' An empty or lone-comma RecordType becomes "*", which then gives the single filter R_NAME
        ' = '*'.
        If RecordType = "" Or RecordType = "," Then
            RecordType = "*"
        End If
        ' With a comma list, the filter keeps Sport_Type and every type after it. RecordType
        ' "A,B,C" with Sport_Type "B" gives " and ( R_NAME = 'B' or R_NAME = 'C')", and Sport_Type
        ' "C" gives " and R_NAME = 'C'". A Sport_Type not in the list leaves typefilter empty, so
        ' R_NAME is not filtered.
        If InStr(RecordType, ",") > 0 Then
            str2 = RecordType.Split(",")
            For k = 0 To UBound(str2)
                If str2(k) = Sport_Type Then
                    If k >= str2.Length - 1 Then
                        typefilter = " and R_NAME = '" & str2(k).Replace("'", "''") & "'"
                    Else
                        typefilter = " and ( R_NAME = "
                        For i = k To UBound(str2)
                            If i < str2.Length - 1 Then
                                typefilter = typefilter & "'" & str2(i).Replace("'", "''") & "' or R_NAME = "
                            Else
                                typefilter = typefilter & "'" & str2(i).Replace("'", "''") & "'"
                            End If
                        Next
                        typefilter = typefilter & ")"
                    End If
                    Exit For
                End If

            Next
        Else
            typefilter = " and R_NAME = '" & RecordType.Replace("'", "''") & "'"
        End If

        If isAllItem Then
            ' Keeps the text after the first "-", so "男子-100米" gives "100米". With no "-", InStr
            ' returns 0 and the whole name is kept.
            IName = Microsoft.VisualBasic.Right(ItemName, Len(ItemName) - InStr(ItemName, "-"))
        Else
            IName = ItemName
        End If
        aconn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                           "Data Source=" & OpenFileName)
        aRecordset = New DataSet()
        Dim gstype As String
        aRecordset = New DataSet()
        aconn.Open()
        ' The leading "," lets the first appended ",'A'" form ",,", which the Replace below
        ' removes: checked A and B give ",,'A','B'" and then "'A','B'". With nothing checked,
        ' gstype stays ",".
        gstype = ","
        For i = 0 To ComboBoxJL.Items.Count - 1
            If ComboBoxJL.GetItemChecked(i) Then
                gstype = gstype & ",'" & ComboBoxJL.GetItemText(ComboBoxJL.Items(i)).Replace("'", "''") & "'"
            End If

        Next
        gstype = gstype.Replace(",,", "")
        ' When nothing is checked and the list has more than one entry, the first entry alone is
        ' used.
        If (gstype = "" Or gstype = ",") And ComboBoxJL.Items.Count > 1 Then
            gstype = "'" & ComboBoxJL.GetItemText(ComboBoxJL.Items(0)).Replace("'", "''") & "'"
        End If
        If gstype <> "" And gstype <> "," Then
            ' The selection is stored before the query runs.
            write_JLGroup(GroupName, gstype)
            sSQL = "select sportname,result,r_name,r_note from stype where S_Contest = ?" & " and r_note in (" & gstype & ")" & typefilter

            dataadp = New OleDb.OleDbDataAdapter(sSQL, aconn)
            dataadp.SelectCommand.Parameters.AddWithValue("?", " " & IName)
            ' Fill opens the closed connection itself and closes it again afterwards.
            aconn.Close()
            dataadp.Fill(aRecordset, "stype")

            aCount = aRecordset.Tables("stype").Rows.Count
            ' Setting Rows to 1 keeps only the header row before the records are appended.
            GridJL.Rows = 1
            ItemRecord = ""
            ItemRecordJB = ""
            ItemRecordFS = ""
            ItemRecordZB = ""
            Dim ppaha As String
            Dim bb As String
            ppnum = ""
            bb = ""
            For i = 0 To aCount - 1
                ' Columns are read by position: 0 is sportname, 1 is result, 2 is r_name and 3 is
                ' r_note, which goes into JLLB.
                JLLB = aRecordset.Tables("stype").Rows(i).Item(3)
                ' With NowRecord set, a value from findNowRecord takes priority and its cell is
                ' marked "打印卡"; otherwise sportname is used and marked "输入卡". Either value passes
                ' through get_cj_num and dec_cj_num when needed, then keyGridpress formats it with
                ' ItemSJGS.
                If NowRecord Then
                    ppaha = findNowRecord(IName, ItemSequence, JLLB, aRecordset.Tables("stype").Rows(i).Item(1))
                    If ppaha <> "" Then
                        Dim ppahb As String = ModuleKey_Convert.get_cj_num(ppaha)
                        ppaha = ModuleKey_Convert.dec_cj_num(ItemSJGS, ppahb, True)
                        ppnum = ModuleKey_Convert.keyGridpress(ppaha, ItemSJGS, True)
                        bb = "打印卡"
                    Else
                        Dim cc As String = aRecordset.Tables("stype").Rows(i).Item(0)
                        ' Only a sportname containing "#" goes through get_cj_num and dec_cj_num;
                        ' any other value reaches keyGridpress as it is.
                        If InStr(cc, "#") > 0 Then
                            Dim dd As String = ModuleKey_Convert.get_cj_num(cc)
                            cc = ModuleKey_Convert.dec_cj_num(ItemSJGS, dd, True)
                        End If
                        ppnum = ModuleKey_Convert.keyGridpress(cc, ItemSJGS, True)
                        bb = "输入卡"
                    End If
                Else
                    Dim ee As String = aRecordset.Tables("stype").Rows(i).Item(0)
                    If InStr(ee, "#") > 0 Then
                        Dim ff As String = ModuleKey_Convert.get_cj_num(ee)
                        ee = ModuleKey_Convert.dec_cj_num(ItemSJGS, ff, True)
                    End If
                    ppnum = ModuleKey_Convert.keyGridpress(ee, ItemSJGS, True)
                    bb = "输入卡"
                End If


                GridJL.AddItem(aRecordset.Tables("stype").Rows(i).Item(1) + vbTab + ppnum + vbTab + CStr(aRecordset.Tables("stype").Rows(i).Item(2)) + vbTab + CStr(aRecordset.Tables("stype").Rows(i).Item(3)), True)
                ' The marker goes into the comment on column 2, which holds the formatted value of
                ' the new last row.
                GridJL.Cell(GridJL.Rows - 1, 2).Comment = bb
                ' The four strings hold one line per record, in the same order as the grid rows.
                ItemRecord = ItemRecord & ppnum & vbNewLine
                ItemRecordJB = ItemRecordJB + aRecordset.Tables("stype").Rows(i).Item(1) + vbNewLine
                ItemRecordFS = ItemRecordFS & aRecordset.Tables("stype").Rows(i).Item(2) & vbNewLine
                ItemRecordZB = ItemRecordZB & aRecordset.Tables("stype").Rows(i).Item(3) & vbNewLine

            Next
            aRecordset.Clear()

            TabControl1.SelectTab(0)
        Else
            MsgBox("请确保该比赛中含有纪录.", MsgBoxStyle.Information, "提示")
        End If
    End Sub


    ''' <summary>
    ''' Saves the category list for group gname, inserting a group row when none exists and updating
    ''' the row otherwise. A list "'A','B'" is stored as "A|B", the form getJLRecord reads back.
    ''' </summary>
    Function write_JLGroup(ByVal gname As String, ByVal jlgroup As String) As Boolean

        Dim vsql As String
        Dim aconn As OleDb.OleDbConnection
        Dim dataadp As OleDb.OleDbDataAdapter
        Dim aRecordset As DataSet
        Dim aCount As Integer
        Dim command As OleDb.OleDbCommand

        vsql = "select jlgroup from [group] where  groupname = ?"
        aconn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                           "Data Source=" & OpenFileName)
        aRecordset = New DataSet()
        aconn.Open()

        dataadp = New OleDb.OleDbDataAdapter(vsql, aconn)
        dataadp.SelectCommand.Parameters.AddWithValue("?", If(gname, ""))
        dataadp.Fill(aRecordset, "group")
        aCount = aRecordset.Tables("group").Rows.Count

        jlgroup = jlgroup.Replace("'", "")
        jlgroup = jlgroup.Replace(",", "|")

        If aCount < 1 Then

            vsql = "insert into group (groupname,jlgroup) values (?,?)"
            command = New OleDb.OleDbCommand(vsql, aconn)
            command.Parameters.AddWithValue("?", If(gname, ""))
            command.Parameters.AddWithValue("?", jlgroup)
            command.ExecuteNonQuery()
        Else
            vsql = "update group  set jlgroup = ? where  groupname = ?"
            command = New OleDb.OleDbCommand(vsql, aconn)
            ' Positional parameters: jlgroup comes first and groupname second, matching the order
            ' of the ? marks in the update.
            command.Parameters.AddWithValue("?", jlgroup)
            command.Parameters.AddWithValue("?", If(gname, ""))
            command.ExecuteNonQuery()
        End If
        aconn.Close()

        aRecordset.Tables("group").Clear()
        aRecordset.Clear()
    End Function
End Class
End Namespace

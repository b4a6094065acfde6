' Part of the Itemprocess form: it looks up a stored item record, prints an entry list, saves
' settings and drives the grid menu and navigation buttons. findNowRecord and the PJL menu handler
' both query the Jet database at OpenFileName through positional OleDb parameters; the PJL handler
' writes one block per row into an Aspose.Words document, saves it to Temp\pjl.lst and opens it in
' Notepad. The checkbox and combobox handlers write keys under section "项目设置" of config.ini in the
' startup folder. Get_Num_Pro rebuilds the shared Check_Num_strs, Check_Cj_strs, Check_Num_Add and
' Check_Cj_Add strings from data\sports.mdb. set_btn enables the four navigation buttons from
' Labe_allteam and the position in go_num.
Namespace drareno
Partial Public Class Itemprocess

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "" when JLJB differs from Sport_Type, when NowSc is "" or "次", or when no row
    ''' matches. Otherwise it returns the first row of a DISTINCT query with no ORDER BY, so if
    ''' several records match, the database decides which one comes back.
    ''' </summary>
    Private Function findNowRecord(ByVal NowItem As String, ByVal NowSc As String, ByVal Recordgroup As String, ByVal JLJB As String) As String

        If JLJB = Sport_Type Then
            Dim strsql As String
            Dim scWT As String
            scWT = ""
            Dim Rec_group As String = ""
            Dim Rec_value As String = ""
            ' For "女子" or "女生", the fragment matches GROUPID starting with G or equal to
            ' Recordgroup. Otherwise it matches GROUPID starting with B or a group named
            ' GroupName. Either way the fragment carries one placeholder, filled by Rec_value as
            ' the third parameter.
            If Recordgroup = "女子" Or Recordgroup = "女生" Then

                Rec_group = "'G%' OR ITEMS.GROUPID=?"
                Rec_value = Recordgroup

            Else
                Rec_group = "'B%' OR GROUPS.NAME=?"
                Rec_value = GroupName
            End If

            ' Each scWT starts with ")" to close the GROUPID clause and opens a new AND clause,
            ' which the final ")" of strsql closes. For "米" the patterns accept values like "5.23"
            ' or "12.34", or any value of at least three characters. A unit not listed here leaves
            ' scWT empty, so no format filter applies.
            If NowSc = "秒" Then
                scWT = ") AND (ITEMS.Item_Record<>''"
            ElseIf NowSc = "米" Then
                scWT = ") AND (ITEMS.Item_Record LIKE '_.__' OR ITEMS.Item_Record LIKE '__.__' OR ITEMS.Item_Record LIKE '%___'"
            ElseIf NowSc = "分" Then
                scWT = ") AND (ITEMS.Item_Record like '%:%.%.%' or ITEMS.Item_Record like '%_:%.%.%_'"
            ElseIf NowSc = "" Or NowSc = "次" Then

                ' Returning here means "" and "次" never open a connection.
                scWT = ""
                Return ""
            End If


            ' Example: Recordgroup "女子" and NowSc "秒" end the query with "and (ITEMS.GROUPID like
            ' 'G%' OR ITEMS.GROUPID=?) AND (ITEMS.Item_Record<>'')".
            strsql = "SELECT DISTINCT ITEMS.Item_Record FROM ITEMS,GROUPS WHERE ITEMS.GROUPID=GROUPS.CODE AND (ITEMS.NAME=? OR ITEMS.NAME=?) and (ITEMS.GROUPID like " & Rec_group & scWT & ")"


            If ItemPXFS = "录入" Then
                strsql = strsql + ""
            Else
                strsql = strsql + ""
            End If
            Dim conn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & OpenFileName)

            Dim mydata As New DataSet
            Dim MyDatacommand As New OleDb.OleDbDataAdapter
            conn.Open()
            MyDatacommand = New OleDb.OleDbDataAdapter(strsql, conn)
            ' OleDb binds "?" by position, so these calls must stay in query order: NowItem for
            ' both NAME tests, then Rec_value for the group test.
            MyDatacommand.SelectCommand.Parameters.AddWithValue("?", NowItem)
            MyDatacommand.SelectCommand.Parameters.AddWithValue("?", NowItem)
            MyDatacommand.SelectCommand.Parameters.AddWithValue("?", Rec_value)
            MyDatacommand.Fill(mydata, "newitem")
            conn.Close()

            Dim zdl_len As Integer
            zdl_len = mydata.Tables("newitem").Rows.Count

            If zdl_len = 0 Then
                Return ""
            Else
                Return CType(mydata.Tables("newitem").Rows(0).Item(0), String)
            End If
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' The hover and leave handlers form pairs: hover sets the panel behind the label to
    ''' LightSkyBlue, and leave restores PowderBlue.
    ''' </summary>
    Private Sub ToolStripStatusLabel4_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel4.MouseHover
        SplitContainer6.Panel1.BackColor = Color.LightSkyBlue

    End Sub
    Private Sub ToolStripStatusLabel4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel4.MouseLeave
        SplitContainer6.Panel1.BackColor = Color.PowderBlue
    End Sub
    Private Sub ToolStripStatusLabel5_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel5.MouseHover
        SplitContainer5.Panel1.BackColor = Color.LightSkyBlue

    End Sub
    Private Sub ToolStripStatusLabel5_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel5.MouseLeave
        SplitContainer5.Panel1.BackColor = Color.PowderBlue
    End Sub

    ''' <summary>
    ''' Builds the entry list for the current ItemName, GroupName and ItemSequence, sorted by BH,
    ''' into a new Aspose.Words document.
    ''' </summary>
    Private Sub ToolStripMenuPJLItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuPJLItem.Click
        '使用智能编号按序生成PJL
        'pjl.lst
        Dim j As Integer
        Dim i As Integer
        Dim newdoc As New Aspose.Words.Document
        Dim builder As New Aspose.Words.DocumentBuilder(newdoc)
        Dim wbFilename As String
        wbFilename = Application.StartupPath & "\Temp\pjl.lst"

        builder.MoveToDocumentStart()

        Dim conn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & OpenFileName)

        Dim mydata As New DataSet
        Dim MyDatacommand As OleDb.OleDbDataAdapter

        conn.Open()
        ' Parameter order is ItemName, GroupName, Val(ItemSequence). Val turns "3" into 3 and
        ' non-numeric text into 0.
        MyDatacommand = New OleDb.OleDbDataAdapter("SELECT GROUPS.SEQUENCE,GROUPS.NAME,BH FROM GROUPS,ITEMS WHERE ITEMS.GROUPID=GROUPS.CODE AND ITEMS.NAME=? AND GROUPS.NAME=? and iTEMS.SEQUENCE=? ORDER BY BH ASC", conn)
        MyDatacommand.SelectCommand.Parameters.AddWithValue("?", ItemName)
        MyDatacommand.SelectCommand.Parameters.AddWithValue("?", GroupName)
        MyDatacommand.SelectCommand.Parameters.AddWithValue("?", Val(ItemSequence))
        MyDatacommand.Fill(mydata, "Sportifr")
        conn.Close()
        ' j is the last row index. With no rows, j is -1, the loop does not run and an empty
        ' document is saved.
        j = mydata.Tables("Sportifr").Rows.Count - 1
        Dim xbh As String
        Dim wz As String
        Dim dec_num As Object
        For i = 0 To j Step 1
            builder.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
            builder.Font.Size = 20
            builder.Font.Name = "新宋体"
            builder.Font.Bold = True
            builder.Writeln(Sportifo & "录・取录名单（秩序册）")
            builder.Font.Size = 12
            builder.Font.Name = "宋体"
            builder.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Left
            builder.Font.Bold = False

            wz = Get_ItemCJGS(ItemName, GroupName)
            ' Column 0 is GROUPS.SEQUENCE and column 1 is GROUPS.NAME mapped through IdToName.
            ' Both are shown only when they differ.
            If mydata.Tables("Sportifr").Rows(i).Item(0) <> IdToName(CType(mydata.Tables("Sportifr").Rows(i).Item(1), String)) Then
                xbh = "组别：" + mydata.Tables("Sportifr").Rows(i).Item(0) + " " + IdToName(CType(mydata.Tables("Sportifr").Rows(i).Item(1), String))
            Else
                xbh = "组别：" + IdToName(CType(mydata.Tables("Sportifr").Rows(i).Item(1), String))

            End If

            ' Column 2 is BH. PJLCX is called here for its A part and again on the next line, with
            ' identical arguments, for its B part. The IIf passes True only when ItemPXFS is "录入".
            dec_num = xbh + "  " + Sportifo + GroupName + ItemName + ItemSequence + " 编号 " + dec_cj_num(wz, mydata.Tables("Sportifr").Rows(i).Item(2), True) + "" & PJLCX(mydata.Tables("Sportifr").Rows(i).Item(2), ItemRecord, ItemRecordJB, IIf(ItemPXFS = "录入", True, False)).A & " "

            Dim cjlb As PJLIFO
            cjlb = PJLCX(mydata.Tables("Sportifr").Rows(i).Item(2), ItemRecord, ItemRecordJB, IIf(ItemPXFS = "录入", True, False))
            xbh = dec_num & cjlb.B & ""


            builder.Writeln(xbh)
            builder.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Right
            ' The timestamp is formatted yyyy-MM-dd HH:mm:ss and followed by three spaces.
            builder.Writeln(Format(Now(), "yyyy-MM-dd HH:mm:ss") + "   ")
        Next

        ' The document is saved in Doc format despite the .lst name, then Notepad opens it
        ' minimized with focus. Only save and launch errors are caught here; database errors above
        ' are not.
        Try
            newdoc.Save(wbFilename, Aspose.Words.SaveFormat.Doc)
            Shell("notepad.exe " & wbFilename, AppWinStyle.MinimizedFocus)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
        End Try

    End Sub

    Private Sub CheckBox_Num_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Num.CheckedChanged
        Dim buf As String
        buf = System.Windows.Forms.Application.StartupPath + "\config.ini"
        ' "1" is stored only when the box is checked and Can_CheckNum is True. Unchecking, or a
        ' False Can_CheckNum, both store "0".
        If CheckBox_Num.Checked = True And Can_CheckNum = True Then
            Call WriteINI("项目设置", "分组检录", "1", buf)
        Else
            Call WriteINI("项目设置", "分组检录", "0", buf)
        End If
    End Sub


    Private Sub ComboBox_C_Num_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_C_Num.SelectedIndexChanged
        Dim buf As String
        buf = System.Windows.Forms.Application.StartupPath + "\config.ini"

        ' The combobox text is stored as is, including an empty selection.
        Call WriteINI("项目设置", "随机检录项目", ComboBox_C_Num.Text, buf)

    End Sub

    Private Sub ToolStripButton_num_set_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_num_set.Click
        Dialog_CGPF.ShowDialog()
    End Sub
    Private Sub Get_Num_Pro()
        '获得参加者名单
        If ComboBox_C_Num.Text = "" Then MsgBox("没有设置数列", MsgBoxStyle.Critical, "提示")
        Dim Num_num As Integer
        Dim StrNum As String
        Num_num = 0
        StrNum = ComboBox_C_Num.Text
        Dim y As Integer = 0
        Dim j As Integer = 0
        Dim conn As OleDb.OleDbConnection
        Dim mydata As DataSet
        Dim MyDatacommand As OleDb.OleDbDataAdapter
        Dim strsql As String
        Dim ks As String
        Dim strsex As String
        strsex = getsex(GroupName)
        Check_Num_strs = ""
        Check_Cj_strs = ""
        Check_Num_Add = ""
        Check_Cj_Add = ""
        If ComboBox_C_Num.Text = "" Then Exit Sub

        ' A "混合" result from getsex stops the lookup with a message and empty strings.
        If strsex <> "混合" Then
            ks = Application.StartupPath & "\data\sports.mdb"

            conn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & ks)

            mydata = New DataSet
            conn.Open()
            mydata.Clear()
            ' Parameters bind positionally as ItemName, strsex, StrNum. Rows come back ordered by
            ' seq.
            strsql = "SELECT bh from Sportifr where ITEM=? and sex=? and different=? order by seq"

            MyDatacommand = New OleDb.OleDbDataAdapter(strsql, conn)
            MyDatacommand.SelectCommand.Parameters.AddWithValue("?", ItemName)
            MyDatacommand.SelectCommand.Parameters.AddWithValue("?", strsex)
            MyDatacommand.SelectCommand.Parameters.AddWithValue("?", StrNum)
            MyDatacommand.Fill(mydata, "num")
            conn.Close()

            Dim i2 As Integer
            y = mydata.Tables("num").Rows.Count

            ' Lists are built only when more than one row matches. A single match is treated like
            ' none and shows the message. Each value ends with "|", so two rows give "a|b|".
            If y > 1 Then
                For i2 = 0 To y - 1
                    Check_Num_strs += CType(mydata.Tables("num").Rows(i2).Item(0), String) & "|"
                    Check_Cj_strs += get_cj_num(keyGridpress(CType(mydata.Tables("num").Rows(i2).Item(1), String), ItemSJGS, True)) & "|"

                Next
                ' Clear empties the "num" table so the second Fill does not append to the first
                ' rows. Fill opens the closed connection itself and closes it again.
                mydata.Clear()
                strsql = "SELECT bh from Sportifr where ITEM=? and sex=? and different=? order by seq"

                MyDatacommand = New OleDb.OleDbDataAdapter(strsql, conn)
                MyDatacommand.SelectCommand.Parameters.AddWithValue("?", ItemName)
                MyDatacommand.SelectCommand.Parameters.AddWithValue("?", strsex)
                MyDatacommand.SelectCommand.Parameters.AddWithValue("?", StrNum)
                MyDatacommand.Fill(mydata, "num")
                conn.Close()


                j = mydata.Tables("num").Rows.Count

                If j > 1 Then
                    Dim j2 As Integer
                    For j2 = 0 To j - 1
                        Check_Num_Add += CType(mydata.Tables("num").Rows(j2).Item(0), String) & "|"
                        Check_Cj_Add += get_cj_num(keyGridpress(CType(mydata.Tables("num").Rows(j2).Item(1), String), ItemSJGS, True)) & "|"

                    Next
                    mydata.Clear()
                Else
                    Check_Num_Add = ""
                    Check_Cj_Add = ""
                End If
            Else
                Check_Num_strs = ""
                Check_Cj_strs = ""
                Check_Num_Add = ""
                Check_Cj_Add = ""
                MsgBox("没有相同数列的单位", MsgBoxStyle.Critical, "提示")
            End If


        Else
            Check_Num_strs = ""
            Check_Cj_strs = ""
            Check_Num_Add = ""
            Check_Cj_Add = ""
            MsgBox("只要按数列找单位，必须设置参赛性别！", MsgBoxStyle.Critical, "提示")
        End If




    End Sub

    Private Sub Grid1_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseUp
        Dim hang As Integer
        hang = Grid1.ActiveCell.Row
        ' The menu opens only on a right click over a row whose column 2 is not blank and whose
        ' column 5 is not "全场". It is shifted 70 pixels below the mouse Y.
        If Trim(Grid1.Cell(hang, 2).Text) <> "" And Trim(Grid1.Cell(hang, 5).Text) <> "全场" Then
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                Me.ContextMenuStrip1.Show()
                Me.ContextMenuStrip1.Left = e.X
                Me.ContextMenuStrip1.Top = e.Y + 70
            End If
        End If
    End Sub

    Private Sub menu_weiji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_weiji.Click
        Dim hang As Integer
        ' Marks column 5 of the first selected row as "决定项目". menu_fangui does the same with
        ' "淘汰项目".
        hang = Grid1.Selection.FirstRow
        Grid1.Cell(hang, 5).Text = "决定项目"
    End Sub

    Private Sub menu_fangui_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_fangui.Click
        Dim hang As Integer
        hang = Grid1.Selection.FirstRow
        Grid1.Cell(hang, 5).Text = "淘汰项目"
    End Sub

    Private Sub CheckBox_team_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_team.CheckedChanged
        Dim buf As String
        buf = System.Windows.Forms.Application.StartupPath + "\config.ini"
        ' Panel2 visibility and the "组队比赛" key, stored as "1" or "0", always follow the checkbox
        ' together.
        If CheckBox_team.Checked Then
            Panel2.Visible = True
            Call WriteINI("项目设置", "组队比赛", "1", buf)
        Else
            Panel2.Visible = False
            Call WriteINI("项目设置", "组队比赛", "0", buf)
        End If

    End Sub
    ''' <summary>
    ''' A blank count or a count of 1 or less disables all four buttons. At index 0 only next and
    ''' end are enabled; at the last index only first and back; anywhere else all four. Example:
    ''' with 3 entries and SelectedIndex 2, first and back are on and next and end are off.
    ''' </summary>
    Private Sub set_btn()
        '判断单位个数确定切换按钮是否显示
        If Labe_allteam.Text <> "" Then
            If CInt(Labe_allteam.Text) <= 1 Then
                Btn_first.Enabled = False
                Btn_back.Enabled = False
                Btn_next.Enabled = False
                Btn_end.Enabled = False
            Else
                If go_num.SelectedIndex = 0 Then
                    Btn_first.Enabled = False
                    Btn_back.Enabled = False
                    Btn_next.Enabled = True
                    Btn_end.Enabled = True
                Else

                    If go_num.SelectedIndex = go_num.Items.Count - 1 Then
                        Btn_first.Enabled = True
                        Btn_back.Enabled = True
                        Btn_next.Enabled = False
                        Btn_end.Enabled = False
                    Else
                        Btn_first.Enabled = True
                        Btn_back.Enabled = True
                        Btn_next.Enabled = True
                        Btn_end.Enabled = True
                    End If
                End If
            End If
        Else
            Btn_first.Enabled = False
            Btn_back.Enabled = False
            Btn_next.Enabled = False
            Btn_end.Enabled = False

        End If
    End Sub

    Private Sub Btn_first_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_first.Click
        ' With an empty go_num, the search handler runs instead, passing on the same sender and
        ' event arguments.
        If go_num.Items.Count >= 1 Then
            go_num.SelectedIndex = 0
        Else
            ButtonFind_Click(sender, e)
            Exit Sub

        End If

    End Sub


End Class
End Namespace

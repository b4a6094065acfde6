' Builds a Word arrangement sheet of competition items. MakeWord_ItemList2 reads every ItemProgam
' row, writes a numbered group heading and a sub-heading whenever neighbouring rows differ, and
' passes each row to WriteWord_ItemTable with a per-heading sequence number and the quota from
' get_LQMC. Every query opens its own OleDb connection to the database named by
' ConnectionForAccess plus ModuleMain.OpenFileName. Output goes through the shared oWordApplic
' writer and oDoc, and the shared Now_line counter grows with each heading so the trial check can
' stop output. Get_sc, get_TemNum, get_Tem_Number and getMaxdc are lookups over GroupName, [Group]
' and ItemName.
Imports System.Data.OleDb
Imports Aspose.Words

Namespace drareno
Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every connection in this file is this prefix with ModuleMain.OpenFileName appended, so all
    ''' queries target the database file chosen at runtime.
    ''' </summary>
    Private Const ConnectionForAccess As String = ConnStr1

    Private Sub MakeWord_ItemList2()
        '-----以下是生成项目称分类成绩WORD文件-----
        oWordApplic.MoveToDocumentEnd()
        ' Continuous section start and restarted page numbering; the same settings are applied
        ' again before each heading below.
        oDoc.FirstSection.PageSetup.SectionStart = SectionStart.Continuous
        oDoc.FirstSection.PageSetup.RestartPageNumbering = True
        oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Left

        Dim i As Integer, conn As OleDbConnection, MaxNum_Group As Integer
        Dim pzp1() As String
        '-----获取openfiledialg.filename产生绝对路径的连接
        Dim conn2 As OleDbConnection
        Conn2 = New OleDbConnection(ConnectionForAccess & ModuleMain.OpenFileName)
        Dim adec = New DataSet
        Dim dbFilePath As String = Application.StartupPath & "\sportifo.mdf"
        conn = New OleDbConnection
        conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dbFilePath


        oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
        ' Font size and face come from NumericUpDown1 and ComboBox1, so the title and headings
        ' follow the user's choice on the form.
        oWordApplic.Font.Size = NumericUpDown1.Value
        oWordApplic.Font.Name = ComboBox1.Text
        oWordApplic.RowFormat.Height = 28
        oWordApplic.Writeln("项目：" + Sportifo + "分类编排表")

        Dim t As Boolean, j As Integer, p As Integer

        '-----获取组别数

        Dim Fz() As String = Split(allgroupnames(), ",")
        '-----------获取性别、类型分组成绩----
        conn2.Open()
        Try
        Dim commspl As OleDbCommand
        Dim Sqlstr As String
        ' Both drops run on the open conn2 before the select; if either throws, the exception
        ' leaves through the Finally, which closes conn2, and nothing beyond the title is written.
        Sqlstr = "DROP TABLE one_team"
        commspl = New OleDbCommand(Sqlstr, conn2)
        commspl.ExecuteNonQuery()


        Sqlstr = "DROP TABLE one_team_group"
        commspl = New OleDbCommand(Sqlstr, conn2)
        commspl.ExecuteNonQuery()

        Dim gr() As DataRow
        Dim rowsobj As DataRowCollection
        Dim oData As DataTable
        Dim dataRows As DataRow()
        Dim Count As Integer, w As Integer
        Dim pro_type As String, pro_num As String, pro_tname As String, Article_num As Integer, Article_name As String
        ' Headings are decided only by comparing neighbouring rows, so they follow this sort
        ' order; a key that recurs in separate runs gets a new heading each time.
        Sqlstr = "select * from ItemProgam order by Article_num,Start_Time"
        adec.Clear()
        Dim dataAdapter2 = New OleDbDataAdapter(Sqlstr, conn2)
        dataAdapter2.Fill(adec, "one_team")
        ' Count is the last row index; an empty result gives -1 and the whole loop is skipped.
        Count = adec.Tables("one_team").Rows.Count - 1

        Dim Filed_name As String, Group_name As String, Item_num As String, Item_name As String, DataInfo As String, Num_xh As String


        Dim pzp_line As Integer, f As String, w_type As String
        pro_type = ""
        Group_name = ""
        ' Article_num here is a local running counter for the "组别N" headings, so the first heading
        ' written is 组别1.
        Article_num = 0

        If Count >= 0 Then
            ' Filed_name joins column 3, a full-width "（" and column 7; a null column 7 makes it
            ' empty. DataInfo starts as column 8 of the first row.
            If IsDBNull(adec.Tables("one_team").Rows(0).Item(7)) Then
                Filed_name = ""
            Else
                Filed_name = adec.Tables("one_team").Rows(0).Item(3) & "（" & adec.Tables("one_team").Rows(0).Item(7)
            End If
            If IsDBNull(adec.Tables("one_team").Rows(0).Item(8)) Then
                DataInfo = ""
            Else
                DataInfo = adec.Tables("one_team").Rows(0).Item(8)
            End If
            ProgressBar1.Maximum = Count
            Dim Temp_num As Integer
            For i = 0 To Count
                ProgressBar1.Value = i
                ' DoEvents lets the form repaint and the progress bar update during a long export.
                Application.DoEvents()

                '-----换组首-----
                If Filed_name <> pro_type Then
                    ' On the first pass pro_type is "", so a heading appears unless the first
                    ' row's column 7 is null. Later passes compare the next row's key with the
                    ' current one: keys "A（x", "A（x", "B（y" give 组别1 before row 0 and 组别2 before
                    ' row 2.
                    Article_num = Article_num + 1
                    oWordApplic.MoveToDocumentEnd()
                    oDoc.FirstSection.PageSetup.SectionStart = SectionStart.Continuous
                    oDoc.FirstSection.PageSetup.RestartPageNumbering = True
                    oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                    oWordApplic.Font.Size = NumericUpDown1.Value
                    oWordApplic.Font.Name = ComboBox1.Text
                    oWordApplic.RowFormat.Height = 28
                    oWordApplic.Writeln("组别" & Article_num & "：" & Filed_name)
                    Now_line = Now_line + 1

                    ' Numbering restarts at 1 under each new heading.
                    Temp_num = 0
                End If

                ' Only the first two characters are compared: DataInfo "ABcd" after Group_name
                ' "ABef" writes no sub-heading, while "ACef" would. A sub-heading also resets the
                ' numbering.
                If Strings.Left(DataInfo, 2) <> Strings.Left(Group_name, 2) Then
                    oWordApplic.MoveToDocumentEnd()
                    oDoc.FirstSection.PageSetup.SectionStart = SectionStart.Continuous
                    oDoc.FirstSection.PageSetup.RestartPageNumbering = True
                    oWordApplic.ParagraphFormat.Alignment = ParagraphAlignment.Center
                    oWordApplic.Font.Size = NumericUpDown1.Value
                    oWordApplic.Font.Name = ComboBox1.Text
                    oWordApplic.RowFormat.Height = 28
                    oWordApplic.Writeln(DataInfo)
                    Now_line = Now_line + 1
                    Temp_num = 0
                End If
                pro_num = adec.Tables("one_team").Rows(i).Item(2)
                Item_num = adec.Tables("one_team").Rows(i).Item(0)
                Item_name = adec.Tables("one_team").Rows(i).Item(1)
                ' A null column 8 stops the export with a message; Return still runs the Finally,
                ' so conn2 is closed.
                If IsDBNull(adec.Tables("one_team").Rows(i).Item(8)) Then
                    MsgBox("缺少项目信息", MsgBoxStyle.Critical, "温馨提示")
                    Return
                End If
                Group_name = adec.Tables("one_team").Rows(i).Item(8)

                '-----获取项目类型
                If InStr(Group_name, "全体人员") > 0 Then
                    ' The type is the name up to "(": "AB(C)" gives 3, so the type is "AB". A name
                    ' with no "(" is its own type.
                    pzp_line = InStr(Item_name, "(")
                    If pzp_line = 0 Then pzp_line = Len(Item_name) + 1
                    w_type = Strings.Left(Item_name, pzp_line - 1)
                Else
                    w_type = Item_name
                End If

                ' Item_num is passed as get_LQMC's Article_num filter and w_type as its Item_num
                ' filter.
                MaxNum_Group = get_LQMC(Item_num, w_type)
                '-----项目序号
                Temp_num = Temp_num + 1
                ' Num_xh is column 9, or "" when that cell is null.
                Num_xh = IIf(IsDBNull(adec.Tables("one_team").Rows(i).Item(9)), "", adec.Tables("one_team").Rows(i).Item(9))
                ' The fifth argument is the sequence number followed by a comma, e.g. "3,".
                WriteWord_ItemTable(Item_num, Item_name, pro_num, Group_name, Temp_num & ",", MaxNum_Group, Num_xh)
                '-----检查是不是要退出（如果是试用软件）
                If NT888 = True Then
                    ' Once Now_line exceeds 120, output ends with a notice unless RegUserCode
                    ' equals what MD5.GetCode (or GetCode32 when NT888 is False) returns for
                    ' RegUnit and RegUsername.
                    If RegUserCode <> MD5.GetCode(RegUnit, RegUsername) And Now_line > 120 Then
                        oWordApplic.MoveToDocumentEnd()
                        oWordApplic.Writeln("试用软件，打印名单数有限...")
                        Return
                    End If
                Else
                    If RegUserCode <> MD5.GetCode32(RegUnit, RegUsername) And Now_line > 120 Then
                        oWordApplic.MoveToDocumentEnd()
                        oWordApplic.Writeln("试用软件，打印名单数有限...")
                        Return
                    End If
                End If

                ' For every row but the last, pro_type and Group_name take the current row while
                ' Filed_name and DataInfo take the next row, so the checks at the top of the next
                ' pass see a change between neighbours.
                If i < Count Then
                    If IsDBNull(adec.Tables("one_team").Rows(i).Item(7)) Then
                        pro_type = ""
                    Else
                        pro_type = adec.Tables("one_team").Rows(i).Item(3) & "（" & adec.Tables("one_team").Rows(i).Item(7)
                    End If
                    If IsDBNull(adec.Tables("one_team").Rows(i + 1).Item(7)) Then
                        Filed_name = ""
                    Else
                        Filed_name = adec.Tables("one_team").Rows(i + 1).Item(3) & "（" & adec.Tables("one_team").Rows(i + 1).Item(7)
                    End If

                    If IsDBNull(adec.Tables("one_team").Rows(i).Item(8)) Then
                        Group_name = ""
                    Else
                        Group_name = adec.Tables("one_team").Rows(i).Item(8)
                    End If
                    If IsDBNull(adec.Tables("one_team").Rows(i + 1).Item(8)) Then
                        DataInfo = ""
                    Else
                        DataInfo = adec.Tables("one_team").Rows(i + 1).Item(8)
                    End If
                End If
            Next
        End If

        Finally
            conn2.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns tz_Num of the first matching ItemProgam row; with no row or a null value it shows a
    ''' message and returns 6. Untyped parameters make both inputs and the result Object, and &amp;
    ''' "" turns Nothing into "".
    ''' </summary>
    Private Function get_LQMC(ByVal Pro_Group, ByVal Pro_Item)
        Dim DataAdapter As OleDbDataAdapter, v As Integer
        Dim adecProgram As DataSet
        Dim Tz As String
        Tz = "select tz_Num from ItemProgam where Article_num=? and Item_num=?"
        Dim cn1 As OleDbConnection = New OleDbConnection(ConnectionForAccess & ModuleMain.OpenFileName)
        adecProgram = New DataSet
        adecProgram.Clear()
        DataAdapter = New OleDbDataAdapter(Tz, cn1)
        ' OleDb binds ? placeholders by position, so these AddWithValue calls must stay in
        ' placeholder order; the names are not used for matching.
        DataAdapter.SelectCommand.Parameters.AddWithValue("@Article_num", Pro_Group & "")
        DataAdapter.SelectCommand.Parameters.AddWithValue("@Item_num", Pro_Item & "")
        ' cn1 is closed here, so Fill opens it for the query and closes it again.
        DataAdapter.Fill(adecProgram, "tz_num_")
        If adecProgram.Tables("tz_num_").Rows.Count > 0 Then
            If IsDBNull(adecProgram.Tables("tz_num_").Rows(0).Item(0)) Then
                MsgBox(Pro_Group & Pro_Item & "项目晋级名额未定义！请<点击录入晋级数据>菜单进行设置。", MsgBoxStyle.Critical, "温馨提示")
                get_LQMC = 6
            Else
                get_LQMC = adecProgram.Tables("tz_num_").Rows(0).Item(0)
            End If
        Else
            MsgBox(Pro_Group & Pro_Item & "项目晋级名额未定义！请<点击录入晋级数据>菜单进行设置。", MsgBoxStyle.Critical, "温馨提示")
            get_LQMC = 6
        End If
        cn1.Close()
    End Function
    ''' <summary>
    ''' Joins every matching Fz_name with a leading comma: rows "a" and "b" give ",a,b", no rows
    ''' give "".
    ''' </summary>
    Private Function Get_sc(ByVal Group_name As String, ByVal Item_name As String) As String
        Dim dataAdapter2 As OleDbDataAdapter, k As Integer, w_type As String, j As Integer
        Dim cn1 As OleDbConnection = New OleDbConnection(ConnectionForAccess & ModuleMain.OpenFileName)
        Dim adecProgram = New DataSet
        Dim Tz As String
        Tz = "select Fz_name from GroupName where Item=? and Item_name=?"

        adecProgram.Clear()
        cn1.Open()

        dataAdapter2 = New OleDbDataAdapter(Tz, cn1)
        ' If(x, "") sends "" instead of Nothing as the parameter value.
        dataAdapter2.SelectCommand.Parameters.AddWithValue("@Item", If(Group_name, ""))
        dataAdapter2.SelectCommand.Parameters.AddWithValue("@Item_name", If(Item_name, ""))
        dataAdapter2.Fill(adecProgram, "one_team_group")
        cn1.Close()
        w_type = ""
        j = adecProgram.Tables("one_team_group").Rows.Count
        If j > 0 Then
            For k = 0 To j - 1
                w_type = w_type & "," & adecProgram.Tables("one_team_group").Rows(k).Item(0)
            Next
        End If

        Get_sc = w_type
    End Function
    ''' <summary>
    ''' Returns how many [Group] rows match all four values; the brackets are needed because Group
    ''' is a reserved SQL word. Item_type filters Fz_name, Item_group filters Item and Item_Fz
    ''' filters LiBie.
    ''' </summary>
    Private Function get_TemNum(ByVal Item_group As String, ByVal Item_name As String, ByVal Item_type As String, ByVal Item_Fz As String)
        Dim DataAdapter As OleDbDataAdapter, dbFilePath As String, v As Integer
        Dim sqlText_File As String
        Dim conn0 As OleDbConnection = New OleDbConnection(ConnectionForAccess & ModuleMain.OpenFileName)
        Dim ds As DataSet = New DataSet
        sqlText_File = "SELECT * FROM [Group]                 WHERE Fz_name=? AND Item=? AND Item_name=? AND LiBie = ?"
        ds.Clear()

        conn0.Open()
        DataAdapter = New OleDbDataAdapter(sqlText_File, conn0)
        DataAdapter.SelectCommand.Parameters.AddWithValue("@Fz_name", If(Item_type, ""))
        DataAdapter.SelectCommand.Parameters.AddWithValue("@Item", If(Item_group, ""))
        DataAdapter.SelectCommand.Parameters.AddWithValue("@Item_name", If(Item_name, ""))
        DataAdapter.SelectCommand.Parameters.AddWithValue("@LiBie", If(Item_Fz, ""))
        ' The padded table name is only the DataSet key and must be repeated exactly when the
        ' table is read back.
        DataAdapter.Fill(ds, "Group                 ")
        conn0.Close()
        get_TemNum = ds.Tables("Group                 ").Rows.Count
    End Function

    ''' <summary>
    ''' Returns the first matching Max_num from ItemName, or 1 when that value is null. CInt rounds
    ''' half to even, so 2.5 becomes 2.
    ''' </summary>
    Private Function get_Tem_Number(ByVal Item_group As String, ByVal Item_name As String, ByVal Item_type As String)
        Dim DataAdapter As OleDbDataAdapter, dbFilePath As String, v As Integer
        Dim sqlText_File As String
        Dim conn0 As OleDbConnection = New OleDbConnection(ConnectionForAccess & ModuleMain.OpenFileName)
        Dim ds As DataSet = New DataSet
        sqlText_File = "SELECT Max_num FROM ItemName where Item=?  AND Item_name=?    and Remark = ?"
        '-----获取最大限定值
        ds.Clear()
        conn0.Open()
        DataAdapter = New OleDbDataAdapter(sqlText_File, conn0)
        DataAdapter.SelectCommand.Parameters.AddWithValue("@Item", If(Item_group, ""))
        DataAdapter.SelectCommand.Parameters.AddWithValue("@Item_name", If(Item_name, ""))
        DataAdapter.SelectCommand.Parameters.AddWithValue("@Remark", If(Item_type, ""))
        DataAdapter.Fill(ds, "Group                 ")
        conn0.Close()
        If IsDBNull(ds.Tables("Group                 ").Rows(0).Item(0)) Then
            get_Tem_Number = 1
        Else
            get_Tem_Number = CInt(ds.Tables("Group                 ").Rows(0).Item(0))
        End If


    End Function


    ''' <summary>
    ''' Same Max_num lookup with Remark first in the SQL, so the parameters are added in that order.
    ''' Int rounds down, so 7.9 gives 7.
    ''' </summary>
    Private Function getMaxdc(ByVal Item_group As String, ByVal Item_name As String, ByVal Item_type As String, ByVal pro_type As String) As Integer
        Dim deTemp As Integer, TempNum As Integer
        Dim dataAdapter2 As OleDbDataAdapter
        Dim cn1 As OleDbConnection
        Dim Tz As String
        Tz = "SELECT Max_num FROM ItemName where Remark = ? AND Item=? AND Item_name=?"
        '-----获取最大限定值
        cn1 = New OleDbConnection(ConnectionForAccess & ModuleMain.OpenFileName)
        Dim adecProgram = New DataSet
        adecProgram.Clear()
        cn1.Open()
        dataAdapter2 = New OleDbDataAdapter(Tz, cn1)
        dataAdapter2.SelectCommand.Parameters.AddWithValue("@Remark", If(Item_type, ""))
        dataAdapter2.SelectCommand.Parameters.AddWithValue("@Item", If(Item_group, ""))
        dataAdapter2.SelectCommand.Parameters.AddWithValue("@Item_name", If(Item_name, ""))
        dataAdapter2.Fill(adecProgram, "Group                 ")
        cn1.Close()
        ' deTemp is the row count minus 1. The first Max_num is used whenever a row matches;
        ' with no rows, deTemp is -1 and the result is 8.
        deTemp = adecProgram.Tables("Group                 ").Rows.Count - 1
        If deTemp >= 0 Then
            TempNum = Int(adecProgram.Tables("Group                 ").Rows(0).Item(0))
        Else
            TempNum = 8
        End If
        cn1.Close()
        Return TempNum
    End Function

End Class
End Namespace

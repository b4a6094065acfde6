' Builds a Word listing of groups and their members' entries from two Access databases, writing
' through oWordApplic into oDoc. The groupdb rows for each "#"-separated group come from the
' database at OpenFileName. For "man" rows, checked-in people are read from a per-row table in
' Resultdb.mdb. Each entry list from Get_sc is filtered and passed to WriteWord_ItemTable. A
' second pass repeats the group loop under a new heading, but without the per-table branch.
' Now_line and the registration fields are shared state, and they can end the whole method early.
Imports System.Data.OleDb

Namespace drareno
Partial Public Class ItemProgamList
    Inherits System.Windows.Forms.Form

    ' 未注册版超过 120 行时写在文末（与 ItemProgamList.EventArrangementDocument 的提示相同）
    Private Const strRetValue As String = "试用软件，打印名单数有限..."

    ''' <summary>
    ''' Expects oDoc, oWordApplic, OpenFileName and allgroupnames to be set. Every Exit Sub below
    ''' leaves the document partly written, and the second pass then never runs.
    ''' </summary>
    Private Sub MakeWord_ItemList1() '把数据库信息提取到指定的word
        oWordApplic.MoveToDocumentEnd()
        ' Makes the first section continue on the same page, with page numbers restarted.
        oDoc.FirstSection.PageSetup.SectionStart = Aspose.Words.SectionStart.Continuous
        oDoc.FirstSection.PageSetup.RestartPageNumbering = True
        oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Left

        Dim i_count As Integer
        Dim jj, j_count As Integer
        Dim r_count As Integer
        Dim sArray2() As String

        Dim cn As OleDb.OleDbConnection
        Dim dr As OleDbDataAdapter
        Dim sArray() As String
        Dim sc_list As String
        Dim name1, mygroupgender As String
        ' cn1 reads groupdb from the user-chosen file. cn points at data\data\Resultdb.mdb under
        ' the startup folder and serves only the per-row tables.
        Dim cn1 As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + OpenFileName)
        Dim ds As New DataSet
        Dim ConnectionString11 As String
        ConnectionString11 = Application.StartupPath + "\data\data\Resultdb.mdb"
        cn = New System.Data.OleDb.OleDbConnection
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + ConnectionString11

        oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
        oWordApplic.Font.Size = HeadFontSize
        oWordApplic.Font.Name = HeadFont
        oWordApplic.Font.Bold = isbold
        oWordApplic.RowFormat.Height = 28
        oWordApplic.Writeln(vbTab + vbTab + Sportifo + "田径项目组和成员名单")        'Word插入
        ' The heading counts toward the 120-line limit tested inside the loops.
        Now_line += 1

        ' allgroupnames() is "#"-separated. Empty pieces, such as a trailing "#", are skipped
        ' inside the loop.
        sArray2 = Split(allgroupnames(), "#")
        If sArray2.Length > 0 Then
            ' Value runs from 0 to Length-1, so the bar stops one short of Maximum. For "A#B#",
            ' there are 3 pieces, the values are 0, 1 and 2, and Maximum is 3.
            ProgressBar1.Maximum = sArray2.Length
            Dim i As Integer
            For i = 0 To UBound(sArray2)
                ProgressBar1.Value = i
                Application.DoEvents()
                If sArray2(i) <> "" Then
                    If sArray2(i) <> "" Then
                        Dim mygroup As String
                        Dim cStr2 As String
                        mygroup = sArray2(i)
                        cStr2 = "select * from groupdb where [group]=?"
                        ' ds is reused for every group, so its rows are cleared first. Otherwise
                        ' Rows.Count would include earlier groups.
                        ds.Clear()
                        dr = New OleDb.OleDbDataAdapter(cStr2, cn1)
                        ' OleDb parameters are positional, so the "?" name is ignored and only the
                        ' order counts.
                        dr.SelectCommand.Parameters.AddWithValue("?", mygroup)
                        dr.Fill(ds, "groupdb")
                        i_count = ds.Tables("groupdb").Rows.Count - 1
                        For j = 0 To i_count
                            If NT888 = True Then
                                ' The limit is checked before every row. Once Now_line is over 120
                                ' and RegUserCode differs from MD5.GetCode (or GetCode32 when
                                ' NT888 is False), strRetValue is appended at the document end and
                                ' the whole method returns.
                                If (RegUserCode <> MD5.GetCode(RegUnit, RegUsername)) And (Now_line > 120) Then
                                    oWordApplic.MoveToDocumentEnd()
                                    oWordApplic.Writeln(vbTab + vbTab + strRetValue)
                                    Exit Sub
                                End If
                            Else
                                If (RegUserCode <> MD5.GetCode32(RegUnit, RegUsername)) And (Now_line > 120) Then
                                    oWordApplic.MoveToDocumentEnd()
                                    oWordApplic.Writeln(vbTab + vbTab + strRetValue)
                                    Exit Sub
                                End If
                            End If
                            ' Every row of the group gets r_id from the first row. With no rows,
                            ' i_count is -1 and this loop does not run.
                            r_count = ds.Tables("groupdb").Rows(0).Item("r_id")
                            ' A null first column in the first row shows a message box and ends
                            ' the whole method, not just this group.
                            If IsDBNull(ds.Tables("groupdb").Rows(0).Item(0)) Then
                                mygroupgender = ""
                                MsgBox("该组没人", MsgBoxStyle.Critical, "警告")
                                Exit Sub
                            Else
                                name1 = ds.Tables("groupdb").Rows(j).Item(0)
                                mygroupgender = ds.Tables("groupdb").Rows(j).Item(1)
                            End If
                            If mygroupgender = "man" Then
                                Dim ds2 As New DataSet
                                Dim dr2 As OleDb.OleDbDataAdapter
                                ' Only rows with 报到 = True are read. The table name is name1 plus
                                ' "db", bracketed by QuoteTableName.
                                dr2 = New OleDb.OleDbDataAdapter("select 姓名 from " + QuoteTableName(name1 + "db") + " where  报到 = True", cn)
                                dr2.Fill(ds2, "mandb")
                                cn.Close()
                                j_count = ds2.Tables("mandb").Rows.Count - 1
                                For jj = 0 To j_count
                                    Dim newname As String
                                    ' name1 "A" and person "B" give "A.B", which is then the key
                                    ' for Get_sc and lastsc.
                                    newname = name1 + "." & ds2.Tables("mandb").Rows(jj).Item(0)
                                    mygroupgender = ds2.Tables("mandb").Rows(jj).Item(1)
                                    sc_list = Get_sc(mygroup, newname)
                                    If sc_list = "" Then
                                        ' A missing entry list here raises a message box for each
                                        ' person. The other branch only logs to RichTextBox1.
                                        MsgBox(mygroup + newname + "未报名", MsgBoxStyle.Critical, "警告")
                                    Else
                                        ' Get_sc returns "$"-separated entries, and empty pieces
                                        ' are skipped. For example, "铁饼$" yields "铁饼" and "".
                                        sArray = Split(sc_list, "$")
                                        For k = 0 To UBound(sArray)
                                            If sArray(k) <> "" Then
                                                ' And binds tighter than Or, so this reads as 100米跨栏
                                                ' Or 铁饼 Or (铁球 And lastsc = ""). Only 铁球 depends on
                                                ' lastsc.
                                                If sArray(k) = "100米跨栏" Or sArray(k) = "铁饼" Or sArray(k) = "铁球" _
                                                And lastsc(newname, mygroup, sArray(k)) = "" Then
                                                    WriteWord_ItemTable(mygroup, newname, sArray(k), mygroupgender, "", r_count, "")
                                                End If
                                            End If
                                        Next
                                    End If
                                Next
                            Else
                                ' Rows other than "man" use name1 itself as the person key, with
                                ' no table lookup.
                                sc_list = Get_sc(mygroup, name1)
                                If sc_list = "" Then
                                    RichTextBox1.AppendText(mygroup + name1 + "未报名" + vbCrLf)
                                    ' Jumps to Next j, which skips the rest of this row.
                                    GoTo 10
                                Else
                                    sArray = Split(sc_list, "$")
                                End If
                                For kk = 0 To UBound(sArray)
                                    If sArray(kk) <> "" Then
                                        If sArray(kk) = "100米跨栏" Or sArray(kk) = "铁饼" Or sArray(kk) = "铁球" _
                                        And lastsc(name1, mygroup, sArray(kk)) = "" Then
                                            WriteWord_ItemTable(mygroup, name1, sArray(kk), mygroupgender, "", r_count, "")
                                        End If
                                    End If
                                Next
                            End If
10:                     Next j
                    End If
                End If
            Next i
            oWordApplic.ParagraphFormat.Alignment = Aspose.Words.ParagraphAlignment.Center
            ' The second heading takes its size and font from NumericUpDown1 and ComboBox1 instead
            ' of HeadFontSize and HeadFont. Bold keeps the value set earlier, and Now_line is not
            ' raised.
            oWordApplic.Font.Size = NumericUpDown1.Value
            oWordApplic.Font.Name = ComboBox1.Text
            oWordApplic.RowFormat.Height = 28
            oWordApplic.Writeln(vbTab + vbTab + Sportifo + "田径项目组和成员名单")        'Word插入

            ProgressBar1.Maximum = sArray2.Length
            ' The second pass reruns the same group query. Every row, "man" rows included, is
            ' handled by name1 directly.
            For i = 0 To UBound(sArray2) '处理所有单位
                ProgressBar1.Value = i
                Application.DoEvents()
                If sArray2(i) <> "" Then '分组处理
                    If sArray2(i) <> "" Then
                        Dim mygroup As String
                        Dim cStr2 As String
                        mygroup = sArray2(i)
                        cStr2 = "select * from groupdb where [group]=?"
                        ds.Clear()
                        dr = New OleDb.OleDbDataAdapter(cStr2, cn1)
                        dr.SelectCommand.Parameters.AddWithValue("?", mygroup)
                        dr.Fill(ds, "groupdb")
                        i_count = ds.Tables("groupdb").Rows.Count - 1
                        For j = 0 To i_count
                            If NT888 = True Then
                                If (RegUserCode <> MD5.GetCode(RegUnit, RegUsername)) And (Now_line > 120) Then
                                    oWordApplic.MoveToDocumentEnd()
                                    oWordApplic.Writeln(vbTab + vbTab + strRetValue)
                                    Exit Sub
                                End If
                            Else
                                If (RegUserCode <> MD5.GetCode32(RegUnit, RegUsername)) And (Now_line > 120) Then
                                    oWordApplic.MoveToDocumentEnd()
                                    oWordApplic.Writeln(vbTab + vbTab + strRetValue)
                                    Exit Sub
                                End If
                            End If
                            ' As in the first pass, r_id from row 0 applies to all rows of the
                            ' group.
                            r_count = ds.Tables("groupdb").Rows(0).Item("r_id")
                            If IsDBNull(ds.Tables("groupdb").Rows(0).Item(0)) Then
                                mygroupgender = ""
                                MsgBox("该组没人", MsgBoxStyle.Critical, "警告")
                                Exit Sub
                            Else
                                name1 = ds.Tables("groupdb").Rows(j).Item(0)
                                mygroupgender = ds.Tables("groupdb").Rows(j).Item(1)
                            End If
                            sc_list = Get_sc(mygroup, name1)
                            If sc_list = "" Then
                                RichTextBox1.AppendText(mygroup + name1 + "未报名" + vbCrLf)
                                ' Skips to Next j, so the next row of the group is processed.
                                GoTo 20
                            Else
                                sArray = Split(sc_list, "$")
                            End If
                            For k = 0 To UBound(sArray)
                                If sArray(k) <> "" Then
                                    ' Same precedence as above: lastsc only gates 铁球.
                                    If sArray(k) = "100米跨栏" Or sArray(k) = "铁饼" Or sArray(k) = "铁球" _
                                    And lastsc(name1, mygroup, sArray(k)) = "" Then
                                        WriteWord_ItemTable(mygroup, name1, sArray(k), mygroupgender, "", r_count, "")
                                    End If
                                End If
                            Next
20:                     Next j
                    End If
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Wraps a table name in brackets for Jet SQL. Any "[" or "]" is rejected so the name cannot
    ''' end the bracket early. "Adb" becomes "[Adb]", while "A]db" throws ArgumentException.
    ''' </summary>
    Private Shared Function QuoteTableName(ByVal tableName As String) As String
        If tableName.IndexOfAny(New Char() {"["c, "]"c}) >= 0 Then
            Throw New ArgumentException("Invalid table name: " + tableName)
        End If
        Return "[" + tableName + "]"
    End Function


End Class
End Namespace

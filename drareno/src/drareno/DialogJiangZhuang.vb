' Lists the top-ranked results of one item and group from an Access table in a grid, then
' mail-merges those rows into a Word template with Aspose.Words and opens the result in Word. Load
' restores the rank limit, the remarks option and the template path, then calls GridAdd. Changing
' the rank limit calls GridAdd again. GridAdd fills Grid1 from the database, GetJZdata turns the
' grid back into a DataTable, and Button1 merges that table into the template. The template path
' and the remarks option are kept in lrxm.ini in the startup folder, so both survive between
' sessions.
Imports Aspose.Cells
Imports Aspose.Words
Namespace drareno
Public Class DialogJiangZhuang


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    ''' <summary>
    ''' Read only by GridAdd: when False, every row takes the individual path, even rows whose
    ''' column 4 contains an underscore.
    ''' </summary>
    Public jz_type As Boolean
    Private Sub DialogJiangZhuang_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only 1 to 23 is accepted; for example, an ItemLQMC of 30 gives 3. Assigning Value raises
        ' ValueChanged when it changes, so GridAdd may already run here before the call at the end
        ' of Load.
        If ItemLQMC >= 1 And ItemLQMC < 24 Then
            NumericUpDown1.Value = ItemLQMC
        Else
            NumericUpDown1.Value = 3
        End If


        Grid1.NullText = ""
        Label1.Text = GroupName + ItemName + ItemSequence
        Dim open_path As String = Application.StartupPath & "\lrxm.ini"


        ' CheckBox4_CheckedChanged stores "1" or "0" under this key. Assigning Checked here raises
        ' that handler, which writes the same value back.
        CheckBox4.Checked = GetINI("xm", "only_remark", False, open_path)
        Dim wjmhz As String = GetINI("jz", "filedoc", Application.StartupPath & "\jz_mb_test.doc", open_path)

        ' A stored path whose file no longer exists falls back to the default template in the
        ' startup folder.
        If IO.File.Exists(wjmhz) Then
            TextFileName.Text = wjmhz
        Else
            TextFileName.Text = Application.StartupPath & "\jz_mb_test.doc"
        End If


        GridAdd()
    End Sub
    Private Sub GridAdd()

        Dim numb As Integer = CInt(NumericUpDown1.Value)

        Dim arrStr() As String
        Dim arrNames() As String
        Dim dvCount_s As String
        Dim i As Integer
        Dim i1, i2 As Integer
        Dim str As String


        '--------------------------------
        Dim dataadapter As OleDb.OleDbDataAdapter

        Dim OleDbconnection As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OpenFileName)
        Dim dataset As DataSet = New DataSet
        OleDbconnection.Open()

        ' "< numb + 1" keeps ModSequence up to numb inclusive, so with numb 3 every row ranked 1
        ' to 3 is read, including ties.
        dataadapter = New OleDb.OleDbDataAdapter("Select * from " & ItemName & "_" & GroupName & _
                                          " WHERE ModSequence < " & numb + 1 & " ORDER BY ModSequence", OleDbconnection)
        Dim AllPhotoNames As String = Get_ItemCJGS(ItemName, GroupName)

        dataadapter.Fill(dataset, "MyTable")
        ' i_recount is the last row index and is -1 for an empty result. In that case the block
        ' below is skipped and Grid1 keeps whatever rows it showed before.
        Dim i_recount As Integer = dataset.Tables("MyTable").Rows.Count - 1

        If i_recount >= 0 Then
            If isAllItem = False And CheckBox4.Checked = True Then
                ' This holds when the row count is at most the limit; for example, with a limit of
                ' 3 and two rows, i_recount 1 < 3 starts the top-up query.
                If i_recount < NumericUpDown1.Value Then
                    '补齐
                    Dim i_last_sc As String = lastsc(ItemName, GroupName, ItemSequence)


                    ' Column 3 of the last fetched row sets the lower bound of the top-up range.
                    Dim last_num As Integer = CInt(dataset.Tables("MyTable").Rows(i_recount).Item(3))


                    dataadapter = New OleDb.OleDbDataAdapter("Select * from " & ItemName & "_" & GroupName & _
                                                      " WHERE ModSequence >= " & last_num & " AND ModSequence <= " & Int(NumericUpDown1.Value) _
                                                      & " AND Remarks <= ?", OleDbconnection)
                    ' Jet binds "?" by position. A Nothing from lastsc is sent as an empty string.
                    dataadapter.SelectCommand.Parameters.AddWithValue("?", If(i_last_sc, ""))

                    ' Filling the same table name appends the new rows after the existing ones
                    ' instead of replacing them.
                    dataadapter.Fill(dataset, "MyTable")
                    ' Recounted so the loop below also covers the appended rows.
                    i_recount = dataset.Tables("MyTable").Rows.Count - 1
                End If

            End If

            OleDbconnection.Close()
            ' Setting Rows to 1 discards earlier data and keeps only the header row. Column 0
            ' stays unlabeled.
            Grid1.Rows = 1
            Grid1.Cols = 11
            Grid1.Cell(0, 1).Text = "姓 名"
            Grid1.Cell(0, 2).Text = "项目名称"
            Grid1.Cell(0, 3).Text = "成 绩"
            Grid1.Cell(0, 4).Text = "分组代码"
            Grid1.Cell(0, 5).Text = "分组名称"
            Grid1.Cell(0, 6).Text = "项目单位"
            Grid1.Cell(0, 7).Text = "是否纪录"
            Grid1.Cell(0, 8).Text = "数据类型"
            Grid1.Cell(0, 9).Text = "打印属性"
            Grid1.Cell(0, 10).Text = "备注"
            '奖牌排序
            arrStr = {"第一名", "第二名", "第三名", "第四名", "第五名", "第六名", "第七名", "第八名", "第九名", "第十名", _
                      "第十一名", "第十二名", "第十三名", "第十四名", "第十五名", "第十六名", "第十七名", "第十八名", _
                      "第十九名", "第二十名", "第二十一名", "第二十二名", "第二十三名", "第二十四名"}


            For i = 0 To i_recount

                ' Ranks below 24 use the ordinal text at index rank-1; for example, rank 3 gives
                ' arrStr(2). Ranks of 24 and above show as digits, so the last arrStr entry is
                ' never used.
                If CInt(dataset.Tables("MyTable").Rows(i).Item(3)) < 24 Then
                    dvCount_s = arrStr(dataset.Tables("MyTable").Rows(i).Item(3) - 1)
                Else
                    dvCount_s = CStr(dataset.Tables("MyTable").Rows(i).Item(3))
                End If


                ' Team rows are those whose column 4 contains "_" while jz_type is set. A team row
                ' with a null column 6 adds nothing to the grid.
                If InStr(CStr(dataset.Tables("MyTable").Rows(i).Item(4)), "_") > 0 And jz_type = True Then
                    '团体赛

                    If Not IsDBNull(dataset.Tables("MyTable").Rows(i).Item(6)) Then
                        str = CStr(dataset.Tables("MyTable").Rows(i).Item(6))

                        If InStr(str, ",") > 0 Then

                            ' Each member gets its own grid row with the same rank and result.
                            ' Empty entries are skipped, so "12,15," yields two rows.
                            arrNames = str.Split(",")
                            For i1 = 0 To UBound(arrNames)
                                If arrNames(i1) <> "" Then
                                    ' The ten tab-separated fields fill one grid row. The tenth
                                    ' field is the marker that GetJZdata checks in column 10.
                                    Grid1.AddItem(CStr(CStr(dataset.Tables("MyTable").Rows(i).Item(0)) + vbTab _
                                                + NumToName(arrNames(i1)) + vbTab _
                                                + Sportifo + vbTab _
                                                + GroupName + vbTab _
                                                + ItemName + vbTab _
                                                + dataset.Tables("MyTable").Rows(i).Item(5) + vbTab _
                                                + dec_cj_num(AllPhotoNames, CDbl(dataset.Tables("MyTable").Rows(i).Item(2)), True) + vbTab _
                                                + dvCount_s + vbTab _
                                                + RegUnit + vbTab _
                                                + "团体赛"), True)
                                End If

                            Next
                        Else

                            ' A column 6 value without a comma is treated as a single member and
                            ' still marked as a team row.
                            Grid1.AddItem(CStr(CStr(dataset.Tables("MyTable").Rows(i).Item(0)) + vbTab _
                                   + NumToName(str) + vbTab _
                                   + Sportifo + vbTab _
                                   + GroupName + vbTab _
                                   + ItemName + vbTab _
                                   + dataset.Tables("MyTable").Rows(i).Item(5) + vbTab _
                                   + dec_cj_num(AllPhotoNames, CDbl(dataset.Tables("MyTable").Rows(i).Item(2)), True) + vbTab _
                                   + dvCount_s + vbTab _
                                   + RegUnit + vbTab _
                                                + "团体赛"), True)

                        End If
                    End If




                Else

                    ' Individual rows map column 1 through IdToName and carry the column 4 text as
                    ' the tenth field instead of the team marker.
                    Grid1.AddItem(CStr(CStr(dataset.Tables("MyTable").Rows(i).Item(0)) + vbTab _
                                + IdToName(CStr(dataset.Tables("MyTable").Rows(i).Item(1))) + vbTab _
                                + Sportifo + vbTab _
                                + GroupName + vbTab _
                                + ItemName + vbTab _
                                + dataset.Tables("MyTable").Rows(i).Item(5) + vbTab _
                                + dec_cj_num(AllPhotoNames, CDbl(dataset.Tables("MyTable").Rows(i).Item(2)), True) + vbTab _
                                + dvCount_s + vbTab _
                                + RegUnit + vbTab _
                                                + CStr(dataset.Tables("MyTable").Rows(i).Item(4))), True)
                End If

            Next

            dataadapter = Nothing
            dataset = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Copies grid rows 1 to Rows-1 into a table whose nine column names match the grid headers 1
    ''' to 9. Mail merge fills the template fields by these names.
    ''' </summary>
    Private Function GetJZdata() As DataTable
        Dim myDT As New DataTable
        myDT.Columns.Add("姓 名")
        myDT.Columns.Add("项目名称")
        myDT.Columns.Add("成 绩")
        myDT.Columns.Add("分组代码")
        myDT.Columns.Add("分组名称")
        myDT.Columns.Add("项目单位")
        myDT.Columns.Add("是否纪录")
        myDT.Columns.Add("数据类型")
        myDT.Columns.Add("打印属性")
        Dim i As Integer = 0
        For i = 1 To Grid1.Rows - 1
            ' Team rows put column 1 into both the first and second fields, so the second field
            ' never carries the column 2 text for them.
            If Grid1.Cell(i, 10).Text = "团体赛" Then
                myDT.Rows.Add(Grid1.Cell(i, 1).Text,
                             Grid1.Cell(i, 1).Text,
                             Grid1.Cell(i, 3).Text,
                             Grid1.Cell(i, 4).Text,
                             Grid1.Cell(i, 5).Text,
                             Grid1.Cell(i, 6).Text,
                             Grid1.Cell(i, 7).Text,
                             Grid1.Cell(i, 8).Text,
                            Grid1.Cell(i, 9).Text)
            Else

                myDT.Rows.Add(Grid1.Cell(i, 1).Text,
                             Grid1.Cell(i, 2).Text,
                             Grid1.Cell(i, 3).Text,
                             Grid1.Cell(i, 4).Text,
                             Grid1.Cell(i, 5).Text,
                             Grid1.Cell(i, 6).Text,
                             Grid1.Cell(i, 7).Text,
                             Grid1.Cell(i, 8).Text,
                            Grid1.Cell(i, 9).Text)


            End If


        Next
        Return myDT
    End Function

    ''' <summary>
    ''' Merges the grid contents into the chosen template, saves the result as jz_test.doc in the
    ''' startup folder and opens it in Word.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim rc As Integer
        rc = Grid1.Rows - 1

        Dim MbDoc As String = TextFileName.Text
        ' An empty path stops here with a prompt, before any file check.
        If MbDoc = "" Then
            MsgBox("请确认奖状模板", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        If IO.File.Exists(MbDoc) Then
            Dim doc0 As Aspose.Words.Document = New Aspose.Words.Document(MbDoc)
            ' Aspose.Words MailMerge.Execute with a DataTable fills the template's merge fields
            ' once for each table row, matching fields to columns by name.
            doc0.MailMerge.Execute(GetJZdata())
            Try
                ' Every run overwrites the same output file. A failed save or launch is only
                ' reported in a message box.
                doc0.Save(Application.StartupPath & "\jz_test.doc")
                Shell("winword.exe """ & Application.StartupPath & "\jz_test.doc""", AppWinStyle.MinimizedFocus)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Information, "提示")
            End Try

        Else
            MsgBox("没有相关的模板文件，请选择。", MsgBoxStyle.Information, "提示")
        End If
    End Sub

    ''' <summary>
    ''' Any change of the limit, including the one made in Load, rebuilds the grid from the
    ''' database.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        GridAdd()

    End Sub

    ''' <summary>
    ''' Lets the user pick a different template file.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim oOpnFileDlg As New System.Windows.Forms.OpenFileDialog
        oOpnFileDlg.Title = "成绩公式文件"
        oOpnFileDlg.InitialDirectory() = FileDBPath
        oOpnFileDlg.Filter = "成绩公式文件（*.FRM）|*.FRM|所有文件（*.*）|*.*"
        Dim result As DialogResult = oOpnFileDlg.ShowDialog(Me)
        ' Both a non-empty file name and an OK result are required, so cancelling leaves the
        ' current path and the INI unchanged.
        If oOpnFileDlg.FileName <> "" And result = Windows.Forms.DialogResult.OK Then
            TextFileName.Text = oOpnFileDlg.FileName
            Dim open_path As String = Application.StartupPath & "\lrxm.ini"
            ' Stored under jz/filedoc, so Load offers this file next time as long as it still
            ' exists.
            WriteINI("jz", "filedoc", TextFileName.Text, open_path)

        End If

    End Sub

    ''' <summary>
    ''' Opens the current template in Word so it can be edited. Only an empty path is skipped; the
    ''' file's existence is not checked here.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If TextFileName.Text <> "" Then
            Shell("winword.exe """ & TextFileName.Text & """", AppWinStyle.MinimizedFocus)
        End If

    End Sub

    Private Sub labelMb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labelMb.Click

    End Sub

    Private Sub TextFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextFileName.TextChanged

    End Sub

    ''' <summary>
    ''' Persists the option as "1" or "0", the values that Load reads back through GetINI.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        Dim open_path As String = Application.StartupPath & "\lrxm.ini"
        If CheckBox4.Checked Then
            WriteINI("xm", "only_remark", "1", open_path)
        Else

            WriteINI("xm", "only_remark", "0", open_path)
        End If
    End Sub
End Class
End Namespace

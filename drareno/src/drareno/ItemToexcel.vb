Namespace drareno
''' <summary>
''' 导出到报名库：把 player 表（运动员报名）导出成 .xls，表头和列位置与 ExcelToItem 导入运动员项目名单时读的一样
''' （第 0-4 列 姓名/单位/性别/项目名称（导入存入导入人）/组名，第 5-11 列每格一个项目，第 12 列 项目类型，第 13 列 识别码）。
''' </summary>
Public Class ItemToexcel
    Const AllGroups As String = "全部"

    Private Sub ItemToexcel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBoxGroup.Items.Clear()
        ComboBoxGroup.Items.Add(AllGroups)
        For Each r As DataRow In MeetTable("SELECT DISTINCT [组名] FROM player WHERE [组名] IS NOT NULL ORDER BY [组名]").Rows
            ComboBoxGroup.Items.Add(CStr(r.Item(0)))
        Next
        ComboBoxGroup.SelectedIndex = 0
        If TextBoxFile.Text = "" Then
            TextBoxFile.Text = IO.Path.Combine(If(FileOUTEXCEL, ""), Sportifo & "报名表.xls")
        End If
    End Sub

    Private Sub ButtonBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        Dim dlg As New SaveFileDialog
        dlg.Filter = "运动会表(*.xls)|*.xls"
        dlg.FileName = TextBoxFile.Text
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then TextBoxFile.Text = dlg.FileName
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Trim(TextBoxFile.Text) = "" Then
            ButtonBrowse_Click(sender, e)
            If Trim(TextBoxFile.Text) = "" Then Exit Sub
        End If
        Dim n As Integer
        Try
            n = ExportEntries(Trim(TextBoxFile.Text), ComboBoxGroup.Text)
        Catch ex As Exception
            MsgBox("文件保存出错，可能是文件名不合法或文件被其他程序使用：" & ex.Message, MsgBoxStyle.Exclamation, "提示")
            Exit Sub
        End Try
        MsgBox("导出完成，共 " & n & " 条报名记录。", MsgBoxStyle.Information, "提示")
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>导出报名记录（group 为“全部”时导出所有组），返回导出的行数。</summary>
    Friend Function ExportEntries(ByVal fileName As String, ByVal group As String) As Integer
        Dim sql As String = "SELECT [姓名],[单位名称],[性别],[导入人],[组名],[项目类型],[识别码],[项目] FROM player"
        If group <> AllGroups Then sql = sql & " WHERE [组名]=?"
        sql = sql & " ORDER BY [单位名称],[姓名]"
        Dim t As DataTable = If(group <> AllGroups, MeetTable(sql, group), MeetTable(sql))

        Dim MyExcel As New Aspose.Cells.Workbook
        Dim ws As Aspose.Cells.Worksheet = MyExcel.Worksheets(0)
        Dim cols() As Integer = {0, 1, 2, 3, 4, 12, 13}
        Dim heads() As String = {"姓名", "单位", "性别", "项目名称", "组名", "项目类型", "识别码"}
        For c As Integer = 0 To cols.Length - 1
            ws.Cells(0, cols(c)).PutValue(heads(c))
        Next
        Dim rows As DataRowCollection = t.Rows
        For r As Integer = 0 To rows.Count - 1
            For c As Integer = 0 To cols.Length - 1
                If Not IsDBNull(rows(r).Item(c)) Then ws.Cells(r + 1, cols(c)).PutValue(CStr(rows(r).Item(c)))
            Next
            ' 项目（导入时以“*”连接）拆开，每格一个，放在第 5-11 列
            If Not IsDBNull(rows(r).Item(7)) Then
                Dim events() As String = Split(CStr(rows(r).Item(7)), "*").Where(Function(x) x <> "").Take(7).ToArray()
                For k As Integer = 0 To events.Length - 1
                    ws.Cells(r + 1, 5 + k).PutValue(events(k))
                Next
            End If
        Next
        MyExcel.Save(fileName, Aspose.Cells.SaveFormat.Excel97To2003)
        Return rows.Count
    End Function
End Class
End Namespace

' Event handlers for the ItemCheck form. The selected tab decides both the template name and the
' grid used: tab 1 uses ItemName and Grid2, tab 2 uses "单位组" and Grid3, and tab 3 uses "裁判组" and
' Grid4. Any other tab makes the template and toolbar handlers do nothing, or only show a message.
' Template deletion removes matching rows from item_columnwidth in sports.mdb, which sits in the
' application folder. The toolbar buttons type their caption into the active grid cell. The
' had_tell flag keeps the Grid1 size warning from repeating.
Imports System
Imports FlexCell
Imports System.IO
Imports System.Security.Cryptography
Imports System.Media
Imports Microsoft.Win32

Namespace drareno
Partial Public Class ItemCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes only after the user confirms. It counts the matching rows first, so an empty
    ''' template gets an explanatory message instead of a silent delete. The connection is opened
    ''' outside the Try, so the Finally closes it only once it is open, on success, on a caught
    ''' delete error, or on an exception from the select.
    ''' </summary>
    Private Sub DelTempl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelTempl.Click, Tooldel.Click
        Dim Item_Name As String, OKCANCEL As Integer
        Dim IniFile As String, ConnItem As OleDb.OleDbConnection, read As OleDb.OleDbDataAdapter
        Dim DetailData As DataSet, ds As OleDb.OleDbCommand, MyRecord As Integer, Sqltxt As String, ex As Exception
        If TabControl1.SelectedIndex = 1 Then
            Item_Name = ItemName
        ElseIf TabControl1.SelectedIndex = 2 Then
            Item_Name = "单位组"
        ElseIf TabControl1.SelectedIndex = 3 Then
            Item_Name = "裁判组"
        Else
            Item_Name = ""
        End If
        If Item_Name <> "" Then
            OKCANCEL = MsgBox("要删除【 " & Item_Name & " 】中选定的记录吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "删除模板")
            ' 6 is the value MsgBox returns for Yes, so No skips the delete entirely.
            If OKCANCEL = 6 Then '确定删除该记录
                '删除该记录
                IniFile = Application.StartupPath & "\sports.mdb"
                If Not File.Exists(IniFile) Then
                    MsgBox("没有找到数据文件，删除记录失败。", MsgBoxStyle.Critical, "删除模板")
                    Exit Sub
                End If
                ConnItem = New OleDb.OleDbConnection("Provider=Microsoft.Jet.Oledb.4.0;Data Source=" & IniFile)
                DetailData = New DataSet
                Call ConnItem.Open()
                Try
                ' The OleDb provider binds "?" placeholders by position, so the parameter name is
                ' only a label and the order of AddWithValue calls must match the SQL.
                read = New OleDb.OleDbDataAdapter("select * from item_columnwidth where 项目=?", ConnItem)
                read.SelectCommand.Parameters.AddWithValue("项目", Item_Name)
                read.Fill(DetailData, "item")
                MyRecord = DetailData.Tables("item").Rows.Count
                If MyRecord > 0 Then
                    Sqltxt = "DELETE from item_columnwidth where 项目=?"
                    Try

                        ds = New OleDb.OleDbCommand(Sqltxt, ConnItem)
                        ds.Parameters.AddWithValue("项目", Item_Name)
                        ds.ExecuteNonQuery()
                        ds = Nothing
                        MsgBox(Item_Name & "已删除。", MsgBoxStyle.Information, "删除模板")

                    Catch ex
                        MsgBox(Item_Name & "失败。", MsgBoxStyle.Information, "删除模板")
                    End Try

                Else
                    MsgBox(Item_Name & "模版中没有记录，不用删除。", MsgBoxStyle.Information, "删除模板")
                End If
                Finally
                ConnItem.Close()
                End Try
            End If
        Else
            MsgBox("没有选择要删除的 模板。", MsgBoxStyle.Information, "删除模板")
        End If

    End Sub

    ''' <summary>
    ''' If the cell editor is closed, the whole cell text is replaced with the caption. Otherwise
    ''' insertstr gets the current selection start and length, and the caret is then placed after
    ''' the inserted text. For example, a start of 3 and a two-character caption give a caret at 5.
    ''' </summary>
    Private Sub Tool11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool11.Click
        Dim P_Len As Integer
        If TabControl1.SelectedIndex = 1 Then
            If Grid2.EditorVisible = False Then Grid2.ActiveCell.Text = Tool11.Text : Exit Sub
            ' The start is captured before ActiveCell.Text is reassigned, and the caret position
            ' is computed from this saved value.
            P_Len = Grid2.SelectionStart
            Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool11.Text, Grid2.SelectionStart, Grid2.SelectionLength)
            Grid2.SelectionStart = P_Len + Len(Tool11.Text)
        ElseIf TabControl1.SelectedIndex = 2 Then
            If Grid3.EditorVisible = False Then Grid3.ActiveCell.Text = Tool11.Text : Exit Sub
            P_Len = Grid3.SelectionStart
            Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool11.Text, Grid3.SelectionStart, Grid3.SelectionLength)
            Grid3.SelectionStart = P_Len + Len(Tool11.Text)
        ElseIf TabControl1.SelectedIndex = 3 Then
            If Grid4.EditorVisible = False Then Grid4.ActiveCell.Text = Tool11.Text : Exit Sub
            P_Len = Grid4.SelectionStart
            Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool11.Text, Grid4.SelectionStart, Grid4.SelectionLength)
            Grid4.SelectionStart = P_Len + Len(Tool11.Text)
        End If
    End Sub

    ''' <summary>
    ''' Every check or uncheck immediately writes the state to key savebefore, section sports, of
    ''' sports.ini in the application folder.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Dim dbINI As String
        dbINI = Application.StartupPath & "\sports.ini"


        WriteINI("sports", "savebefore", CheckBox1.Checked, dbINI)

    End Sub

    ''' <summary>
    ''' Clicking Grid3 enables Tool01 to Tool11 and Tool15, and disables Tool12 to Tool14.
    ''' </summary>
    Private Sub Grid3_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Grid3.Click

        Tool01.Enabled = True
        Tool02.Enabled = True
        Tool03.Enabled = True
        Tool04.Enabled = True
        Tool05.Enabled = True
        Tool06.Enabled = True
        Tool07.Enabled = True
        Tool08.Enabled = True
        Tool09.Enabled = True
        Tool10.Enabled = True
        Tool11.Enabled = True
        Tool15.Enabled = True

        Tool12.Enabled = False
        Tool13.Enabled = False
        Tool14.Enabled = False

    End Sub

    ''' <summary>
    ''' Same insertion logic as Tool11_Click, using Tool15's caption.
    ''' </summary>
    Private Sub Tool15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool15.Click
        Dim P_Len As Integer
        If TabControl1.SelectedIndex = 1 Then
            If Grid2.EditorVisible = False Then Grid2.ActiveCell.Text = Tool15.Text : Exit Sub
            P_Len = Grid2.SelectionStart
            Grid2.ActiveCell.Text = insertstr(Grid2.ActiveCell.Text, Tool15.Text, Grid2.SelectionStart, Grid2.SelectionLength)
            Grid2.SelectionStart = P_Len + Len(Tool15.Text)
        ElseIf TabControl1.SelectedIndex = 2 Then
            If Grid3.EditorVisible = False Then Grid3.ActiveCell.Text = Tool15.Text : Exit Sub
            P_Len = Grid3.SelectionStart
            Grid3.ActiveCell.Text = insertstr(Grid3.ActiveCell.Text, Tool15.Text, Grid3.SelectionStart, Grid3.SelectionLength)
            Grid3.SelectionStart = P_Len + Len(Tool15.Text)
        ElseIf TabControl1.SelectedIndex = 3 Then
            If Grid4.EditorVisible = False Then Grid4.ActiveCell.Text = Tool15.Text : Exit Sub
            P_Len = Grid4.SelectionStart
            Grid4.ActiveCell.Text = insertstr(Grid4.ActiveCell.Text, Tool15.Text, Grid4.SelectionStart, Grid4.SelectionLength)
            Grid4.SelectionStart = P_Len + Len(Tool15.Text)
        End If
    End Sub


    Private Sub Grid1_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Grid1.MouseClick
        If had_tell = False Then

            ' "And" evaluates both conditions. The warning fires when the selection starts in
            ' column 5 at a row above 3.
            If Grid1.Selection.FirstCol = 5 And Grid1.Selection.FirstRow > 3 Then
                MsgBox("请禁止调整成绩项目单元的尺寸，因为是动态加载单元，尺寸不能控制。", MsgBoxStyle.Exclamation, "删除模板")

                ' Once set, had_tell suppresses further warnings for as long as it stays True.
                had_tell = True
            End If

        End If


    End Sub


End Class
End Namespace

Imports System.Data.OleDb
Namespace drareno
''' <summary>
''' 设置项目人数：修改 item 表中一个项目（name、groups）的 aunum（每队/每组参赛人数），
''' 即 ModuleMain.getItemAuNum 读取的值。
''' </summary>
Public Class Item_AuNum_set

    Private Sub Item_AuNum_set_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBoxGroup.Items.Clear()
        For Each r As DataRow In MeetTable("SELECT DISTINCT groups FROM item WHERE groups IS NOT NULL ORDER BY groups").Rows
            ComboBoxGroup.Items.Add(CStr(r.Item(0)))
        Next
        ' 先选中主窗口当前的组别，没有就选第一个。
        If ComboBoxGroup.Items.Contains(GroupName) Then
            ComboBoxGroup.Text = GroupName
        ElseIf ComboBoxGroup.Items.Count > 0 Then
            ComboBoxGroup.SelectedIndex = 0
        End If
    End Sub

    Private Sub ComboBoxGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxGroup.SelectedIndexChanged
        ComboBoxItem.Items.Clear()
        For Each r As DataRow In MeetTable("SELECT DISTINCT name FROM item WHERE groups=? AND name IS NOT NULL ORDER BY name", ComboBoxGroup.Text).Rows
            ComboBoxItem.Items.Add(CStr(r.Item(0)))
        Next
        If ComboBoxItem.Items.Contains(ItemName) Then
            ComboBoxItem.Text = ItemName
        ElseIf ComboBoxItem.Items.Count > 0 Then
            ComboBoxItem.SelectedIndex = 0
        End If
    End Sub

    Private Sub ComboBoxItem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxItem.SelectedIndexChanged
        Dim t As DataTable = MeetTable("SELECT aunum FROM item WHERE name=? AND groups=?", ComboBoxItem.Text, ComboBoxGroup.Text)
        Dim n As Decimal = 1
        If t.Rows.Count > 0 AndAlso IsNumeric(t.Rows(0).Item(0)) Then n = CDec(t.Rows(0).Item(0))
        NumericUpDown1.Value = Math.Min(Math.Max(n, NumericUpDown1.Minimum), NumericUpDown1.Maximum)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If ComboBoxGroup.Text = "" Or ComboBoxItem.Text = "" Then
            MsgBox("请先选择组别和项目！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        Dim cnn As New OleDbConnection(ConnStr1 & OpenFileName)
        Dim cmd As New OleDbCommand("UPDATE item SET aunum=? WHERE name=? AND groups=?", cnn)
        cmd.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
        cmd.Parameters.AddWithValue("?", ComboBoxItem.Text)
        cmd.Parameters.AddWithValue("?", ComboBoxGroup.Text)
        cnn.Open()
        cmd.ExecuteNonQuery()
        cnn.Close()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace

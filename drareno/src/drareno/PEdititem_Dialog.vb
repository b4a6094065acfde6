Imports System.Data.OleDb
Namespace drareno
''' <summary>
''' 修改项目数量：ItemTimecost 改动所需时间后，先把算出的人员数量写入 T_Item.I_num，再打开本窗口
''' （已填好并锁定 ComboBoxGroup = G_name、ComboBoxItem = I_name）让用户确认或修改该数量。
''' 确定时把数量写入 T_Item.I_num；取消时由调用者恢复原来的数量。
''' </summary>
Public Class PEdititem_Dialog

    Private Sub PEdititem_Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 调用者在显示前设置的组别、项目保持不变，只补充下拉列表。
        Dim g As String = ComboBoxGroup.Text
        Dim it As String = ComboBoxItem.Text
        ComboBoxGroup.Items.Clear()
        For Each r As DataRow In MeetTable("SELECT DISTINCT G_name FROM T_Item WHERE G_name IS NOT NULL ORDER BY G_name").Rows
            ComboBoxGroup.Items.Add(CStr(r.Item(0)))
        Next
        ComboBoxGroup.Text = g
        ComboBoxItem.Text = it
        LoadItems()
        ComboBoxItem.Text = it
        LoadNum()
    End Sub

    Private Sub ComboBoxGroup_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxGroup.SelectionChangeCommitted
        ComboBoxGroup.Text = CStr(ComboBoxGroup.SelectedItem)
        LoadItems()
        If ComboBoxItem.Items.Count > 0 Then ComboBoxItem.SelectedIndex = 0
        LoadNum()
    End Sub

    Private Sub ComboBoxItem_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxItem.SelectionChangeCommitted
        ComboBoxItem.Text = CStr(ComboBoxItem.SelectedItem)
        LoadNum()
    End Sub

    Private Sub LoadItems()
        ComboBoxItem.Items.Clear()
        For Each r As DataRow In MeetTable("SELECT DISTINCT I_name FROM T_Item WHERE G_name=? AND I_name IS NOT NULL ORDER BY I_name", ComboBoxGroup.Text).Rows
            ComboBoxItem.Items.Add(CStr(r.Item(0)))
        Next
    End Sub

    Private Sub LoadNum()
        Dim t As DataTable = MeetTable("SELECT I_num FROM T_Item WHERE I_name=? AND G_name=?", ComboBoxItem.Text, ComboBoxGroup.Text)
        Dim n As Decimal = NumericUpDownNum.Minimum
        If t.Rows.Count > 0 AndAlso IsNumeric(t.Rows(0).Item(0)) Then n = CDec(t.Rows(0).Item(0))
        NumericUpDownNum.Value = Math.Min(Math.Max(n, NumericUpDownNum.Minimum), NumericUpDownNum.Maximum)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim cnn As New OleDbConnection(ConnStr1 & OpenFileName)
        Dim cmd As New OleDbCommand("UPDATE T_Item SET I_num=? WHERE I_name=? AND G_name=?", cnn)
        cmd.Parameters.AddWithValue("?", CStr(NumericUpDownNum.Value))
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

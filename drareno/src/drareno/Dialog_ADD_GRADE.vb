Imports System.Data.OleDb
Namespace drareno
''' <summary>
''' 添加评分等级：在 Dialog_CGPF 使用的评分库（Application.StartupPath &amp; DatabaseLocal）的
''' PESCOREGRAD 表中插入一条等级记录；返回 OK 后 Dialog_CGPF 重新读取项目和等级列表。
''' </summary>
Public Class Dialog_ADD_GRADE

    Private Sub Dialog_ADD_GRADE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBoxItem.Items.Clear()
        Dim cnn As New OleDbConnection(DBdriver & Application.StartupPath & DatabaseLocal)
        Dim ds As New DataSet
        Dim da As New OleDbDataAdapter("SELECT DISTINCT 体育项目 FROM PESCOREGRAD WHERE 体育项目 IS NOT NULL ORDER BY 体育项目", cnn)
        cnn.Open()
        da.Fill(ds, "PESCOREGRAD")
        cnn.Close()
        For Each r As DataRow In ds.Tables("PESCOREGRAD").Rows
            ComboBoxItem.Items.Add(CStr(r.Item(0)))
        Next
        ComboBoxSex.Items.Clear()
        ComboBoxSex.Items.Add("男")
        ComboBoxSex.Items.Add("女")
        ComboBoxSex.SelectedIndex = 0
        ComboBoxCompare.Items.Clear()
        ComboBoxCompare.Items.Add(">=")
        ComboBoxCompare.Items.Add(">")
        ComboBoxCompare.SelectedIndex = 0
        TextBoxGrade.Text = ""
        TextBoxStart.Text = ""
        TextBoxEnd.Text = ""
        TextBoxMark.Text = ""
        TextBoxScore.Text = ""
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Trim(ComboBoxItem.Text) = "" Or Trim(TextBoxGrade.Text) = "" Then
            MsgBox("请输入体育项目和评分等级！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        If Not IsNumeric(TextBoxStart.Text) Or Not IsNumeric(TextBoxEnd.Text) Then
            MsgBox("评分起点和评分止点必须是数字！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        Dim cnn As New OleDbConnection(DBdriver & Application.StartupPath & DatabaseLocal)
        Dim cmd As New OleDbCommand("INSERT INTO PESCOREGRAD (体育项目,性别,评分等级,评分起点,起点比较,评分止点,线下标识,评分,建立日期,建立人) VALUES (?,?,?,?,?,?,?,?,?,?)", cnn)
        cmd.Parameters.AddWithValue("?", Trim(ComboBoxItem.Text))
        cmd.Parameters.AddWithValue("?", ComboBoxSex.Text)
        cmd.Parameters.AddWithValue("?", Trim(TextBoxGrade.Text))
        cmd.Parameters.AddWithValue("?", CDbl(TextBoxStart.Text))
        cmd.Parameters.AddWithValue("?", ComboBoxCompare.Text)
        cmd.Parameters.AddWithValue("?", CDbl(TextBoxEnd.Text))
        cmd.Parameters.AddWithValue("?", Trim(TextBoxMark.Text))
        cmd.Parameters.AddWithValue("?", Trim(TextBoxScore.Text))
        cmd.Parameters.AddWithValue("?", Now.Date)
        cmd.Parameters.AddWithValue("?", Trim(TextBoxUser.Text))
        cnn.Open()
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("添加失败：" & ex.Message, MsgBoxStyle.Critical, "提示")
            Exit Sub
        Finally
            cnn.Close()
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace

Imports System.Data.OleDb
Namespace drareno
''' <summary>
''' 运动会参数设置：读写运动会文件 sportifo 表的第一行，列和打开文件时读取的一样
''' （Sportifo,flock,Password,SportType,sportcd,sportpd,sportwd,SportJFFS）。
''' 密码为空时 Password 存 Null，打开文件时就不再要求输入密码。
''' </summary>
Public Class SetItemAL
    Dim HasRow As Boolean
    Dim OldLock As Object

    Private Sub SetItemAL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim t As DataTable = MeetTable("SELECT Sportifo,flock,Password,SportType,sportcd,sportpd,sportwd,SportJFFS FROM sportifo")
        HasRow = t.Rows.Count > 0
        If HasRow Then
            Dim r As DataRow = t.Rows(0)
            TextBoxName.Text = Text0(r.Item(0))
            OldLock = r.Item(1)
            CheckBoxPass.Checked = Not IsDBNull(r.Item(2))
            TextBoxPass.Text = Text0(r.Item(2))
            TextBoxPass2.Text = TextBoxPass.Text
            ComboBoxType.Text = Text0(r.Item(3))
            TextBoxCD.Text = Text0(r.Item(4))
            SetLanes(NumericUpDownPD, Text0(r.Item(5)))
            SetLanes(NumericUpDownWD, Text0(r.Item(6)))
            TextBoxJFFS.Text = Text0(r.Item(7))
        Else
            ' 新建的运动会：没有记录时用当前的设置作为初值。
            OldLock = DBNull.Value
            TextBoxName.Text = Sportifo
            CheckBoxPass.Checked = False
            TextBoxPass.Text = ""
            TextBoxPass2.Text = ""
            ComboBoxType.Text = If(Sport_Type, "")
            TextBoxCD.Text = If(SportCD, "")
            SetLanes(NumericUpDownPD, SportPD)
            SetLanes(NumericUpDownWD, SportWD)
            TextBoxJFFS.Text = If(SportJFFS, "")
        End If
        TextBoxPass.Enabled = CheckBoxPass.Checked
        TextBoxPass2.Enabled = CheckBoxPass.Checked
    End Sub

    Private Sub CheckBoxPass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxPass.CheckedChanged
        TextBoxPass.Enabled = CheckBoxPass.Checked
        TextBoxPass2.Enabled = CheckBoxPass.Checked
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Trim(TextBoxName.Text) = "" Then
            MsgBox("请输入运动会名称！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        If CheckBoxPass.Checked Then
            If TextBoxPass.Text = "" Then
                MsgBox("请输入密码！", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
            If TextBoxPass.Text <> TextBoxPass2.Text Then
                MsgBox("两次输入的密码不一致！", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
        End If
        SaveMeet()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>写入 sportifo（有记录则更新，否则插入一行），并更新本次运行中的参数。</summary>
    Friend Sub SaveMeet()
        Dim sql As String
        If HasRow Then
            sql = "UPDATE sportifo SET Sportifo=?,flock=?,[Password]=?,SportType=?,SportCD=?,sportpd=?,sportwd=?,SportJFFS=?"
        Else
            sql = "INSERT INTO sportifo (Sportifo,flock,[Password],SportType,SportCD,sportpd,sportwd,SportJFFS) VALUES (?,?,?,?,?,?,?,?)"
        End If
        ' flock 在打开文件时按布尔值读取，不能为 Null。
        Dim flock As Object = OldLock
        If IsDBNull(flock) Then flock = False
        Dim cnn As New OleDbConnection(ConnStr1 & OpenFileName)
        Dim cmd As New OleDbCommand(sql, cnn)
        cmd.Parameters.AddWithValue("?", Trim(TextBoxName.Text))
        cmd.Parameters.AddWithValue("?", flock)
        If CheckBoxPass.Checked Then
            cmd.Parameters.AddWithValue("?", TextBoxPass.Text)
        Else
            cmd.Parameters.AddWithValue("?", DBNull.Value)
        End If
        cmd.Parameters.AddWithValue("?", Trim(ComboBoxType.Text))
        cmd.Parameters.AddWithValue("?", Trim(TextBoxCD.Text))
        cmd.Parameters.AddWithValue("?", CStr(NumericUpDownPD.Value))
        cmd.Parameters.AddWithValue("?", CStr(NumericUpDownWD.Value))
        cmd.Parameters.AddWithValue("?", Trim(TextBoxJFFS.Text))
        cnn.Open()
        cmd.ExecuteNonQuery()
        cnn.Close()
        HasRow = True

        SportPD = CStr(NumericUpDownPD.Value)
        SportWD = CStr(NumericUpDownWD.Value)
        If Trim(ComboBoxType.Text) <> "" Then Sport_Type = Trim(ComboBoxType.Text)
        ' 名称、代码和计分方式在未注册时由打开文件的试用值代替，这里也只在注册时更新。
        If (NT888 And RegUserCode = MD5.GetCode(RegUnit, RegUsername)) Or RegUserCode = MD5.GetCode32(RegUnit, RegUsername) Then
            Sportifo = Trim(TextBoxName.Text)
            SportCD = Trim(TextBoxCD.Text)
            SportJFFS = Trim(TextBoxJFFS.Text)
        End If
    End Sub

    Private Shared Function Text0(ByVal v As Object) As String
        If IsDBNull(v) Then Return ""
        Return CStr(v)
    End Function

    Private Shared Sub SetLanes(ByVal box As NumericUpDown, ByVal v As String)
        If IsNumeric(v) Then
            box.Value = Math.Min(Math.Max(CDec(v), box.Minimum), box.Maximum)
        End If
    End Sub
End Class
End Namespace

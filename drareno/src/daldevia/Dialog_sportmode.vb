' Lets the user pick a mode stored in system.INI beside the executable: Load reads section "size",
' key "ProUnitItem" to preselect a radio button, and OK writes that key and "new_mode" back.
Namespace daldevia
Public Class Dialog_sportmode

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        Dim s_file As Object = Application.StartupPath & "\system.INI"
        If Me.RadioButtonT.Checked = True Then
            ' RadioButtonT is stored as "full", which is the value Load tests for when it reads
            ' the key back.
            MODULEMAIN.WriteINI("size", "ProUnitItem", "full", s_file)
        Else
            MODULEMAIN.WriteINI("size", "ProUnitItem", "technicaldata", s_file)
        End If

        If Me.new_mode.Checked = True Then
            ' The mapping here is reversed: checked stores "technicaldata". Load never reads this
            ' key.
            MODULEMAIN.WriteINI("size", "new_mode", "technicaldata", s_file)
        Else
            MODULEMAIN.WriteINI("size", "new_mode", "full", s_file)
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog_sportmode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '如果配置文件有此变量，则优先
        Dim s_file As Object = Application.StartupPath & "\system.INI"
        ProUnitItemNEW = GetINI("size", "ProUnitItem", "", s_file)
        ' A missing key returns the "" default, so RadioButtonNT is selected.
        If CStr(ProUnitItemNEW) = "full" Then
            Me.RadioButtonT.Checked = True
        Else
            Me.RadioButtonNT.Checked = True
        End If
    End Sub
End Class
End Namespace

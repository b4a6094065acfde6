' Loads the ProUnitItemNEW flag from setting.ini beside the executable into the radio buttons, and
' on OK writes it and new_mode back to the Setting section.
Namespace drareno
Public Class Dialog_sportmode


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        Dim mypath As String = Application.StartupPath & "\setting.ini"
        ' Only RadioButtonT is tested, so any other choice stores "False".
        If RadioButtonT.Checked = True Then
            WriteINI("Setting", "ProUnitItemNEW", "True", mypath)
        Else
            WriteINI("Setting", "ProUnitItemNEW", "False", mypath)
        End If

        ' The stored value is the inverse of the control: checked writes "False", unchecked writes
        ' "True".
        If new_mode.Checked = True Then
            WriteINI("Setting", "new_mode", "False", mypath)
        Else
            WriteINI("Setting", "new_mode", "True", mypath)
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog_sportmode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mypath As String = Application.StartupPath & "\setting.ini"
        ' A missing key yields "False"; a value CBool cannot parse raises InvalidCastException.
        ProUnitItemNEW = CBool(GetINI("Setting", "ProUnitItemNEW", "False", mypath))

        If ProUnitItemNEW Then
            RadioButtonT.Checked = True
        Else
            RadioButtonNT.Checked = True
        End If
    End Sub
End Class
End Namespace

' Clicking Button4, Button2 or Button8 closes the form with a Cancel result.
Namespace drareno
Partial Public Class optionForm
    Inherits System.Windows.Forms.Form

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click, Button2.Click, Button8.Click
        ' This is set before Close so that a caller reading DialogResult sees Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace

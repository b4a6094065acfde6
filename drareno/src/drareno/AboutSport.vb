Namespace drareno
Public Class AboutSport

    Private Sub AboutSport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 显示程序名和版本。
        LabelProduct.Text = Application.ProductName
        LabelVersion.Text = Application.ProductVersion
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
End Namespace

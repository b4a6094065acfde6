Namespace drareno
Public Class Form_proess
    Inherits ProgressForm
    ' 处理中窗口：调用者不设进度，故进度条循环滚动，直到调用者关闭它。
    Private Sub Form_proess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ProgressBar1.Style = ProgressBarStyle.Marquee
    End Sub
End Class
End Namespace

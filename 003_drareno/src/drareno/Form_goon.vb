Namespace drareno
Public Class Form_goon
    ' 进度窗口：调用者设置 Label1 的文字和 ProgressBar1 的 Maximum/Value。
End Class
End Namespace

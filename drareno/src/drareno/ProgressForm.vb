Namespace drareno
Public Class ProgressForm
    ' 进度窗口（Mpross、process_bar、Form_goon、Form_proess 共用）：调用者设置 Label1 的文字和 ProgressBar1 的 Maximum/Value。
End Class
End Namespace

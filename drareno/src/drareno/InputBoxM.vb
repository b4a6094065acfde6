Namespace drareno
Public Class InputBoxM
    ' 输入框：InputForm 设置标题、提示和默认值，按“确定”后读回 MaskedTextBox1。
End Class
End Namespace

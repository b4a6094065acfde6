Namespace drareno
'The files that use these members import the class (Imports drareno.yzf). It is a class, not a
'module, so its names stay out of the rest of the namespace, where OleDb is the namespace.
Public Class yzf

    'Access (Jet 4.0) 连接串前缀: OLEDB & 数据库文件
    Public Const OLEDB As String = ConnStr1

End Class
End Namespace

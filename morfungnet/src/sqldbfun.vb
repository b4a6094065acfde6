'数据库公用
'The callers import this module (Imports morfungnet, Imports morfungnet.sqldbfun) and put the meet
'file's path after the provider string: New OleDbConnection(provstringAcc & OpenFileName).
Public Module sqldbfun

    'Access (Jet 4.0) 连接串前缀
    Public Const provstringAcc As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="

End Module

'连接串
'The callers import the namespace (Imports segui127) and put the meet file's path after the
'provider string: New OleDbConnection(ProAsString + OpenFileName).
Public Module ConnectString

    'Access (Jet 4.0) 连接串前缀
    Public Const ProAsString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="

End Module

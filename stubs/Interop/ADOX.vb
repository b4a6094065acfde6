' Stands in for the ADOX COM library (Interop.ADOX): Catalog.Create makes a new, empty SQLite database file at the connection string's data source.
Imports System.Data.OleDb
Imports System.IO

Namespace Global.Interop.ADOX

    Public Class Catalog
        Public Sub Create(ConnectString As String)
            Dim path = JetFile.DataSource(ConnectString).Replace("\"c, "/"c)
            If File.Exists(path) Then Throw New OleDbException("Database already exists.", Nothing)
            Mono.Data.Sqlite.SqliteConnection.CreateFile(path)
        End Sub
    End Class

End Namespace

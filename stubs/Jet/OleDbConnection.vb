' Stands in for System.Data.OleDb.OleDbConnection (Jet provider), OleDbSchemaGuid and OleDbException: the connection string's data source is opened as an SQLite file through Mono.Data.Sqlite.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Columns As New Guid("c8b52214-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public NotInheritable Class OleDbException
        Inherits Runtime.InteropServices.ExternalException
        Friend Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection

        Private _connectionString As String = ""
        Friend Inner As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            _connectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                _connectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return JetFile.DataSource(_connectionString)
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return "04.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Inner Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Overrides Sub Open()
            If Inner IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim path = JetFile.Find(DataSource)
            If path Is Nothing Then
                Throw New OleDbException("Could not find file '" & DataSource & "'.", Nothing)
            End If
            JetFunctions.Register()
            Dim c As New SqliteConnection("Data Source=" & path & ";Default Timeout=30")
            Try
                c.Open()
            Catch ex As Exception
                c.Dispose()
                Throw New OleDbException(ex.Message, ex)
            End Try
            Inner = c
        End Sub

        Public Overrides Sub Close()
            If Inner IsNot Nothing Then
                Inner.Dispose()
                Inner = Nothing
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Throw New NotSupportedException()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        ' OleDbSchemaGuid.Tables with restrictions {catalog, schema, table name, table type}, or
        ' OleDbSchemaGuid.Columns with restrictions {catalog, schema, table name, column name}.
        Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
            If schema = OleDbSchemaGuid.Columns Then Return ColumnsSchema(restrictions)
            If schema <> OleDbSchemaGuid.Tables Then Throw New NotSupportedException()
            If Inner Is Nothing Then Throw New InvalidOperationException("The connection is closed.")
            Dim result As New DataTable("Tables")
            For Each col In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                result.Columns.Add(col, GetType(String))
            Next
            result.Columns.Add("TABLE_GUID", GetType(Guid))
            result.Columns.Add("DESCRIPTION", GetType(String))
            result.Columns.Add("TABLE_PROPID", GetType(Long))
            result.Columns.Add("DATE_CREATED", GetType(Date))
            result.Columns.Add("DATE_MODIFIED", GetType(Date))
            Dim wantName = If(restrictions IsNot Nothing AndAlso restrictions.Length > 2, restrictions(2), Nothing)
            Dim wantType = If(restrictions IsNot Nothing AndAlso restrictions.Length > 3, restrictions(3), Nothing)
            Using cmd As New SqliteCommand("select name, type from sqlite_master where type in ('table','view') and name not like 'sqlite!_%' escape '!' order by name", Inner)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        Dim name = r.GetString(0)
                        Dim type = If(r.GetString(1) = "view", "VIEW", "TABLE")
                        If wantName IsNot Nothing AndAlso Not String.Equals(CStr(wantName), name, StringComparison.OrdinalIgnoreCase) Then Continue While
                        If wantType IsNot Nothing AndAlso Not String.Equals(CStr(wantType), type, StringComparison.OrdinalIgnoreCase) Then Continue While
                        result.Rows.Add(DBNull.Value, DBNull.Value, name, type)
                    End While
                End Using
            End Using
            Return result
        End Function

        Private Function ColumnsSchema(restrictions As Object()) As DataTable
            Dim result As New DataTable("Columns")
            For Each col In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "COLUMN_NAME"}
                result.Columns.Add(col, GetType(String))
            Next
            Dim wantColumn = If(restrictions IsNot Nothing AndAlso restrictions.Length > 3, restrictions(3), Nothing)
            For Each table As DataRow In GetOleDbSchemaTable(OleDbSchemaGuid.Tables, {Nothing, Nothing, If(restrictions IsNot Nothing AndAlso restrictions.Length > 2, restrictions(2), Nothing)}).Rows
                Using cmd As New SqliteCommand("pragma table_info(""" & CStr(table("TABLE_NAME")).Replace("""", """""") & """)", Inner)
                    Using r = cmd.ExecuteReader()
                        While r.Read()
                            If wantColumn IsNot Nothing AndAlso Not String.Equals(CStr(wantColumn), r.GetString(1), StringComparison.OrdinalIgnoreCase) Then Continue While
                            result.Rows.Add(DBNull.Value, DBNull.Value, table("TABLE_NAME"), r.GetString(1))
                        End While
                    End Using
                End Using
            Next
            Return result
        End Function

    End Class

    ' The SQLite file named by a Jet connection string.
    Friend Module JetFile

        Friend Function DataSource(connectionString As String) As String
            For Each part In connectionString.Split(";"c)
                Dim eq = part.IndexOf("="c)
                If eq < 0 Then Continue For
                If String.Equals(part.Substring(0, eq).Trim(), "data source", StringComparison.OrdinalIgnoreCase) Then
                    Return part.Substring(eq + 1).Trim().Trim(""""c, "'"c).Trim()
                End If
            Next
            Return ""
        End Function

        ' The file on disk for a Windows-style path (backslashes, any letter case), or Nothing when it is missing.
        Friend Function Find(windowsPath As String) As String
            If String.IsNullOrEmpty(windowsPath) Then Return Nothing
            Dim p = windowsPath.Replace("\"c, "/"c)
            If File.Exists(p) Then Return Path.GetFullPath(p)
            Dim full = Path.GetFullPath(p)
            Dim dir = Path.GetPathRoot(full)
            For Each seg In full.Substring(dir.Length).Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
                If Not Directory.Exists(dir) Then Return Nothing
                Dim exact = Path.Combine(dir, seg)
                If File.Exists(exact) OrElse Directory.Exists(exact) Then
                    dir = exact
                Else
                    Dim match = Directory.EnumerateFileSystemEntries(dir).FirstOrDefault(Function(e) String.Equals(Path.GetFileName(e), seg, StringComparison.OrdinalIgnoreCase))
                    If match Is Nothing Then Return Nothing
                    dir = match
                End If
            Next
            Return If(File.Exists(dir), dir, Nothing)
        End Function

    End Module

End Namespace

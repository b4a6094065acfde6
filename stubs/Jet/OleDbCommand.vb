' Stands in for System.Data.OleDb.OleDbCommand, OleDbParameter and OleDbParameterCollection: runs the Jet SQL, turned into SQLite's, with ? parameters bound by position.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand

        Private _connection As OleDbConnection
        Private attached As Integer   ' files attached for the statement that runs
        Private ReadOnly _parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            _connection = connection
        End Sub

        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.None

        Public Shadows Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
            Set(value As OleDbConnection)
                _connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
            Set(value As DbConnection)
                _connection = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction As DbTransaction

        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        ' The SQLite command for this Jet command on the open connection.
        Private Function Build() As SqliteCommand
            If _connection Is Nothing OrElse _connection.Inner Is Nothing Then
                Throw New InvalidOperationException("ExecuteReader requires an open and available Connection.")
            End If
            Dim files As New List(Of String)
            Dim c As New SqliteCommand(JetSql.ToSqlite(CommandText, files), _connection.Inner)
            ' The other files that the statement names are attached under the names it was given.
            For n = 0 To files.Count - 1
                Dim path = JetFile.Find(files(n))
                If path Is Nothing Then Throw New OleDbException("Could not find file '" & files(n) & "'.", Nothing)
                Using a As New SqliteCommand("ATTACH DATABASE ? AS jetdb" & n, _connection.Inner)
                    a.Parameters.Add(New SqliteParameter() With {.Value = path})
                    a.ExecuteNonQuery()
                End Using
                attached += 1
            Next
            For Each p As OleDbParameter In _parameters
                Dim v = p.Value
                If v Is Nothing Then v = DBNull.Value
                If TypeOf v Is Date Then v = JetSql.DateText(CDate(v))
                If TypeOf v Is Decimal OrElse TypeOf v Is Single Then v = Convert.ToDouble(v)
                c.Parameters.Add(New SqliteParameter() With {.Value = v})
            Next
            Return c
        End Function

        Private Function Run(Of T)(work As Func(Of SqliteCommand, T), Optional keep As Boolean = False) As T
            ' ALTER TABLE ... ALTER COLUMN, which SQLite lacks, rebuilds the table with the new type.
            Dim table As String = Nothing, column As String = Nothing, newType As String = Nothing
            If JetSql.AlterColumn(CommandText, table, column, newType) Then
                RetypeColumn(table, column, newType)
                Return Nothing
            End If
            Dim c As SqliteCommand = Nothing
            Try
                c = Build()
                Return work(c)
            Catch ex As SqliteException
                keep = False
                Throw New OleDbException(ex.Message, ex)
            Finally
                If Not keep AndAlso c IsNot Nothing Then c.Dispose()
                While attached > 0
                    attached -= 1
                    Using d As New SqliteCommand("DETACH DATABASE jetdb" & attached, _connection.Inner)
                        d.ExecuteNonQuery()
                    End Using
                End While
            End Try
        End Function

        Private Sub RetypeColumn(table As String, column As String, newType As String)
            Dim inner = _connection.Inner
            Dim createSql As String
            Using c As New SqliteCommand("select sql from sqlite_master where type='table' and name=?", inner)
                c.Parameters.Add(New SqliteParameter() With {.Value = table})
                createSql = TryCast(c.ExecuteScalar(), String)
            End Using
            If createSql Is Nothing Then Throw New OleDbException("The Microsoft Jet database engine cannot find the input table or query '" & table & "'.", Nothing)
            Dim q = "[" & table & "]", old = "[" & table & "__old]"
            For Each s In {"BEGIN", "ALTER TABLE " & q & " RENAME TO " & old, JetSql.RetypeColumn(createSql, column, newType),
                           "INSERT INTO " & q & " SELECT * FROM " & old, "DROP TABLE " & old, "COMMIT"}
                Using c As New SqliteCommand(s, inner)
                    c.ExecuteNonQuery()
                End Using
            Next
        End Sub

        Public Overrides Function ExecuteNonQuery() As Integer
            Return Run(Function(c) c.ExecuteNonQuery())
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r = ExecuteDbDataReader(CommandBehavior.Default)
                Return If(r.Read(), r.GetValue(0), Nothing)
            End Using
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return Run(Function(c) New OleDbDataReader(c.ExecuteReader(behavior And Not CommandBehavior.CloseConnection), c), True)
        End Function

    End Class

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter

        Public Overrides Property DbType As DbType = DbType.Object
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        Public Overrides Sub ResetDbType()
            DbType = DbType.Object
        End Sub
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _items As New List(Of OleDbParameter)

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Dim p As New OleDbParameter() With {.ParameterName = parameterName, .Value = value}
            _items.Add(p)
            Return p
        End Function

        Public Overrides Function Add(value As Object) As Integer
            _items.Add(DirectCast(value, OleDbParameter))
            Return _items.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each v In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Clear()
            _items.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return _items.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            DirectCast(_items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return _items
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _items.GetEnumerator()
        End Function

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return _items(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return _items(IndexOf(parameterName))
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return _items.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return _items.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            _items.Insert(index, DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            _items.Remove(DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            _items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            _items.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            _items(index) = DirectCast(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            _items(IndexOf(parameterName)) = DirectCast(value, OleDbParameter)
        End Sub
    End Class

End Namespace

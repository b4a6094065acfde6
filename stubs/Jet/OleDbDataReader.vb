' Stands in for System.Data.OleDb.OleDbDataReader: reads SQLite rows and hands each column back as the .NET type that Jet gives (Integer, Double, String, Date, Boolean or DBNull).
Imports System.Data.Common
Imports System.Globalization
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly _r As SqliteDataReader
        Private ReadOnly _cmd As SqliteCommand
        Private _types As Type()

        Friend Sub New(r As SqliteDataReader, cmd As SqliteCommand)
            _r = r : _cmd = cmd
        End Sub

        ' Column types: from the declared type where there is one, else from SQLite's value (Int64 as Integer).
        Private Function Types() As Type()
            If _types Is Nothing Then
                Dim t(_r.FieldCount - 1) As Type
                For i = 0 To t.Length - 1
                    t(i) = JetSql.ClrType(_r.GetDataTypeName(i))
                    If t(i) Is Nothing Then
                        t(i) = _r.GetFieldType(i)
                        If t(i) Is GetType(Long) OrElse t(i) Is GetType(Short) OrElse t(i) Is GetType(Byte) Then t(i) = GetType(Integer)
                        If t(i) Is GetType(Single) OrElse t(i) Is GetType(Decimal) Then t(i) = GetType(Double)
                    End If
                Next
                _types = t
            End If
            Return _types
        End Function

        ' The stored value, whatever SQLite's declared type makes of it.
        Private Function Raw(i As Integer) As Object
            Try
                Return _r.GetValue(i)
            Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException
            End Try
            Try
                Return _r.GetDouble(i)
            Catch ex As InvalidCastException
            End Try
            Return _r.GetString(i)
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            If _r.IsDBNull(ordinal) Then Return DBNull.Value
            Dim v = Raw(ordinal)
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Dim t = Types()(ordinal)
            Try
                Select Case t
                    Case GetType(Integer)
                        If TypeOf v Is String Then
                            If Not Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, Nothing) Then Return DBNull.Value
                            v = Double.Parse(CStr(v), CultureInfo.InvariantCulture)
                        End If
                        Return Convert.ToInt32(v)
                    Case GetType(Double)
                        If TypeOf v Is String Then
                            Dim d As Double
                            Return If(Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, d), CObj(d), DBNull.Value)
                        End If
                        Return Convert.ToDouble(v)
                    Case GetType(String)
                        If TypeOf v Is Double Then Return CDbl(v).ToString("R", CultureInfo.InvariantCulture)
                        Return Convert.ToString(v, CultureInfo.InvariantCulture)
                    Case GetType(Date)
                        If TypeOf v Is Date Then Return v
                        Dim d As Date
                        If Date.TryParse(Convert.ToString(v, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture, DateTimeStyles.None, d) OrElse
                           Date.TryParse(Convert.ToString(v), d) Then Return d
                        Return DBNull.Value
                    Case GetType(Boolean)
                        If TypeOf v Is String Then
                            Dim n As Double
                            If Double.TryParse(CStr(v), n) Then Return n <> 0
                            Return Boolean.Parse(CStr(v))
                        End If
                        Return Convert.ToBoolean(v)
                End Select
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException
                Return DBNull.Value
            End Try
            Return v
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return Types()(ordinal)
        End Function

        Public Overrides Function GetValues(values As Object()) As Integer
            Dim n = Math.Min(values.Length, FieldCount)
            For i = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Dim s = _r.GetSchemaTable()
            For Each row As DataRow In s.Rows
                Dim t = Types()(CInt(row("ColumnOrdinal")))
                row("DataType") = t
            Next
            Return s
        End Function

        Public Overrides Function Read() As Boolean
            Return _r.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            _types = Nothing
            Return _r.NextResult()
        End Function

        Public Overrides Sub Close()
            _r.Close()
            _cmd.Dispose()
        End Sub

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _r.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _r.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _r.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _r.RecordsAffected
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function GetName(ordinal As Integer) As String
            Return _r.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            Return _r.GetOrdinal(name)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return _r.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return TypeOf GetValue(ordinal) Is DBNull
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return CBool(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return CByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer As Byte(), bufferOffset As Integer, length As Integer) As Long
            Return _r.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return CChar(GetValue(ordinal))
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer As Char(), bufferOffset As Integer, length As Integer) As Long
            Return _r.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return CDate(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return CDec(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return CDbl(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return CSng(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return _r.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return CShort(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return CInt(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return CLng(GetValue(ordinal))
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return CStr(GetValue(ordinal))
        End Function

    End Class

End Namespace

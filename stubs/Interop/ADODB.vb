' Stands in for the ADODB COM library (Connection, Recordset, Fields, Field, SchemaEnum, ObjectStateEnum): a schema rowset of the tables in the SQLite file, read through the Jet stand-in (stubs/Jet).
Imports System.Data.OleDb

Namespace Global.ADODB

    Public Enum SchemaEnum
        adSchemaTables = 20
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Class Connection
        Private _conn As OleDbConnection

        Public Sub Open(Optional ConnectionString As String = "", Optional UserID As String = "", Optional Password As String = "", Optional Options As Integer = -1)
            _conn = New OleDbConnection(ConnectionString)
            _conn.Open()
        End Sub

        ' adSchemaTables: TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, TABLE_TYPE, ...
        Public Function OpenSchema(Schema As SchemaEnum) As Recordset
            If Schema <> SchemaEnum.adSchemaTables Then Throw New NotSupportedException()
            Return New Recordset(_conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing))
        End Function

        Public Sub Close()
            _conn.Close()
            _conn = Nothing
        End Sub

        Public ReadOnly Property State As Integer
            Get
                Return If(_conn IsNot Nothing AndAlso _conn.State = ConnectionState.Open, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property
    End Class

    Public Class Recordset
        Private _table As DataTable
        Private _pos As Integer

        Public Sub New()
        End Sub

        Friend Sub New(table As DataTable)
            _table = table
        End Sub

        Public ReadOnly Property EOF As Boolean
            Get
                Return _pos >= _table.Rows.Count
            End Get
        End Property

        Public Sub MoveNext()
            If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            _pos += 1
        End Sub

        Public Sub Close()
            _table = Nothing
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return Fields(Index)
            End Get
        End Property

        Friend Function ValueAt(index As Object) As Object
            If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            Dim row = _table.Rows(_pos)
            Return If(TypeOf index Is String, row(CStr(index)), row(CInt(index)))
        End Function
    End Class

    Public Class Fields
        Private ReadOnly _rs As Recordset
        Friend Sub New(rs As Recordset)
            _rs = rs
        End Sub
        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return New Field(_rs.ValueAt(Index))
            End Get
        End Property
    End Class

    Public Class Field
        Friend Sub New(value As Object)
            Me.Value = value
        End Sub
        Public ReadOnly Property Value As Object
    End Class

End Namespace

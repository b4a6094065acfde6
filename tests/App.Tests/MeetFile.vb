Imports System.IO
Imports System.Data.OleDb

' A meet file made from the db.mdb schema (the template that a new meet is copied from), opened as the
' program opens one: OpenFileName points at it.
Module MeetFile
    Function NewMeet() As String
        Dim template = Path.Combine(Path.GetDirectoryName(GetType(MeetFile).Assembly.Location), "db.mdb")
        Dim file = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".mdb")
        IO.File.Copy(template, file)
        drareno.ModuleMain.OpenFileName = file
        Return file
    End Function

    ' A file that ships beside the program, placed fresh beside the test host (the caller removes it).
    Function Shipped(ByVal name As String) As String
        Dim target = Path.Combine(Windows.Forms.Application.StartupPath, name)
        Directory.CreateDirectory(Path.GetDirectoryName(target))
        IO.File.Copy(Path.Combine(Path.GetDirectoryName(GetType(MeetFile).Assembly.Location), name), target, True)
        Return target
    End Function

    Sub Exec(ByVal file As String, ByVal sql As String, ParamArray values() As Object)
        Using cn As New OleDbConnection("provider=microsoft.jet.oledb.4.0;data source=" & file)
            cn.Open()
            Using cmd As New OleDbCommand(sql, cn)
                For Each v In values
                    cmd.Parameters.AddWithValue("?", v)
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Function Rows(ByVal file As String, ByVal sql As String, ParamArray values() As Object) As DataRowCollection
        Dim t As New DataTable
        Using da As New OleDbDataAdapter(sql, "provider=microsoft.jet.oledb.4.0;data source=" & file)
            For Each v In values
                da.SelectCommand.Parameters.AddWithValue("?", v)
            Next
            da.Fill(t)
        End Using
        Return t.Rows
    End Function
End Module

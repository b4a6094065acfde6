Imports System.IO
Imports Mono.Data.Sqlite
Imports Xunit
Imports morfungnet

Public Class NetokTests
    ' netok reads CodeTable through the Jet stand-in: a file with an empty CodeTable has no code.
    <Fact>
    Public Sub NetokIsFalseOnAnEmptyCodeTable()
        Dim f As String = Path.GetTempFileName()
        Using cn As New SqliteConnection("Data Source=" & f)
            cn.Open()
            Using cmd As New SqliteCommand("CREATE TABLE CodeTable (Code TEXT)", cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ' The Windows-style path goes through as the code builds it.
        Assert.False(New mornet().netok("b6a2ec572ffa7da2", f.Replace("/"c, "\"c)))
        Assert.False(New mornet().netok(Nothing, f))
        File.Delete(f)
    End Sub

    ' netok catches nothing: a file without CodeTable, or no file at all, throws from Fill.
    <Fact>
    Public Sub NetokThrowsOnAMissingTableOrFile()
        Dim f As String = Path.GetTempFileName()
        Dim ex = Assert.ThrowsAny(Of Exception)(Function() New mornet().netok("x", f))
        Assert.Equal("OleDbException", ex.GetType().Name)
        File.Delete(f)
        ex = Assert.ThrowsAny(Of Exception)(Function() New mornet().netok("x", f))
        Assert.Equal("OleDbException", ex.GetType().Name)
        Assert.False(File.Exists(f))
    End Sub
End Class

Imports System.IO
Imports Xunit
Imports morfungnet

Public Class MornetTests
    ' notok matches whole entries of its list only.
    <Fact>
    Public Sub NotokMatchesWholeEntriesOnly()
        Dim m As New mornet
        Assert.True(m.notok("b6a2ec572ffa7da2"))
        Assert.False(m.notok("b6a2ec572ffa7da"))
        Assert.False(m.notok("0000000000000000"))
    End Sub

    <Fact>
    Public Sub NetmordbRaisesBytes9And27AndKeepsTheRest()
        Dim f As String = Path.GetTempFileName()
        Dim data(39) As Byte
        For i = 0 To 39 : data(i) = CByte(i) : Next
        File.WriteAllBytes(f, data)
        Assert.True(New mornet().netmordb(f))
        Dim after = File.ReadAllBytes(f)
        Assert.Equal(40, after.Length)
        For i = 0 To 39
            Dim expected As Integer = i + If(i = 9, 20, If(i = 27, 30, 0))
            Assert.Equal(CByte(expected), after(i))
        Next
        File.Delete(f)
    End Sub

    <Fact>
    Public Sub NetmordbWritesNothingOnOverflowOrShortFileOrMissingFile()
        Dim f As String = Path.GetTempFileName()
        Dim data(39) As Byte
        data(27) = 240
        File.WriteAllBytes(f, data)
        Assert.False(New mornet().netmordb(f))
        Assert.Equal(data, File.ReadAllBytes(f))
        File.WriteAllBytes(f, New Byte() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12})
        Assert.False(New mornet().netmordb(f))
        Assert.Equal(12, File.ReadAllBytes(f).Length)
        File.Delete(f)
        Assert.False(New mornet().netmordb(f))
    End Sub
End Class

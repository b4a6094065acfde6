Imports Xunit

Public Class MD5Tests
    ' The registration test compares codes from MD5.GetCode32; it must be stable and depend on both inputs.
    <Fact>
    Public Sub GetCode32DependsOnUnitAndUser()
        Dim a = drareno.MD5.GetCode32("unit", "user")
        Assert.Equal(a, drareno.MD5.GetCode32("unit", "user"))
        Assert.NotEqual(a, drareno.MD5.GetCode32("unit2", "user"))
        Assert.NotEqual(a, drareno.MD5.GetCode32("unit", "user2"))
    End Sub
End Class

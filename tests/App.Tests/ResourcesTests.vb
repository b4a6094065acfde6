Imports Xunit

Public Class ResourcesTests
    ' The designers read their images through My.Resources: the embedded resources must be found
    ' under the hidden base name and keys, and the bitmap must load (under Mono: libgdiplus).
    <Fact>
    Public Sub ImageResourceLoads()
        Dim img As System.Drawing.Bitmap = Global.My.Resources.Resources.save
        Assert.NotNull(img)
        Assert.True(img.Width > 0)
    End Sub

    ' Captions and names come from string resources; a string resource's value is its own name.
    <Fact>
    Public Sub StringResourceLoads()
        Assert.Equal("ABOUT", Global.My.Resources.Resources.ABOUT)
    End Sub
End Class

Imports Xunit

Public Class IniTests
    ' Every form's settings go through GetINI/WriteINI (the kernel32 profile calls; under Mono the
    ' stubs/Win32 library). Windows semantics: names match in any case, a rewrite replaces the
    ' value in place, other sections stay, and a missing key gives the default.
    <Fact>
    Public Sub WriteINIThenGetINIRoundTripsAndMissingKeyGivesDefault()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        Try
            Dim ini = folder & "\Config.ini"
            Assert.NotEqual(0L, drareno.ModuleMain.WriteINI("Config", "filebackpath", "D:\old", ini))
            drareno.ModuleMain.WriteINI("SysSetting", "Can_Welcome", "False", ini)
            drareno.ModuleMain.WriteINI("Config", "filebackpath", "D:\备份", ini)

            Assert.Equal("D:\备份", drareno.ModuleMain.GetINI("CONFIG", "FileBackPath", "", folder & "\config.ini"))
            Assert.Equal("False", drareno.ModuleMain.GetINI("SysSetting", "Can_Welcome", "True", ini))
            Assert.Equal("True", drareno.ModuleMain.GetINI("Config", "backauto", "True", ini))
        Finally
            IO.Directory.Delete(folder, True)
        End Try
    End Sub
End Class

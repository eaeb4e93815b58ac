Imports ObbeVan

Public Class IniRulesTests
    ' The INI reader answers as Windows' private profile functions do.
    <Fact>
    Public Sub MissingKeyGivesDefault_NothingGivesEmpty_WriteCreates()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "initest_" & Guid.NewGuid().ToString("N"), "A.INI")
        Assert.Equal("dflt", KSPDoGetIniString("SEC", "KEY", "dflt", sFile))
        Assert.Equal("", KSPDoGetIniString("SEC", "KEY", Nothing, sFile))
        KSPDoSetIniString("SEC", "KEY", "v1", sFile)
        KSPDoSetIniString("OTHER", "KEY", "v2", sFile)
        KSPDoSetIniString("sec", "key", "v3", sFile)
        Assert.Equal("v3", KSPDoGetIniString("SEC", "KEY", "dflt", sFile))
        Assert.Equal("v2", KSPDoGetIniString("OTHER", "KEY", "dflt", sFile))
        Assert.Equal("dflt", KSPDoGetIniString("SEC", "NOKEY", "dflt", sFile))
    End Sub
End Class

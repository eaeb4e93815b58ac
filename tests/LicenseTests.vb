Imports ObbeVan

' The licence rules: no licence file exists here, so the program is the trial version.
Public Class LicenseTests
    Implements IDisposable
    ''' <summary>
    ''' Created for each test instance; Dispose disposes it.
    ''' </summary>
    Private ReadOnly Files As New AppFilesBackup()
    Private ReadOnly sTrialIni As String = KSPMyAppDir() & "\TRIAL.INI"

    Public Sub Dispose() Implements IDisposable.Dispose
        Files.Dispose()
    End Sub

    Private Function DoCanDo(ByVal intBunrui As Integer, ByRef Msgs As List(Of String)) As Integer
        Dim intRet As Integer
        ' DoAnswerMessageBoxes collects the texts of any message boxes raised while
        ' DoLicenseCANDOFUNC runs. The closure captures the function's result.
        Msgs = TestUi.DoAnswerMessageBoxes(Sub() intRet = DoLicenseCANDOFUNC(intBunrui))
        Return intRet
    End Function

    <Fact>
    Public Sub Trial_FirstStartRecorded_FunctionsAllowed_UpTo30Days()
        G_MyPath = KSPMyAppDir()
        ' With the trial file gone, DoLicenceInit treats this as the first start and records today
        ' as yyyyMMdd.
        File.Delete(sTrialIni)
        DoLicenceInit()
        Assert.Equal(Date.Today.ToString("yyyyMMdd"), KSPDoGetIniString("TRIAL", "FIRSTDATE", "", sTrialIni))
        Assert.NotEqual(0, DoLicenseCheck(GC_APPLI_LICENSE_10DMC))
        Assert.Equal(0, G_HaveLicense)
        Assert.Equal("", G_LicensedMAC)
        Dim Msgs As List(Of String) = Nothing
        ' A result of 0 with no message box means the function is allowed.
        Assert.Equal(0, DoCanDo(GC_LICENSE_BUNRUI1, Msgs))
        Assert.Equal(0, DoCanDo(GC_LICENSE_BUNRUI9, Msgs))
        Assert.Empty(Msgs)
        ' Exactly 30 days back is still inside the trial.
        KSPDoSetIniString("TRIAL", "FIRSTDATE", Date.Today.AddDays(-30).ToString("yyyyMMdd"), sTrialIni)
        DoLicenceInit()
        Assert.Equal(0, DoCanDo(GC_LICENSE_BUNRUI1, Msgs))
        Assert.Equal("【トライアル版】", G_TrialVer_Msg)
    End Sub

    <Fact>
    Public Sub Expired_After30Days_FutureOrBadDate_Class1And9RefusedWithMessage()
        G_MyPath = KSPMyAppDir()
        DoLicenseCheck(GC_APPLI_LICENSE_10DMC)
        ' 31 days back and a day in the future are both treated as expired.
        For Each sFirst As String In {Date.Today.AddDays(-31).ToString("yyyyMMdd"), Date.Today.AddDays(1).ToString("yyyyMMdd")}
            KSPDoSetIniString("TRIAL", "FIRSTDATE", sFirst, sTrialIni)
            DoLicenceInit()
            Assert.Equal(G_TrialVer_Msg2, G_TrialVer_Msg)
            Dim Msgs As List(Of String) = Nothing
            Assert.NotEqual(0, DoCanDo(GC_LICENSE_BUNRUI1, Msgs))
            ' Msgs is replaced on each call, so each refusal shows exactly one message.
            Assert.Single(Msgs)
            Assert.NotEqual(0, DoCanDo(GC_LICENSE_BUNRUI9, Msgs))
            Assert.Single(Msgs)
        Next
    End Sub

    <Fact>
    Public Sub NoMailOptionOrMultiGroupLicence_AtStart()
        ' Monthly mail is switched on in the settings, yet without the mail licence it stays off
        ' and the title lacks the mail mark.
        Files.SetIni("DemandWatch.ini", "BASEINF", "MONTHLYMAIL", "1")
        Dim frm As FrmMain = StartTests.DoStartMain()
        Assert.Equal(0, G_HaveMailLicense)
        Assert.Equal(0, G_MonthlyMail)
        Assert.DoesNotContain("【M】", frm.Text)
        Assert.Equal(0, G_MultiGRP_Licence)
        Assert.False(frm.マルチＧＲＰ設定ToolStripMenuItem.Available)
        DoLicenceInitOption()
        Assert.Equal(0, G_LastDayAutoRecvOPTION1)
    End Sub
End Class

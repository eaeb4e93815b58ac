Imports System.Windows.Forms
Imports ObbeVan

' Keeps the INI files and the log of the program folder (KSPMyAppDir) and puts them back.
Friend Class AppFilesBackup
    Implements IDisposable
    ''' <summary>
    ''' Bytes of each file before the tests, or Nothing when it did not exist, which Dispose turns
    ''' into a delete.
    ''' </summary>
    Private ReadOnly Saved As New Dictionary(Of String, Byte())
    Friend ReadOnly LogFile As String = Path.Combine(KSPMyAppDir(), "DemandSurvei.log")

    Friend Sub New()
        ' Relative paths, such as the data folder checked below, resolve against the program
        ' folder.
        Environment.CurrentDirectory = KSPMyAppDir()
        For Each sName As String In {"DemandWatch.ini", "TRIAL.INI", "PROTOCOL.INI", "CONTROL.INI", "DemandSurvei.log"}
            Dim sFile As String = Path.Combine(KSPMyAppDir(), sName)
            Saved(sFile) = If(File.Exists(sFile), File.ReadAllBytes(sFile), Nothing)
        Next
        ' These are the trial title texts the assertions below look for.
        G_TrialVer_Msg = "【トライアル版】"
        G_TrialVer_Msg2 = "【トライアル版】期限切れ"
    End Sub

    Friend Sub SetIni(ByVal sFile As String, ByVal sSection As String, ByVal sKey As String, ByVal sValue As String)
        KSPDoSetIniString(sSection, sKey, sValue, KSPMyAppDir() & "\" & sFile)
    End Sub

    ' The lines the program logged since this backup was made.
    Friend Function NewLogText() As String
        ' Offset by the decoded length of the saved log, or from 0 when there was none: 40
        ' characters before and 55 now returns the last 15.
        Dim sOld As Byte() = Saved(LogFile)
        Dim sNow As String = If(File.Exists(LogFile), File.ReadAllText(LogFile), "")
        Return sNow.Substring(If(sOld Is Nothing, 0, Text.Encoding.UTF8.GetString(sOld).Length))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Forms are closed first, over a copy since closing changes OpenForms, so anything they
        ' write while closing is still undone by the restore.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        For Each kv In Saved
            If kv.Value Is Nothing Then File.Delete(kv.Key) Else File.WriteAllBytes(kv.Key, kv.Value)
        Next
    End Sub
End Class

Public Class StartTests
    Implements IDisposable
    Private ReadOnly Files As New AppFilesBackup()

    Public Sub Dispose() Implements IDisposable.Dispose
        Files.Dispose()
    End Sub

    ''' <summary>
    ''' DoEvents lets the messages posted during load run before callers check the window; the other
    ''' test classes use this too.
    ''' </summary>
    Friend Shared Function DoStartMain() As FrmMain
        Dim frm As New FrmMain()
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    <Fact>
    Public Sub Start_OpensMaximizedWithTitleLimitsFolderAndLogsStart()
        ' Removed first, so the check at the end shows that starting the window created it.
        Dim sDataDir As String = Path.Combine(Environment.CurrentDirectory, "C:")
        If Directory.Exists(sDataDir) Then Directory.Delete(sDataDir, True)
        Dim frm As FrmMain = DoStartMain()
        Assert.NotNull(frm.picBack.BackgroundImage)
        Assert.StartsWith("DemandSurvei Ver.1.0.0", frm.Text)
        Assert.Contains("【トライアル版】", frm.Text)
        ' The title carries the MAC address returned for index 0.
        Assert.Contains("MAC【" & KSP_MACADR.KSPDoRetSelectedMACADR(0) & "】", frm.Text)
        Assert.Contains("[IP=127.0.0.1,PORT#=5000]", frm.Text)
        Assert.Equal("200 kW", frm.txtLimitCHUUI.Text)
        Assert.Equal("280 kW", frm.txtLimitGENKAI.Text)
        Assert.Equal("CURRENTFOLDER#=00  C:", frm.lblStsLeft.Text)
        Assert.True(Directory.Exists(sDataDir))
        ' Only lines logged since the backup are searched.
        Assert.Contains("Start.", Files.NewLogText())
    End Sub

    <Fact>
    Public Sub CommScreenView_OpensMonitorKeepingAtMostMaxLines()
        ' COMMSCREENVIEW 1 opens the monitor at start, and MAXLINE_LISTBOX caps its list at 10
        ' lines.
        Files.SetIni("DemandWatch.ini", "SYSTEM", "COMMSCREENVIEW", "1")
        Files.SetIni("DemandWatch.ini", "SYSTEM", "MAXLINE_LISTBOX", "10")
        Dim frm As FrmMain = DoStartMain()
        Dim Mon As FrmComm = Application.OpenForms.OfType(Of FrmComm)().Single()
        Assert.True(Mon.Visible)
        For i As Integer = 1 To 15
            frm.DoDispText("line" & i)
        Next
        ' 15 lines go in and 10 are kept: line6 to line15, oldest first, each after a prefix
        ' ending in a space.
        Assert.Equal(10, Mon.lstDisp1.Items.Count)
        Assert.EndsWith(" line15", Mon.lstDisp1.Items(9).ToString)
        Assert.EndsWith(" line6", Mon.lstDisp1.Items(0).ToString)
    End Sub

    <Fact>
    Public Sub End_FromMenuAndHiddenPanel_ClosesAndLogsEnd()
        Dim frm As FrmMain = DoStartMain()
        frm.終了ToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Assert.True(frm.IsDisposed)
        Dim frm2 As FrmMain = DoStartMain()
        ' The panel is shown directly instead of by the key press.
        frm2.pnlControl.Visible = True  ' Shift+Ctrl+F1
        frm2.BtnExit.PerformClick()
        Application.DoEvents()
        Assert.True(frm2.IsDisposed)
        Dim sLog As String = Files.NewLogText()
        ' Splitting on "End." yields one more piece than there are matches, so 3 pieces means 2
        ' ends.
        Assert.Equal(2, sLog.Split({"End."}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub Language_NonZero_GivesEnglishTexts()
        Files.SetIni("DemandWatch.ini", "SYSTEM", "LANGUAGE", "1")
        Dim frm As FrmMain = DoStartMain()
        Assert.Contains("【TrialVersion】", frm.Text)
        Assert.Equal("Exit", frm.BtnExit.Text)
        Assert.Equal("Caution", frm.lblAlm1.Text)
    End Sub

    <Fact>
    Public Sub ExpiredTrial_TitleSaysSo_ConnectRefusedWithMessage()
        ' First use is set to 31 days ago in yyyyMMdd form; the title then says the trial has
        ' expired.
        Files.SetIni("TRIAL.INI", "TRIAL", "FIRSTDATE", Date.Today.AddDays(-31).ToString("yyyyMMdd"))
        Dim frm As FrmMain = DoStartMain()
        Assert.Contains("【トライアル版】期限切れ", frm.Text)
        Dim Msgs As List(Of String) = TestUi.DoAnswerMessageBoxes(Sub() frm.接続ToolStripMenuItem.PerformClick())
        Assert.Contains(Msgs, Function(s) s.Contains("試用期間が終了しました"))
        ' No link was opened, and the log has no mention of DoTCPOpen.
        Assert.Equal(0, G_TCPOpenFlag)
        Assert.DoesNotContain("DoTCPOpen", Files.NewLogText())
    End Sub

    <Fact>
    Public Sub ExpiredTrial_AutoConnect_RefusedWithMessage()
        Files.SetIni("TRIAL.INI", "TRIAL", "FIRSTDATE", Date.Today.AddDays(-31).ToString("yyyyMMdd"))
        Files.SetIni("DemandWatch.ini", "BASEINF", "AUTOCONNECT", "1")
        Files.SetIni("DemandWatch.ini", "BASEINF", "LASTMONTHAUTOREAD", "0")
        ' Started inside DoAnswerMessageBoxes because the message comes during start-up; waits up
        ' to 10 s for tmrOneTime to stop.
        Dim Msgs As List(Of String) = TestUi.DoAnswerMessageBoxes(Sub()
                                                                      Dim frm As FrmMain = DoStartMain()
                                                                      TestUi.DoWait(Function() Not frm.tmrOneTime.Enabled, 10000)
                                                                  End Sub)
        Assert.Contains(Msgs, Function(s) s.Contains("試用期間が終了しました"))
        Assert.Equal(0, G_TCPOpenFlag)
        Assert.DoesNotContain("DoTCPOpen", Files.NewLogText())
    End Sub
End Class

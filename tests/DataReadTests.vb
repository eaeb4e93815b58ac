Imports System.Windows.Forms
Imports ObbeVan

' Issue 11: reading the controller's data through FrmMain's データ menu and its automatic reads,
' with the controller stand-in (stubs/BeLinksController) on a free port. The data folder "C:\…"
' is a relative folder here: each test runs in its own temporary current folder.
Public Class DataReadTests
    Implements IDisposable
    ''' <summary>
    ''' Program-folder files moved aside during each test and put back in Dispose.
    ''' </summary>
    Private Shared ReadOnly C_FILES As String() = {GC_INIFILE, "EVENT.ini"}
    Private ReadOnly Loc_Kept As New Dictionary(Of String, Byte())
    Private ReadOnly Loc_CurDir As String = Environment.CurrentDirectory
    ''' <summary>
    ''' "N" gives the Guid as 32 hex digits without hyphens, so each instance gets its own folder.
    ''' </summary>
    Private ReadOnly Loc_DataDir As String = Path.Combine(Path.GetTempPath(), "i11data_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Loc_CtlOut As New List(Of String)
    Private Loc_Ctl As Process
    Private Loc_Main As FrmMain
    Private Loc_Port As Integer

    Public Sub New()
        ' Set first, because every INI path below is built from G_MyPath.
        G_MyPath = KSPMyAppDir()
        ' The messages asserted below are the Japanese texts.
        G_Language = 0
        For Each s In C_FILES
            Dim sFile = Path.Combine(G_MyPath, s)
            ' The file is kept in memory and deleted, so each test starts without it.
            If File.Exists(sFile) Then Loc_Kept(sFile) = File.ReadAllBytes(sFile) : File.Delete(sFile)
        Next
        Directory.CreateDirectory(Loc_DataDir)
        ' Relative data paths now land in the temporary folder.
        Environment.CurrentDirectory = Loc_DataDir
        ' Start-up makes no monthly read unless a test turns it on, as Job 4 does.
        DoSetIni("LASTMONTHAUTOREAD", "0")
        DoSetIni("NUMBER_AC", "2")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DoCloseMain()
        If Loc_Ctl IsNot Nothing Then Loc_Ctl.Kill() : Loc_Ctl.WaitForExit()
        Environment.CurrentDirectory = Loc_CurDir
        Directory.Delete(Loc_DataDir, True)
        For Each s In C_FILES
            Dim sFile = Path.Combine(G_MyPath, s)
            If File.Exists(sFile) Then File.Delete(sFile)
            ' Files written by the test are deleted, and only a file that existed before is
            ' written back.
            If Loc_Kept.ContainsKey(sFile) Then File.WriteAllBytes(sFile, Loc_Kept(sFile))
        Next
    End Sub

    Private Shared Sub DoSetIni(ByVal sKey As String, ByVal sVal As String)
        KSPDoSetIniString("BASEINF", sKey, sVal, G_MyPath & "\" & GC_INIFILE)
    End Sub
    Private Shared Function DoEventIni(ByVal sKey As String) As String
        ' "" when EVENT.ini or the key is missing.
        Return KSPDoGetIniString("AUTOUPDATE", sKey, "", G_MyPath & "\EVENT.ini")
    End Function
    Private Shared Function DoLocal(ByVal sPath As String) As String
        ' With backslashes turned into slashes, the program's "C:\..." paths become relative
        ' folders under the current folder.
        Return sPath.Replace("\"c, "/"c)
    End Function
    ' Requests of this kind that the stand-in received.
    Private Function DoRequests(ByVal sName As String) As Integer
        SyncLock Loc_CtlOut
            Return Loc_CtlOut.Where(Function(s) s.Contains("<- " & sName & ",")).Count()
        End SyncLock
    End Function

    ' Starts the stand-in and the main window pointed at it.
    Private Sub DoStart()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Loc_Port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim sExe = Path.GetFullPath(Path.Combine(G_MyPath, "../../../../stubs/BeLinksController/bin/Debug/BeLinksController.exe"))
        Loc_Ctl = Process.Start(New ProcessStartInfo("mono", """" & sExe & """ " & Loc_Port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim Listening As New Threading.ManualResetEvent(False)
        AddHandler Loc_Ctl.OutputDataReceived, Sub(s, e)
                                                   If e.Data Is Nothing Then Exit Sub
                                                   SyncLock Loc_CtlOut
                                                       Loc_CtlOut.Add(e.Data)
                                                   End SyncLock
                                                   If e.Data.Contains("listening") Then Listening.Set()
                                               End Sub
        Loc_Ctl.BeginOutputReadLine()
        Assert.True(Listening.WaitOne(20000), "stand-in did not start")
        DoShowMain()
    End Sub
    Private Sub DoShowMain()
        ' The globals are set before New, and the address boxes after Show.
        G_IP00 = "127.0.0.1"
        G_PORT00 = Loc_Port
        G_TCP = True
        Loc_Main = New FrmMain
        Loc_Main.Show()
        Loc_Main.txtIPAdr.Text = "127.0.0.1"
        Loc_Main.txtPortNo.Text = Loc_Port.ToString
    End Sub
    Private Sub DoCloseMain()
        If Loc_Main Is Nothing Then Exit Sub
        Loc_Main.Close()
        Loc_Main.Dispose()
        ' Cleared so Dispose and Job 4's reopening close only a live window.
        Loc_Main = Nothing
    End Sub
    Private Shared Sub DoRange(ByVal d As FrmEcoRead, ByVal dtFrom As Date, ByVal dtTo As Date, ByVal intCHFrom As Integer, ByVal intCHTo As Integer)
        d.dtpFrom.Value = dtFrom
        d.dtpTo.Value = dtTo
        d.nudCHFrom.Value = intCHFrom
        d.nudCHTo.Value = intCHTo
        d.btnOK.PerformClick()
    End Sub

    ' Job 1; a month the controller has no data for is reported and not written.
    <Fact>
    Public Sub DemandRead_MonthFileAndFourHistories_FutureMonthNotWritten()
        DoStart()
        ' The first day of last month: on 2024/03/17, AddDays(1 - 17) gives 2024/03/01, then
        ' AddMonths(-1) gives 2024/02/01.
        Dim m As Date = Today.AddDays(1 - Today.Day).AddMonths(-1)
        Dim Msgs = DataViewTests.DoOnDialog(Of FrmDemandRead)(Loc_Main.デマンドデータ取得ToolStripMenuItem,
                                               Sub(d)
                                                   d.dtpMonth.Value = m
                                                   d.btnOK.PerformClick()
                                                   ' Two months after m is next month, for which the
                                                   ' controller has no data.
                                                   d.dtpMonth.Value = m.AddMonths(2)
                                                   d.btnOK.PerformClick()
                                                   Assert.EndsWith("データがありません", d.lstResult.Items(0).ToString())
                                               End Sub)
        Assert.Equal({"取得を終了しました。", "取得を終了しました。"}, Msgs)
        Dim Lines = File.ReadAllLines(DoLocal(DoMakeBeLinksFileFullPathDMD(m.Year, m.Month)))
        ' One line per channel: for channel 7, "0007", then 16 digits, then "0007".
        Assert.Equal(20, Lines.Length)
        For ch As Integer = 1 To 20
            Assert.Matches("^" & ch.ToString("0000") & "\d{16}" & ch.ToString("0000") & "$", Lines(ch - 1))
        Next
        ' Characters 5 to 12 of each line must hold a value above 0.
        Assert.True(Lines.All(Function(s) Val(s.Substring(4, 8)) > 0))
        For n As Integer = 1 To 4
            Dim sHis = File.ReadAllLines(DoLocal(DoMakeBeLinksFileFullPathRIREKI(n)))
            Assert.NotEmpty(sHis)
            ' Each history line holds date and time, a tab, one of A, D, E, U or P with a digit,
            ' and a tab.
            Assert.All(sHis, Sub(s) Assert.Matches("^\d{4}/\d\d/\d\d \d\d:\d\d:\d\d\t[ADEUP]\d\t", s))
        Next
        Assert.False(File.Exists(DoLocal(DoMakeBeLinksFileFullPathDMD(m.AddMonths(2).Year, m.AddMonths(2).Month))))
    End Sub

    ' Job 2; a file that fails the check is read again by 既存スキップ, the good ones are not.
    <Fact>
    Public Sub EcoRead_TwoDaysTwoChannels_SkipReadsOnlyWhatFailsTheCheck()
        DoStart()
        ' The day before yesterday and yesterday, channels 1 and 2, make four files.
        Dim d0 As Date = Today.AddDays(-2)
        Dim Msgs = DataViewTests.DoOnDialog(Of FrmEcoRead)(Loc_Main.エコデータ取得ToolStripMenuItem, Sub(d) DoRange(d, d0, d0.AddDays(1), 1, 2))
        Assert.Equal({"取得 4件、スキップ 0件、データ無し 0件"}, Msgs)
        For Each dt In {d0, d0.AddDays(1)}
            For ch As Integer = 1 To 2
                Assert.Equal(0, DoTempCheckDataFile(2, DoMakeBeLinksFileFullPathECO(dt.Year, dt.Month, dt.Day, ch)))
            Next
        Next
        Dim sBad As String = DoMakeBeLinksFileFullPathECO(d0.Year, d0.Month, d0.Day, 2)
        ' Keeping 48 lines of the header-plus-48 layout drops the last half hour, so this file
        ' fails the check.
        File.WriteAllLines(DoLocal(sBad), File.ReadAllLines(DoLocal(sBad)).Take(48))
        ' Counted before, so only requests made by the skip read are measured.
        Dim n0 As Integer = DoRequests("E101GL")
        Msgs = DataViewTests.DoOnDialog(Of FrmEcoRead)(Loc_Main.エコデータ取得既存スキップToolStripMenuItem, Sub(d) DoRange(d, d0, d0.AddDays(1), 1, 2))
        Assert.Equal({"取得 1件、スキップ 3件、データ無し 0件"}, Msgs)
        ' Only the damaged file is requested again.
        Assert.Equal(1, DoRequests("E101GL") - n0)
        Assert.Equal(0, DoTempCheckDataFile(2, sBad))
    End Sub

    ' Job 3; a temperature unit the controller does not have is reported, not written.
    <Fact>
    Public Sub TempRead_FilesPassTheCheck_UnitWithoutDataReported()
        DoStart()
        Assert.True(Loc_Main.温度データ取得ToolStripMenuItem.Available)
        Dim y As Date = Today.AddDays(-1)
        Dim Msgs = DataViewTests.DoOnDialog(Of FrmTempRead)(Loc_Main.温度データ取得ToolStripMenuItem, Sub(d) DoRange(d, y, y, 10, 11))
        ' Unit 10 is read and unit 11 has no data.
        Assert.Equal({"取得 1件、スキップ 0件、データ無し 1件"}, Msgs)
        Assert.Equal(0, DoTempCheckDataFile(2, DoMakeBeLinksFileFullPathTEMP(y.Year, y.Month, y.Day, 10)))
        ' -1 for the unit without data, whose file was not written.
        Assert.Equal(-1, DoTempCheckDataFile(2, DoMakeBeLinksFileFullPathTEMP(y.Year, y.Month, y.Day, 11)))
    End Sub

    ' Job 4
    <Fact>
    Public Sub MonthlyAutoRead_AtStart_OnlyOncePerMonth()
        DoSetIni("LASTMONTHAUTOREAD", "1")
        DoStart()
        ' The monthly read at start can take long, so up to 120 s are allowed for it to record
        ' today's date.
        DoWait(Function() DoEventIni("LASTMONTHEXECDATE") = KSPToday2(), 120000)
        Assert.Equal(KSPToday2(), DoEventIni("LASTMONTHEXECDATE"))
        Assert.Empty(Application.OpenForms.OfType(Of FrmEcoRead)())
        Dim m As Date = Today.AddDays(1 - Today.Day).AddMonths(-1)
        Dim sDMD As String = DoLocal(DoMakeBeLinksFileFullPathDMD(m.Year, m.Month))
        Assert.True(File.Exists(sDMD))
        ' The first and last days of last month.
        For Each dt In {m, m.AddMonths(1).AddDays(-1)}
            For ch As Integer = 1 To 2
                Assert.Equal(0, DoTempCheckDataFile(2, DoMakeBeLinksFileFullPathECO(dt.Year, dt.Month, dt.Day, ch)))
            Next
        Next
        DoCloseMain()
        File.Delete(sDMD)
        ' Requests are counted before the window reopens, so any new read would show.
        Dim n0 As Integer = DoRequests("GTMD") + DoRequests("E101GL")
        DoShowMain()
        DoWait(Function() False, 3000)
        ' The file stays deleted because the monthly date already equals today.
        Assert.False(File.Exists(sDMD))
        Assert.Equal(n0, DoRequests("GTMD") + DoRequests("E101GL"))
    End Sub

    ' Job 5
    <Fact>
    Public Sub DailyAutoRead_StaysBehindTheOption_DialogReadsYesterday()
        Assert.Equal(0, G_LastDayAutoRecvOPTION1)
        DoStart()
        Dim sLog As String = Path.Combine(G_MyPath, "DemandSurvei.log")
        ' Counts the log entries saying the daily read option is not installed.
        Dim fnCount = Function() If(File.Exists(sLog), Text.RegularExpressions.Regex.Matches(File.ReadAllText(sLog), "前日データ自動取得：オプション機能付いていません").Count, 0)
        Dim n0 As Integer = fnCount()
        G_LastDayAutoRecv = 1
        ' Daily read time set to the current hour and minute.
        G_LastDayAutoHOUR = TimeOfDay.Hour
        G_LastDayAutoMINU = TimeOfDay.Minute
        ' Checked right after this assignment without waiting, so the event is handled within it.
        Loc_Main.txtDataUpdate.Text = "#EVENT#"
        Assert.Equal(n0 + 1, fnCount())
        ' Blocked by the option check, so neither an exec date nor a request follows.
        Assert.Equal("", DoEventIni("LASTDAYEXECDATE"))
        Assert.Equal(0, DoRequests("E101GL"))

        ' behind the check: FrmEcoRead opened as DoConfirmAutoDataRead_DailyEco opens it
        G_IF_ECOREAD_SCREENTYPE = 1
        G_IF_ECOREAD_TYPE = 1
        G_IF_LastDayAutoRecv = 1
        G_IF_LastMonthAutoRecv = 0
        Dim Msgs = TestUi.DoAnswerMessageBoxes(Sub()
                                                   Using d As New FrmEcoRead
                                                       d.ShowDialog()
                                                   End Using
                                               End Sub)
        ' Reset so later code does not run as a daily auto read.
        G_IF_LastDayAutoRecv = 0
        Assert.Empty(Msgs)
        Dim y As Date = Today.AddDays(-1)
        For ch As Integer = 1 To 2
            Assert.Equal(0, DoTempCheckDataFile(2, DoMakeBeLinksFileFullPathECO(y.Year, y.Month, y.Day, ch)))
        Next
    End Sub

    ' Job 6: the request fails, the dialog says so and reads nothing further.
    <Fact>
    Public Sub DemandRead_StandInStopped_FailureReportedAndEnded()
        DoStart()
        Loc_Ctl.Kill()
        Loc_Ctl.WaitForExit()
        ' Cleared so Dispose does not kill it again.
        Loc_Ctl = Nothing
        Dim Msgs = DataViewTests.DoOnDialog(Of FrmDemandRead)(Loc_Main.デマンドデータ取得ToolStripMenuItem,
                                               Sub(d)
                                                   d.btnOK.PerformClick()
                                                   Assert.Equal(1, d.lstResult.Items.Count)
                                                   ' After the failure the dialog shows one result and
                                                   ' OK is enabled again.
                                                   Assert.True(d.btnOK.Enabled)
                                               End Sub)
        ' The failure is reported for the current month.
        Assert.StartsWith(Today.ToString("yyyy/MM") & " デマンドデータ 親機から応答がありません", Msgs.Last())
        ' This relative path stays inside the temporary current folder, so no history folder was
        ' created.
        Assert.False(Directory.Exists("C:/ECDMLOG/RIREKI"))
    End Sub
End Class

Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports ObbeVan

' Power-meter mode ([MYMODE] TYPE=1): FrmMain polls the power meter's stand-in (stubs/PowerMeter)
' with MEWTOCOL reads and shows demand, remaining minutes and prediction.
Public Class PowerMeterTests
    Implements IDisposable

    Private ReadOnly Files As New AppFilesBackup()

    ' The stand-in on a free port; its console lines are kept.
    Private Class PowerMeterRun
        Implements IDisposable
        Public ReadOnly Port As Integer
        Public ReadOnly Lines As New List(Of String)
        Private ReadOnly Loc_P As Process

        Public Sub New(ByVal iNoise As Integer)
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start() : Port = CType(l.LocalEndpoint, IPEndPoint).Port : l.Stop()
            Loc_P = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(KSPMyAppDir(), "PowerMeter.exe") & """ " & Port & " 280 1 " & iNoise) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            AddHandler Loc_P.OutputDataReceived, Sub(s, e)
                                                     If e.Data IsNot Nothing Then SyncLock Lines : Lines.Add(e.Data) : End SyncLock
                                                 End Sub
            Loc_P.BeginOutputReadLine()
            DoWait(Function() Has("listening"), 10000)
        End Sub

        Public Function Has(ByVal sPart As String) As Boolean
            SyncLock Lines
                Return Lines.Any(Function(s) s.Contains(sPart))
            End SyncLock
        End Function

        ' Demand, minutes and prediction of each good reply sent so far.
        Public Function Replies() As List(Of Double())
            SyncLock Lines
                Return Lines.Select(Function(s) Regex.Match(s, "demand ([\d.]+) kW, (\d+) min, prediction ([\d.]+) kW")).Where(Function(m) m.Success).
                    Select(Function(m) New Double() {Val(m.Groups(1).Value), Val(m.Groups(2).Value), Val(m.Groups(3).Value)}).ToList()
            End SyncLock
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Loc_P.Kill()
            Loc_P.WaitForExit()
        End Sub
    End Class

    Public Sub Dispose() Implements IDisposable.Dispose
        Files.Dispose()
        G_MyMode = 0
    End Sub

    ' Power-meter mode, the comm monitor on, no monthly read at start, the link (TCP/IP or RS-232C)
    ' to the stand-in; then FrmMain connects as 接続 does behind its licence check.
    Private Function DoStartConnected(ByVal intTCP As Integer, ByVal intPort As Integer) As FrmMain
        Files.SetIni("DemandWatch.ini", "MYMODE", "TYPE", "1")
        Files.SetIni("DemandWatch.ini", "SYSTEM", "COMMSCREENVIEW", "1")
        Files.SetIni("DemandWatch.ini", "BASEINF", "LASTMONTHAUTOREAD", "0")
        Files.SetIni("PROTOCOL.INI", "COMMSELECT", "TCP", intTCP.ToString)
        Files.SetIni("PROTOCOL.INI", "TCPIP", "IP", "127.0.0.1")
        Files.SetIni("PROTOCOL.INI", "TCPIP", "PORT", intPort.ToString)
        Dim frm As New FrmMain
        frm.Show()
        GetType(FrmMain).GetMethod("DoConnectProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, Nothing)
        Return frm
    End Function

    ' The values shown are those of one reply of the stand-in.
    Private Sub DoAssertShownIsAReply(ByVal frm As FrmMain, ByVal pm As PowerMeterRun)
        Dim dblDM As Double = Val(frm.txtDMVal.Text), intZan As Integer = CInt(Val(frm.txtZan.Text)), dblYS As Double = Val(frm.txtYSVal.Text)
        Assert.Contains(pm.Replies(), Function(r) Math.Abs(r(0) - dblDM) < 0.051 AndAlso r(1) = intZan AndAlso Math.Abs(r(2) - dblYS) < 0.051)
    End Sub

    ' Job 1: over TCP/IP the demand, remaining minutes and prediction follow the power meter; the
    ' comm monitor shows the #ECOPWMETER# lines; the items hidden in this mode stay hidden.
    <Fact>
    Public Sub Job1_Tcp_MeterValuesShown()
        Using pm As New PowerMeterRun(0)
            Dim frm As FrmMain = DoStartConnected(1, pm.Port)
            Try
                Assert.True(DoWait(Function() frm.txtDMVal.Text <> "", 15000), "nothing shown")
                Assert.True(pm.Has("<- %01#RDD002000020653"))
                DoAssertShownIsAReply(frm, pm)
                Dim frmC As FrmComm = Application.OpenForms.OfType(Of FrmComm)().First()
                Assert.Contains(frmC.lstDisp1.Items.Cast(Of String)(), Function(s) s.Contains("#ECOPWMETER#,"))
                Assert.False(frm.時刻合わせToolStripMenuItem.Available)
                Assert.False(frm.警報制御ONOFF設定ToolStripMenuItem1.Available)
                Assert.False(frm.警報制御率設定ToolStripMenuItem1.Available)
            Finally
                frm.Close()
            End Try
        End Using
    End Sub

    ' Job 2: the same over RS-232C (a socat pty joined to the stand-in; the test host runs with the
    ' modem-line shim, see Tests.vbproj).
    <Fact>
    Public Sub Job2_Serial_MeterValuesShown()
        Using pm As New PowerMeterRun(0)
            Dim sTty As String = Path.Combine(Path.GetTempPath(), "ttyPM" & pm.Port)
            Using socat As Process = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & sTty & " tcp:127.0.0.1:" & pm.Port) With {.UseShellExecute = False})
                Assert.True(DoWait(Function() File.Exists(sTty), 5000))
                Files.SetIni("PROTOCOL.INI", "RS232C", "COMPORT", sTty)
                Dim frm As FrmMain = DoStartConnected(0, pm.Port)
                Try
                    Assert.True(DoWait(Function() frm.txtDMVal.Text <> "", 15000), "nothing shown")
                    DoAssertShownIsAReply(frm, pm)
                Finally
                    frm.Close()
                    socat.Kill()
                End Try
            End Using
        End Using
    End Sub

    ' Job 3: every 2nd reply of the stand-in has a character changed on the line: the BCC error is
    ' logged, what is shown stays, the next good reply is shown.
    <Fact>
    Public Sub Job3_WrongBcc_LoggedNothingChanges_NextGoodShown()
        Using pm As New PowerMeterRun(2)
            Dim frm As FrmMain = DoStartConnected(1, pm.Port)
            Try
                Assert.True(DoWait(Function() frm.txtDMVal.Text <> "", 15000), "nothing shown")
                Dim sShown As String = frm.txtDMVal.Text & frm.txtZan.Text & frm.txtYSVal.Text
                Assert.True(DoWait(Function() Files.NewLogText().Contains("BCC-ERR"), 10000), "no BCC error logged")
                DoWait(Function() False, 500)
                Assert.Equal(sShown, frm.txtDMVal.Text & frm.txtZan.Text & frm.txtYSVal.Text)
                Assert.True(DoWait(Function() frm.txtDMVal.Text & frm.txtZan.Text & frm.txtYSVal.Text <> sShown, 15000), "next reply not shown")
                DoAssertShownIsAReply(frm, pm)
            Finally
                frm.Close()
            End Try
        End Using
    End Sub

    Private Shared Function DoBCC(ByVal s As String) As String
        Return s.Aggregate(0, Function(b, c) b Xor AscW(c)).ToString("X2")
    End Function

    ' The bytes of a reply as the TCP receive path hands them on, one by one.
    Private Sub DoReceive(ByVal sText As String)
        For Each c As Char In sText
            DoAnalyzeRcv1Proc(CByte(AscW(c)))
        Next
    End Sub

    ' The read command and its BCC; the reply's registers (low byte first, low word first) and
    ' scales; a wrong BCC, an error response and a reply shorter than the registers read are logged
    ' and queue nothing.
    <Fact>
    Public Sub Command_ReplyDecoding_BccAndErrorReplies()
        Assert.Equal("%01#RDD0020000206" & "53" & vbCr, DoMEWTOCOL_MakeCMD_RD(1, 200, 7))
        Assert.Equal("%12#RDD0030000300" & "57" & vbCr, DoMEWTOCOL_MakeCMD_RD(12, 300, 1))
        G_MyMode = 1
        KSPLoggingInit_WithMainName("DemandSurvei")
        Do While DoRetQueueCntRecvBeLinks() > 0 : DoGetQueueRecvBeLinks() : Loop

        ' 123456.78 kW = 00BC614E, 17 min, 654.32 kW = 0000FF98, 12.34 kW = 000004D2
        Dim sGood As String = "%01$RD" & "4E61BC00" & "1100" & "98FF0000" & "D2040000"
        DoReceive("xx" & sGood & DoBCC(sGood) & vbCr)
        Assert.Equal("#ECOPWMETER#,123456.8,17.0,654.3,12.3", DoGetQueueRecvBeLinks())

        DoReceive(sGood & "00" & vbCr)
        DoReceive("%01!61" & DoBCC("%01!61") & vbCr)
        DoReceive("%01$RD4E61BC00" & DoBCC("%01$RD4E61BC00") & vbCr)
        Assert.Equal(0, DoRetQueueCntRecvBeLinks())
        Dim sLog As String = Files.NewLogText()
        Assert.Contains("#ECOPWMETER#$$$$$$$$$$$$BCC-ERR", sLog)
        Assert.Contains("#ECOPWMETER#$$$$$$$$$$$$DATA-LENGTH-ERR Length[0]", sLog)
        Assert.Contains("#ECOPWMETER#$$$$$$$$$$$$DATA-LENGTH-ERR Length[8]", sLog)

        DoReceive(sGood.Replace("1100", "1200") & DoBCC(sGood.Replace("1100", "1200")) & vbCr)
        Assert.Equal("#ECOPWMETER#,123456.8,18.0,654.3,12.3", DoGetQueueRecvBeLinks())
    End Sub
End Class

Imports System.Diagnostics
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports ObbeVan

' The controller link (TYPE=0, TCP/IP) through FrmMain, against the controller stand-in
' (stubs/BeLinksController, started here on a free port), and the rules of its parser.
Public Class ControllerTests
    Implements IDisposable

    Private Loc_Port As Integer
    Private Loc_Ctl As Process
    Private ReadOnly Loc_Log As New List(Of String)
    Private Loc_Frm As FrmMain
    ''' <summary>
    ''' Full INI path mapped to its text before the first change, or to Nothing when the file did
    ''' not exist; Dispose puts each one back.
    ''' </summary>
    Private ReadOnly Loc_IniSaved As New Dictionary(Of String, String)

    Public Sub New()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Loc_Port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' In a one-line VB If, statements joined by ":" all belong to Then, so Dispose is called
        ' only when a form was opened.
        If Loc_Frm IsNot Nothing Then Loc_Frm.Close() : Loc_Frm.Dispose()
        DoStopController()
        ' The globals read from the keys set here keep their values when a key is gone: defaults back.
        G_Debug2 = 0 : G_AutoConnect = 0 : G_OYAKIALARMMAILONOFF = 0 : G_LastMonthAutoRecv = 1
        G_AutoDisConnHOUR = 0 : G_AutoDisConnMINU = 0 : G_AutoConnectHOUR = 0 : G_AutoConnectMINU = 0
        For Each kv In Loc_IniSaved
            ' Nothing means the test created the file, so it is deleted rather than written back.
            If kv.Value Is Nothing Then File.Delete(kv.Key) Else File.WriteAllText(kv.Key, kv.Value)
        Next
    End Sub

    ' A key of an INI beside the program; the file is put back as it was after the test.
    Private Sub DoSetIni(ByVal sFile As String, ByVal sSec As String, ByVal sKey As String, ByVal sVal As Object)
        Dim sPath As String = Path.Combine(KSPMyAppDir(), sFile)
        ' Only the first change to a path records its text, so a later key in the same file cannot
        ' replace the saved original with text already changed.
        If Not Loc_IniSaved.ContainsKey(sPath) Then Loc_IniSaved(sPath) = If(File.Exists(sPath), File.ReadAllText(sPath), Nothing)
        ' ToString lets callers pass numbers and strings alike.
        KSPDoSetIniString(sSec, sKey, sVal.ToString(), sPath)
    End Sub

    Private Sub DoStartController(ByVal sArgs As String)
        Dim psi As New ProcessStartInfo("mono", """" & Path.GetFullPath(Path.Combine(KSPMyAppDir(), "../../../../stubs/BeLinksController/bin/Debug/BeLinksController.exe")) & """ " & Loc_Port & " " & sArgs) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Loc_Ctl = Process.Start(psi)
        AddHandler Loc_Ctl.OutputDataReceived, Sub(s, e)
                                                   ' e.Data is Nothing when the output stream closes.
                                                   If e.Data Is Nothing Then Exit Sub
                                                   SyncLock Loc_Log
                                                       Loc_Log.Add(e.Data)
                                                   End SyncLock
                                               End Sub
        ' The handler is attached before reading starts, so no early line is missed.
        Loc_Ctl.BeginOutputReadLine()
        Assert.True(DoWait(Function() DoLogLines("listening").Count > 0, 15000))
    End Sub

    Private Sub DoStopController()
        If Loc_Ctl Is Nothing Then Exit Sub
        If Not Loc_Ctl.HasExited Then Loc_Ctl.Kill() : Loc_Ctl.WaitForExit()
        Loc_Ctl = Nothing
    End Sub

    Private Function DoLogLines(ByVal sPart As String) As List(Of String)
        SyncLock Loc_Log
            ' ToList copies the matches inside the lock, so callers get a snapshot.
            Return Loc_Log.Where(Function(s) s.Contains(sPart)).ToList()
        End SyncLock
    End Function

    ' FrmMain with the link pointed at the stand-in (protocol INI and G_IP00/G_PORT00).
    Private Function DoOpenMain(Optional ByVal intAutoConnect As Integer = 0, Optional ByVal intDebug2 As Integer = 0) As FrmMain
        DoSetIni(GC_PROTOCOL_INIFILE, "COMMSELECT", "TCP", 1)
        DoSetIni(GC_PROTOCOL_INIFILE, "TCPIP", "IP", "127.0.0.1")
        DoSetIni(GC_PROTOCOL_INIFILE, "TCPIP", "PORT", Loc_Port)
        DoSetIni("DemandWatch.ini", "MYMODE", "TYPE", 0)
        DoSetIni("DemandWatch.ini", "SYSTEM", "COMMSCREENVIEW", 0)
        DoSetIni("DemandWatch.ini", "BASEINF", "AUTOCONNECT", intAutoConnect)
        DoSetIni("DemandWatch.ini", "BASEINF", "LASTMONTHAUTOREAD", 0)     'no monthly data read at start
        DoSetIni("DemandWatch.ini", "DEBUG", "DEBUG2", intDebug2)
        DoSetIni("ALARMOPTION.INI", "ALARMMAIL", "OYAKIALARMMAILONOFF", 1)
        DoSetIni("ALARMOPTION.INI", "ALARMMAIL", "PCALARMMAILONOFF", 0)
        ' The same address and port as the TCPIP keys, also set in the globals.
        G_TCP = True : G_IP00 = "127.0.0.1" : G_PORT00 = Loc_Port
        Loc_Frm = New FrmMain()
        ' Show runs the form's Load.
        Loc_Frm.Show()
        Return Loc_Frm
    End Function

    ' The connect that 接続 (menu, panel button, toolbar) runs behind the licence check.
    Private Sub DoConnect(ByVal frm As FrmMain)
        ' GetMethod with NonPublic Or Instance finds the non-public method; Invoke with Nothing
        ' passes no arguments.
        GetType(FrmMain).GetMethod("DoConnectProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
        ' Connected means G_BeLinksConnectFlag is 1 and a demand value is on screen.
        Assert.True(DoWait(Function() G_BeLinksConnectFlag = 1 AndAlso frm.lblDMDVal.Text <> "", 15000))
    End Sub

    <Fact>
    Public Sub Job1_ConnectShowsDemandOfController_AndDrawsGraph()
        DoStartController("300 350 400 280")
        Dim frm As FrmMain = DoOpenMain()
        DoConnect(frm)
        frm.picGraph.Visible = True
        ' Waits for at least three data points and the status text "接続".
        Assert.True(DoWait(Function() G_DMDataCount >= 3 AndAlso frm.txtCONNECTSTS.Text = "接続", 15000))
        ' The values shown are those of one reply of the stand-in: D,ALM,ALF,VDM,VYS,ZAN,date,time
        Dim sShown As String = frm.lblDMDVal.Text & "|" & frm.txtYSVal.Text & "|" & frm.txtZan.Text & "|" & frm.lblDate.Text & "|" & frm.lblTime.Text
        Assert.Contains(sShown, DoLogLines("-> D,").Select(Function(s)
                                                               Dim f() As String = s.Split(","c)
                                                               Return (Val(f(3)) / 10).ToString("###0.0") & "_kw|" & (Val(f(4)) / 10).ToString("###0.0") & "_kw|" & f(5) & "_Min|" & f(6) & "|" & f(7)
                                                           End Function))
        ' The graph painted with the points received differs from the empty graph (once they span
        ' a pixel: an hour is some 220 pixels wide).
        Dim Paint As Func(Of String) = Function()
                                           Using bmp As New Bitmap(frm.picGraph.Width, frm.picGraph.Height), g As Graphics = Graphics.FromImage(bmp)
                                               ' Control.OnPaint is protected, so it is invoked by
                                               ' reflection; it raises picGraph's Paint handlers
                                               ' onto the bitmap's Graphics.
                                               GetType(Control).GetMethod("OnPaint", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.picGraph, {New PaintEventArgs(g, New Rectangle(0, 0, bmp.Width, bmp.Height))})
                                               Dim sb As New System.Text.StringBuilder
                                               ' Every pixel's ARGB is joined into one string, so a
                                               ' change to any pixel changes the result.
                                               For x As Integer = 0 To bmp.Width - 1
                                                   For y As Integer = 0 To bmp.Height - 1
                                                       sb.Append(bmp.GetPixel(x, y).ToArgb())
                                                   Next
                                               Next
                                               Return sb.ToString()
                                           End Using
                                       End Function
        Dim intCount As Integer = G_DMDataCount
        ' The empty baseline is painted with G_DMDataCount set to 0, and then the real count is
        ' restored.
        G_DMDataCount = 0
        Dim sEmpty As String = Paint()
        G_DMDataCount = intCount
        Assert.True(DoWait(Function() Paint() <> sEmpty, 30000), "graph not drawn")
    End Sub

    <Fact>
    Public Sub Job2_DisconnectClosesLink_StatusBlinksNotConnected()
        DoStartController("300 350 400 280")
        Dim frm As FrmMain = DoOpenMain()
        DoConnect(frm)
        frm.ToolStripButton3.PerformClick()      'toolbar 切断, its panel button hidden
        ' Checked right after the click without waiting, so the link flag is cleared inside the
        ' click handling.
        Assert.Equal(0, G_TCPOpenFlag)
        Assert.True(DoWait(Function() DoLogLines("disconnected").Count > 0, 5000))
        Dim Colors As New HashSet(Of Integer)
        ' The condition always returns False, so the colour is sampled over the full 2 s; the
        ' status must blink, showing at least two colours.
        DoWait(Function()
                   Colors.Add(frm.txtCONNECTSTS.BackColor.ToArgb())
                   Return False
               End Function, 2000)
        Assert.Equal("未接続", frm.txtCONNECTSTS.Text)
        Assert.True(Colors.Count >= 2, "blinks")
    End Sub

    <Fact>
    Public Sub Job3_AutoConnectAtStart_DisconnectAndConnectAtTheirTimes()
        DoStartController("300 350 400 280")
        ' Both times are set 12 hours away so that neither fires while the form starts; at 9:xx,
        ' (9 + 12) Mod 24 = 21.
        DoSetIni("DemandWatch.ini", "BASEINF", "AUTODISCONNHOUR", (Date.Now.Hour + 12) Mod 24)
        DoSetIni("DemandWatch.ini", "BASEINF", "AUTODISCONNMINU", 0)
        DoSetIni("DemandWatch.ini", "BASEINF", "AUTOCONNECTHOUR", (Date.Now.Hour + 12) Mod 24)
        DoSetIni("DemandWatch.ini", "BASEINF", "AUTOCONNECTMINU", 1)
        Dim frm As FrmMain = DoOpenMain(intAutoConnect:=1)
        Assert.True(DoWait(Function() G_BeLinksConnectFlag = 1, 15000), "connected at start")
        ' Times as [BASEINF] AUTODISCONN*/AUTOCONNECT* give them, set to the minute now.
        Dim SetNow As Action(Of Boolean) = Sub(bDisconnect)
                                               ' Near the end of a minute the lambda waits for the
                                               ' next minute, so the minute it sets has not passed
                                               ' before the faster check runs; at 10:14:55 it goes
                                               ' on at 10:15.
                                               If Date.Now.Second > 52 Then DoWait(Function() Date.Now.Second < 10, 10000)
                                               ' True puts the disconnect hour at now and the
                                               ' connect hour 12 hours away; False swaps them; both
                                               ' minutes are set to now.
                                               G_AutoDisConnHOUR = If(bDisconnect, Date.Now.Hour, (Date.Now.Hour + 12) Mod 24)
                                               G_AutoConnectHOUR = If(bDisconnect, (Date.Now.Hour + 12) Mod 24, Date.Now.Hour)
                                               G_AutoDisConnMINU = Date.Now.Minute
                                               G_AutoConnectMINU = Date.Now.Minute
                                           End Sub
        frm.tmrSystem.Interval = 50     'the 20-second check comes sooner
        SetNow(True)
        Assert.True(DoWait(Function() G_TCPOpenFlag = 0, 5000), "disconnected at its time")
        SetNow(False)
        Assert.True(DoWait(Function() G_BeLinksConnectFlag = 1, 15000), "connected at its time")
    End Sub

    <Fact>
    Public Sub Job4_ControllerStopped_LinkClosesAndReopensWhenBack()
        DoStartController("300 350 400 280")
        Dim frm As FrmMain = DoOpenMain()
        DoConnect(frm)
        DoStopController()
        Assert.True(DoWait(Function() G_TCPOpenFlag = 0, 20000), "closed")
        DoStartController("300 350 400 280")
        frm.tmrSystem.Interval = 50     'Loc_TCPOPEN_REQUESTFlag counts 30 system ticks
        Assert.True(DoWait(Function() G_TCPOpenFlag = 1 AndAlso G_BeLinksConnectFlag = 1, 20000), "reopened")
    End Sub

    <Fact>
    Public Sub Job5_DebugPanelSendsTypedCommand_ReplyShown()
        DoStartController("300 350 400 280 10")
        ' DEBUG2 = 1 shows the operation panel.
        Dim frm As FrmMain = DoOpenMain(intDebug2:=1)
        Assert.True(frm.pnlOpePanel.Visible)
        DoConnect(frm)
        frm.txtSend.Text = "E101RS,1,01,02"
        frm.BtnSend.PerformClick()
        Assert.True(DoWait(Function() DoLogLines("-> E101WS,1,").Count > 0, 5000))
        ' The last field of the first E101WS reply is the total that the display should show.
        Dim sTTL As String = DoLogLines("-> E101WS,1,")(0).Split(","c).Last()
        Assert.NotEmpty(DoLogLines("<- E101RS,1,01,02"))
        ' For a last field of "157", 157 / 10 shows "15.7".
        Assert.True(DoWait(Function() frm.lblDispDebug4.Text = (Val(sTTL) / 10).ToString("0.0"), 5000))
    End Sub

    <Fact>
    Public Sub Job6_ControllerAlarmBlinks_AlarmStopClears()
        DoStartController("1 2 3 0")
        Dim frm As FrmMain = DoOpenMain()
        DoConnect(frm)
        ' Either blink colour seen at the moment of sampling counts.
        Dim Blinking As Func(Of Boolean) = Function() frm.lblAlm3.BackColor = Color.Yellow OrElse frm.lblDMDVal.BackColor = Color.Red
        Assert.False(DoWait(Blinking, 3000), "no alarm yet")
        DoSetQueueBeLinksCMDREQ("SIMLOAD,100000")      'the stand-in pushed past its limits
        ' Both colours at once show the limit alarm; they must then go off within 3 s, so the
        ' alarm alternates.
        Assert.True(DoWait(Function() frm.lblAlm3.BackColor = Color.Yellow AndAlso frm.lblDMDVal.BackColor = Color.Red, 15000), "limit alarm blinks")
        Assert.True(DoWait(Function() Not Blinking(), 3000), "and goes off again")
        DoSetQueueBeLinksCMDREQ("ALMSTOP")
        Assert.True(DoWait(Function() DoLogLines("-> S,").Count > 0, 10000))
        ' Lets 1 s pass before checking that the blinking has stopped.
        DoWait(Function() False, 1000)
        Assert.False(DoWait(Blinking, 3000), "cleared")
    End Sub

    ' Frames: garbage before STX, a frame split across reads, STX restarting a frame, an
    ' over-long frame dropped, a half frame dropped when the reply time-out runs out.
    <Fact>
    Public Sub ParserRules()
        DoInitBeLinksProtocol()
        ' Bytes reach DoAnalyzeRcv1Proc one at a time, so a frame can be split at any point.
        Dim Feed As Action(Of String) = Sub(s) Array.ForEach(System.Text.Encoding.ASCII.GetBytes(s), Sub(b) DoAnalyzeRcv1Proc(b))
        ' "xx", the ETX and "zz" come before any STX and are ignored; the STX opens "D,zz,0,12"
        ' with no ETX yet.
        Feed("xx" & ChrW(3) & "zz" & ChrW(2) & "D,zz,0,12")
        ' Nothing is queued while the frame is still open.
        Assert.Equal(0, DoRetQueueCntRecvBeLinks())
        ' Closes the open frame; its two parts are joined into the first entry read at the end.
        Feed("34,2000,5,2024/01/02,10:20:30" & ChrW(3))
        ' The second STX drops "half" and starts over, so only the E101WS frame is queued.
        Feed(ChrW(2) & "half" & ChrW(2) & "E101WS,1,1,20,157" & ChrW(3))
        ' The over-long frame is dropped at its ETX, and "S,x" has no STX, so neither is queued.
        Feed(ChrW(2) & New String("A"c, GC_BELINKS_FRAMEMAX + 10) & ChrW(3) & "S,x" & ChrW(3))
        Feed(ChrW(2) & "D,zz,0,1")
        G_ProtocolResult.DoSetBeLinksTimeOut()
        ' Counting down GC_BELINKS_TIMEOUT times from a fresh time-out reaches 0.
        For i As Integer = 1 To GC_BELINKS_TIMEOUT
            G_ProtocolResult.DoDecrementBeLinksTimeOut()
        Next
        Assert.Equal(0, G_ProtocolResult.DoGetBeLinksTimeOut())
        ' After the time-out the rest is neither added to the half frame nor queued on its own, so
        ' the count stays at 2.
        Feed("0,0,0,0" & ChrW(3))
        Assert.Equal(2, DoRetQueueCntRecvBeLinks())
        ' The queue gives frames back in arrival order.
        Assert.Equal("D,zz,0,1234,2000,5,2024/01/02,10:20:30", DoGetQueueRecvBeLinks())
        Assert.Equal("E101WS,1,1,20,157", DoGetQueueRecvBeLinks())
        G_ProtocolResult.DoSetBeLinksEcoDataTimeOut()
        ' The eco data time-out is longer than the reply time-out.
        Assert.True(G_ProtocolResult.DoGetBeLinksTimeOut() > GC_BELINKS_TIMEOUT)
    End Sub

    ' Replies fill the display values; a short demand reply is refused; requests carry the units
    ' of their page; a queued request drops the demand replies still waiting.
    <Fact>
    Public Sub RepliesAndRequests()
        DoInitBeLinksProtocol()
        ' Fields 3 and 4 are divided by 10 (1234 gives 123.4 and 3456 gives 345.6), field 5 gains
        ' "_Min", and field 2 goes to strALF.
        Assert.Equal("D", DoAnalyzeCmd("D,A2,2,1234,3456,7,2024/01/02,10:20:30"))
        Assert.Equal(123.4, G_DMDisp.DmVal)
        Assert.Equal(345.6, G_DMDisp.YsVal)
        Assert.Equal("7_Min", G_DMDisp.TimZan)
        Assert.Equal("2", G_DMWatch.strALF)
        ' A D reply of four fields gets "" back and leaves the earlier values unchanged.
        Assert.Equal("", DoAnalyzeCmd("D,zz,0,99"))
        Assert.Equal(123.4, G_DMDisp.DmVal)
        Assert.Equal("E101WS", DoAnalyzeCmd("E101WS,1,1,20,0,0,157"))
        ' The last field 157 becomes 15.7.
        Assert.Equal(15.7, G_KoKiTotal)
        Dim NumKOKI As Integer = G_NumKOKI
        Try
            G_NumKOKI = 12
            Array.Clear(G_KOKI_ExistFlag, 0, G_KOKI_ExistFlag.Length)
            ' With G_NumKOKI at 12, unit 13 is out of range, so the table built next holds units 2
            ' and 11.
            G_KOKI_ExistFlag(2) = 1 : G_KOKI_ExistFlag(11) = 1 : G_KOKI_ExistFlag(13) = 1
            DoMakeCNTable()
            ' Each request number takes the next unit of the table as two digits; a number past
            ' the table gives "".
            Assert.Equal("E101RS,1,02", DoMakeCMD_E101RS(1))
            Assert.Equal("E101RS,2,11", DoMakeCMD_E101RS(2))
            Assert.Equal("", DoMakeCMD_E101RS(3))
        Finally
            G_NumKOKI = NumKOKI
            ' Restored in Finally, so the flags and table are rebuilt even when an assertion
            ' fails.
            Array.Clear(G_KOKI_ExistFlag, 0, G_KOKI_ExistFlag.Length)
            DoMakeCNTable()
        End Try
        DoSetQueueRecvBeLinks_CheckMax("D,zz,0,1,1,1,d,t")
        DoSetQueueRecvBeLinks_CheckMax("ACK,E101XA")
        DoSetQueueRecvBeLinks_CheckMax("E101WS,1,1")
        ' Both the D reply and the E101WS reply are dropped, and the ACK stays.
        DoClearQueueBeLinksMDD()
        Assert.Equal(1, DoRetQueueCntRecvBeLinks())
        Assert.Equal("ACK,E101XA", DoGetQueueRecvBeLinks())
    End Sub
End Class

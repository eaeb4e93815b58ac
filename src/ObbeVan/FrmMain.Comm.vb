' Drives a request/response link to a field device over either a serial port or a TCP socket.
' Hidden text boxes act as event triggers: other code writes C_EVENT into one, and its TextChanged
' handler does the work and then clears the box. The send handler picks the next polling command
' or a queued one-off command and passes it to DoSendBeOneCommand, which frames it by G_MyMode.
' DoSendCommon then starts the reply timeout held by G_ProtocolResult and writes to TCP or
' RS-232C. Received bytes go one at a time to the analyzers; the receive handler drains the reply
' queue, clears the timeout and updates demand display, alarms and mail.
Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Text
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drains every queued reply, clearing the reply timeout once per dequeue so the send handler
    ''' can resume. Replies that start with the power-meter header are parsed here; all other
    ''' replies go through DoAnalyzeCmd. After the loop, if anything was received, the scaled demand
    ''' and forecast values from G_DMWatch are passed to DoAlarmMailProc.
    ''' </summary>
    Private Sub txtEventBeLinksRCV_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEventBeLinksRCV.TextChanged
        Dim strAnsw As String = ""
        Dim strAnswKekka As String = ""
        Dim strResult As String = ""
        Dim RcvFlag As Integer
        Dim KikiNO As Integer

        ' Clearing the box at the end raises TextChanged again with empty text, and that call
        ' returns here.
        If txtEventBeLinksRCV.Text = "" Then
            Exit Sub
        End If
        If txtEventBeLinksRCV.Text <> C_EVENT Then
            txtEventBeLinksRCV.Text = ""
            Exit Sub
        End If
        KikiNO = 0
        RcvFlag = 0
        '受信キューがある限り取り出して analyzeする
        Do While DoRetQueueCntRecvBeLinks() > 0
            ' The timeout is cleared before the dequeue, so even an empty entry counts as a
            ' response.
            G_ProtocolResult.DoClearBeLinksTimeOut()

            strAnsw = DoGetQueueRecvBeLinks()
            If strAnsw.Length < 1 Then
                Continue Do
            End If
            RcvFlag = 1
            DoDispText(strAnsw)
            ' The test is strictly greater-than, so a reply exactly as long as the header carries
            ' no fields and goes to DoAnalyzeCmd instead.
            If strAnsw.Length > GC_ECOKEEPER_POWERMETER_HEADER_Length Then
                If strAnsw.Substring(0, GC_ECOKEEPER_POWERMETER_HEADER_Length) = GC_ECOPWMETER_HEADER Then
                    Dim pnt As Integer
                    Dim work1 As String
                    Dim work2 As String
                    ' Every KSPGetField call shares pnt, so the order of the calls fixes which
                    ' field lands where: the second field read becomes DmVal, the third the
                    ' remaining time and the fourth YsVal.
                    pnt = 1
                    work1 = KSPGetField(pnt, strAnsw)
                    work2 = KSPGetField(pnt, strAnsw)
                    G_DMDisp.DmVal = Val(work2)
                    G_DMDisp.dmDate = KSPToday3()
                    G_DMDisp.dmTime = KSPTime2()

                    ' Val then the "0" format rounds to a whole number; for example a field of
                    ' 12.6 gives "13_Min".
                    G_DMDisp.TimZan = Val(KSPGetField(pnt, strAnsw)).ToString("0") & "_Min"
                    G_DMDisp.YsVal = Val(KSPGetField(pnt, strAnsw))

                    'mailチェック
                    DoAlarmMailProc(KikiNO, G_DMDisp.DmVal, 0)

                    DoDmDisp()
                    If G_CommScreenView <> 0 Then
                        strAnswKekka = DoGetMsgForDemandDisp()
                        DoDispText2(strAnswKekka)
                    End If
                    DoCHECKAndDispALARM()

                    ' Skipping DoAnalyzeCmd here still leaves RcvFlag at 1, so the post-loop mail
                    ' check also runs with the G_DMWatch values.
                    Continue Do
                End If
            End If

            'デマンド関係なければ 受信結果を解析する
            '空調機各機が変化した時に通知される(機番 系統 状態の３項目が通知される)
            strResult = DoAnalyzeCmd(strAnsw)
            ' Only the result codes "D", "S" and "E101WS" trigger display work; any other result
            ' simply moves on to the next entry. An exception is logged and the loop continues
            ' with the next queued reply.
            Try
                ' For "D" and "S", KikiNO comes from Val of G_DMWatch.strALF, so non-numeric text
                ' gives 0.
                If strResult = "D" Then
                    'デマンド通知
                    KikiNO = Val(G_DMWatch.strALF)
                    DoDmDisp()
                    If G_CommScreenView <> 0 Then
                        strAnswKekka = DoGetMsgForDemandDisp()
                        DoDispText2(strAnswKekka)
                    End If
                    DoCHECKAndDispALARM()

                    Continue Do
                ElseIf strResult = "S" Then
                    'ALARM停止
                    KikiNO = Val(G_DMWatch.strALF)
                    DoDmDisp()
                    If G_CommScreenView <> 0 Then
                        strAnswKekka = DoGetMsgForDemandDisp()
                        DoDispText2(strAnswKekka)
                    End If

                    ' The stop notification calls ALARM_STOP instead of re-evaluating alarms
                    ' through DoCHECKAndDispALARM.
                    ALARM_STOP()
                    Continue Do

                ElseIf strResult = "E101WS" Then
                    If G_CommScreenView <> 0 Then

                        ' The "###0.0" format always keeps one decimal: 1234.56 shows as 1234.6
                        ' and 0.04 as 0.0.
                        strAnswKekka = "空調機 消費電力[" & G_KoKiTotal.ToString("###0.0") & "_kw ]"
                        DoDispText2(strAnswKekka)
                    End If
                    Continue Do
                End If
            Catch ex As Exception
                KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:FrmMain.txtEventBeLinksRCV_TextChanged:" & ex.Message)
            End Try
        Loop
        If RcvFlag = 1 Or KikiNO > 0 Then
            Try

                Dim dblVDM As Double
                Dim dblVYS As Double

                ' strVDM and strVYS hold tenths: "1234" becomes 123.4, and an empty string gives 0
                ' through Val.
                dblVDM = Val(G_DMWatch.strVDM) / 10
                dblVYS = Val(G_DMWatch.strVYS) / 10
                If G_Debug2 > 0 Then
                    lblDispDebug1.Text = dblVDM.ToString("0.0")
                    lblDispDebug2.Text = dblVYS.ToString("0.0")
                    Dim dblw1 As Double
                    Dim dblw2 As Double

                    ' The debug labels put the same demand value beside G_DMWatchS.strTTL, which
                    ' is scaled by 10 in the same way.
                    dblw1 = Val(G_DMWatch.strVDM) / 10
                    dblw2 = Val(G_DMWatchS.strTTL) / 10

                    lblDispDebug3.Text = dblw1.ToString("0.0")
                    lblDispDebug4.Text = dblw2.ToString("0.0")
                End If
                DoAlarmMailProc(KikiNO, dblVDM, dblVYS)
            Catch ex As Exception
                KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:FrmMain.txtEventBeLinksRCV_TextChanged(2):" & ex.Message)
            End Try
        End If
        txtEventBeLinksRCV.Text = ""

    End Sub


    ''' <summary>
    ''' The checks run in a fixed order. A pending reply timeout blocks all sending. A queued
    ''' one-off command comes before polling and skips both the enable flag and the port check. Only
    ''' then is the next polling command chosen.
    ''' </summary>
    Private Sub txtEventBeLinksSND_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEventBeLinksSND.TextChanged
        Dim blnSend As Integer

        If txtEventBeLinksSND.Text = "" Then
            Exit Sub
        End If
        If txtEventBeLinksSND.Text <> C_EVENT Then
            txtEventBeLinksSND.Text = ""
            Exit Sub
        End If
        ' The timeout is set by DoSendCommon and cleared by the receive handler, so only one
        ' request is outstanding at a time.
        If G_ProtocolResult.DoGetBeLinksTimeOut() > 0 Then
            'タイムアウト中
            txtEventBeLinksSND.Text = ""
            Exit Sub
        End If
        ' Only one queued command is sent per event; the rest wait for later events once each
        ' reply has cleared the timeout.
        If DoRetQueueCntBeLinksCMDREQ() > 0 Then
            DoSendCMD_RequestByQueueBuf()
            txtEventBeLinksSND.Text = ""
            Exit Sub
        End If

        If G_SendRoutineEnableFlag = 0 Then
            txtEventBeLinksSND.Text = ""
            Exit Sub
        End If

        If IsPortOpenCommon() = 0 Then
            txtEventBeLinksSND.Text = ""
            Exit Sub
        End If

        ' Units are polled in pages of ten, rounded up: 25 units give (25+9)\10 = 3 pages. With 0
        ' units the maximum is 0, so the page is reset to 1 on every event.
        Loc_BeLinksReqPageMax = (G_NumKOKI + 9) \ 10
        If Loc_BeLinksReqPage > Loc_BeLinksReqPageMax Then
            Loc_BeLinksReqPage = 1
        End If
        If Loc_BeLinksReqPage < 1 Then
            Loc_BeLinksReqPage = 1
        End If
        ' The page is also kept at or below C_REQPAGEMAX, whatever the unit count.
        If Loc_BeLinksReqPage > C_REQPAGEMAX Then
            Loc_BeLinksReqPage = 1
        End If
        blnSend = 0
        Dim loc_cmd As String = ""
        ' In the register-read mode a single read is sent on every event and the handler returns.
        If G_MyMode <> 0 Then
            'ECO-POWER METER
            DoSendCMD_EcoPowerMeter()

            txtEventBeLinksSND.Text = ""
            Exit Sub
        End If
        If G_MyMode = 0 Then
            'BE LINKS
            Select Case Loc_BeLinksSendCycleCnt
                Case 1
                    Loc_BeLinksSendCycleCnt += 1
                    blnSend = 1
                    loc_cmd = DoMakeCMD_GTDM()
                Case 2
                    Loc_BeLinksSendCycleCnt += 1
                    blnSend = 1
                    loc_cmd = DoMakeCMD_E101RS(Loc_BeLinksReqPage)
                Case 3
                    Loc_BeLinksSendCycleCnt += 1
                    blnSend = 1
                    loc_cmd = DoMakeCMD_GTDM()

                Case Else
                    Loc_BeLinksSendCycleCnt = 1
                    blnSend = 1
                    loc_cmd = DoMakeCMD_E101RT(Loc_BeLinksReqPage)
                    ' The page may pass the maximum here; the range checks near the top wrap it
                    ' back to 1 on the next event.
                    Loc_BeLinksReqPage += 1
            End Select
        Else
            Select Case Loc_BeLinksSendCycleCnt
                Case 1
                    Loc_BeLinksSendCycleCnt += 1
                    blnSend = 1
                    loc_cmd = DoMEWTOCOL_MakeCMD_RD(G_GOUKINo, G_EcoPowerMeter_StartReg, G_EcoPowerMeter_RegLen)
                Case Else
                    Loc_BeLinksSendCycleCnt = 1
                    blnSend = 1
                    loc_cmd = DoMEWTOCOL_MakeCMD_RD(G_GOUKINo, G_EcoPowerMeter_StartReg, G_EcoPowerMeter_RegLen)

            End Select
        End If
        ' blnSend is an Integer, so any nonzero value counts as true.
        If blnSend Then
            DoSendBeOneCommand(loc_cmd)
        End If
        txtEventBeLinksSND.Text = ""
    End Sub
    ''' <summary>
    ''' Builds one register-read request from G_GOUKINo, the start register and the register count,
    ''' and sends it.
    ''' </summary>
    Private Sub DoSendCMD_EcoPowerMeter()
        DoSendBeOneCommand(DoMEWTOCOL_MakeCMD_RD(G_GOUKINo, G_EcoPowerMeter_StartReg, G_EcoPowerMeter_RegLen))
    End Sub

    ''' <summary>
    ''' Sends one dequeued command, with special handling for some command kinds. An empty dequeue
    ''' sends nothing. If the port is closed, the open button is clicked first, but only while that
    ''' button is enabled.
    ''' </summary>
    Private Sub DoSendCMD_RequestByQueueBuf()
        Dim loc_CMD_HOUBETSUQUEUE As String = ""
        Dim blnSENT As Boolean
        loc_CMD_HOUBETSUQUEUE = DoGetQueueBeLinksCMDREQ()
        If loc_CMD_HOUBETSUQUEUE.Length < 1 Then
            Exit Sub
        End If
        If IsPortOpenCommon() = 0 Then
            If BtnRSOpen.Enabled Then
                BtnRSOpen.PerformClick()
            End If
        End If

        'メインデマンド３種のキューをクリアする
        DoClearQueueBeLinksMDD()

        blnSENT = False
        ' The test needs at least seven characters although it compares only six, so a bare
        ' "E101XA" falls through to the plain send below; either way it is sent once.
        If loc_CMD_HOUBETSUQUEUE.Length >= 7 Then
            If loc_CMD_HOUBETSUQUEUE.Substring(0, 6) = "E101XA" Then
                'run コマンドの送信
                DoSendBeOneCommand(loc_CMD_HOUBETSUQUEUE)
                blnSENT = True
            End If
        End If

        If blnSENT = False Then
            'JGOコマンドの送信
            If loc_CMD_HOUBETSUQUEUE.IndexOf("JGOY") >= 0 Then

                ' Commands containing "JGOY" are written three times with KSPSleep(200) between
                ' sends. Each write goes through DoSendCommon, so the last send's timeout and
                ' last-sent record are the ones left in place.
                DoSendBeOneCommand(loc_CMD_HOUBETSUQUEUE)
                KSPSleep(200)
                DoSendBeOneCommand(loc_CMD_HOUBETSUQUEUE)
                KSPSleep(200)
                DoSendBeOneCommand(loc_CMD_HOUBETSUQUEUE)
                blnSENT = True
            End If
        End If
        If blnSENT = False Then
            If loc_CMD_HOUBETSUQUEUE.IndexOf("AL2") >= 0 Then

                ' Either branch sends an "AL2" command once, the same as the fallback send below.
                If loc_CMD_HOUBETSUQUEUE = "AL2CL" Then
                    DoSendBeOneCommand(loc_CMD_HOUBETSUQUEUE)
                Else
                    DoSendBeOneCommand(loc_CMD_HOUBETSUQUEUE)
                End If
                blnSENT = True
            End If
        End If
        If blnSENT = False Then
            DoSendBeOneCommand(loc_CMD_HOUBETSUQUEUE)
        End If

    End Sub
    ''' <summary>
    ''' Refreshes the connection status on each event and runs the reconnect countdown. A TCP
    ''' failure sets Loc_TCPOPEN_REQUESTFlag to C_TCPOPENREQ_CNT, and each event lowers it by one.
    ''' With a count of 3, DoTCPOpen runs on the third event.
    ''' </summary>
    Private Sub txtEventSystem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEventSystem.TextChanged
        If txtEventSystem.Text = "" Then
            Exit Sub
        End If
        If txtEventSystem.Text <> C_EVENT Then
            txtEventSystem.Text = ""
            Exit Sub
        End If
        DoDispConnectStatus()
        If Loc_TCPOPEN_REQUESTFlag > 0 Then
            Loc_TCPOPEN_REQUESTFlag -= 1
            If Loc_TCPOPEN_REQUESTFlag < 1 Then
                DoTCPOpen()
            End If
        End If
        txtEventSystem.Text = ""
    End Sub


    ''' <summary>
    ''' Fetches the previous day's data only during the configured hour and minute, at most once per
    ''' date, and only when the option flag is set.
    ''' </summary>
    Private Sub txtDataUpdate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataUpdate.TextChanged
        Dim intHH As Integer
        Dim intMM As Integer

        If txtDataUpdate.Text = "" Then
            Exit Sub
        End If
        If txtDataUpdate.Text <> C_EVENT Then
            txtDataUpdate.Text = ""
            Exit Sub
        End If

        If G_LastDayAutoRecv = 0 Then
            txtDataUpdate.Text = ""
            Exit Sub
        End If
        intHH = TimeOfDay.Hour
        intMM = TimeOfDay.Minute
        If intHH <> G_LastDayAutoHOUR Then
            txtDataUpdate.Text = ""
            Exit Sub
        End If
        If intMM <> G_LastDayAutoMINU Then
            txtDataUpdate.Text = ""

            Exit Sub
        End If
        '前日データチェック
        Dim intYYYYMMDD As Integer
        intYYYYMMDD = KSPToday2YYYYMMDD()
        ' Events arrive repeatedly within the matching minute. This date check, against the same
        ' YYYYMMDD integer form, is what keeps the fetch to a single run.
        If intYYYYMMDD = G_LastDayExecYYYYMMDD Then
            '本日は実行済
            txtDataUpdate.Text = ""

            Exit Sub
        End If
        If G_LastDayAutoRecvOPTION1 = 0 Then
            ' Returning here records no date, so this error is logged again on every event during
            ' the configured minute.
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.前日データ自動取得：オプション機能付いていません。")
            txtDataUpdate.Text = ""

            Exit Sub
        End If
        ' Both the fetch and the save of the last-day event information happen only after every
        ' check above has passed.
        DoConfirmAutoDataRead_DailyEco()

        DoSaveEventInf1_LastDay()
        txtDataUpdate.Text = ""

    End Sub

    ''' <summary>
    ''' Equal connect and disconnect times turn the schedule off. Disconnect is checked before
    ''' connect. The buttons' handlers are called only while the button is enabled (PerformClick does
    ''' nothing while the panel is hidden), so repeated events in the same minute do not re-click.
    ''' </summary>
    Private Sub txtEVENTCheckConDiscon_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEVENTCheckConDiscon.TextChanged
        Dim intHH As Integer
        Dim intMM As Integer

        If txtEVENTCheckConDiscon.Text = "" Then
            Exit Sub
        End If
        If txtEVENTCheckConDiscon.Text <> C_EVENT Then
            txtEVENTCheckConDiscon.Text = ""
            Exit Sub
        End If

        If G_AutoDisConnHOUR = G_AutoConnectHOUR And G_AutoDisConnMINU = G_AutoConnectMINU Then
            txtEVENTCheckConDiscon.Text = ""
            Exit Sub
        End If
        intHH = TimeOfDay.Hour
        intMM = TimeOfDay.Minute
        If G_AutoDisConnHOUR = intHH And G_AutoDisConnMINU = intMM Then
            '切断時間
            If BtnRSClose.Enabled Then
                Call BtnRSClose_Click(sender, e)
            End If
        End If
        If G_AutoConnectHOUR = intHH And G_AutoConnectMINU = intMM Then
            '接続時間
            If BtnRSOpen.Enabled Then
                Call BtnRSOpen_Click(sender, e)
            End If
        End If
        txtEVENTCheckConDiscon.Text = ""
    End Sub
    ''' <summary>
    ''' In mode 0 the command is wrapped in G_STX_CHAR and G_ETX_CHAR; other modes send it as given.
    ''' A Nothing command throws on Length, and that exception, like any other from the send path,
    ''' is caught here and dropped.
    ''' </summary>
    Public Sub DoSendBeOneCommand(ByVal strCmd As String)
        Try
            If strCmd.Length < 1 Then
                Exit Sub
            End If
            If G_Debug1 > 0 Then
                KSPWrite_Logging(G_MyLOGLevelNow, 4, "frmMain.DoSendBeOneCommand[" & strCmd & "]")
            End If
            If G_MyMode = 0 Then
                DoSendCommon(G_STX_CHAR & strCmd & G_ETX_CHAR)
            Else
                DoSendCommon(strCmd)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Order matters: show the frame, clear receive state, start the timeout, record the last sent
    ''' command, then write. The timeout is therefore in place before any reply can arrive. A
    ''' Nothing buffer throws on Length and is caught, so the method exits.
    ''' </summary>
    Private Sub DoSendCommon(ByVal buff As String)
        Try
            If buff.Length < 1 Then
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        DoDispText("Send:" & DoRetDispWords(buff))

        DoClearBeforeReceive()

        Try
            ' Frames containing "E101GL" start the eco-data timeout instead of the normal one; if
            ' that check throws, the normal timeout is used.
            If buff.IndexOf("E101GL") >= 0 Then
                G_ProtocolResult.DoSetBeLinksEcoDataTimeOut()
            Else
                G_ProtocolResult.DoSetBeLinksTimeOut()
            End If
        Catch ex As Exception
            G_ProtocolResult.DoSetBeLinksTimeOut()
        End Try


        G_ProtocolResult.DoSetLastSentCMD(buff)

        If G_TCP Then
            DoSendTCP(buff)
        Else
            DoSendRS232C(buff)
        End If
    End Sub
    ''' <summary>
    ''' Returns 1 for open and 0 for closed. For TCP this is G_TCPOpenFlag, not the socket's own
    ''' state.
    ''' </summary>
    Private Function IsPortOpenCommon() As Integer
        IsPortOpenCommon = 0
        If G_TCP Then
            If G_TCPOpenFlag = 0 Then
                Exit Function
            End If
        Else
            If SerialPortBeLinks.IsOpen = False Then
                Exit Function
            End If
        End If
        IsPortOpenCommon = 1
    End Function

    ''' <summary>
    ''' SerialPort raises DataReceived on a worker thread, so the analyzers run off the UI thread.
    ''' Bytes go to them one at a time, so any frame state has to live in the analyzers across
    ''' events. When BytesToRead is 0 the array is empty and nothing is analyzed.
    ''' </summary>
    Private Sub SerialPortBeLinks_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)


        Dim bleng As Integer = SerialPortBeLinks.BytesToRead
        Dim buf(bleng - 1) As Byte

        SerialPortBeLinks.Read(buf, 0, bleng)

        Loc_PILOT_Receiving = 1
        For i As Integer = 0 To buf.Length - 1
            If G_MyMode = 0 Then
                Call DoAnalyzeRcv1Proc(buf(i))
            Else
                Call DoAnalyzeRcv1Proc_POWERMETER(buf(i))
            End If
        Next

    End Sub
    ''' <summary>
    ''' Data bits, parity and stop bits are forced to 7, Even and One, overwriting the globals; only
    ''' the port name and baud rate come from settings. Returns -1 if the port is already open.
    ''' Otherwise it returns 0, even when Open throws; that error is logged and shown.
    ''' </summary>
    Private Function DoRsOpen() As Integer
        'Open
        Dim strMsg As String

        G_RS232CDataBits = 7
        G_RS232CParity = IO.Ports.Parity.Even
        G_RS232CStopBits = IO.Ports.StopBits.One

        Try
            With SerialPortBeLinks
                If .IsOpen Then
                    DoDispText("接続済です")
                    Return -1
                End If

                .PortName = G_ConnectRS232C_Port
                .BaudRate = G_RS232CBaudRate
                .DataBits = G_RS232CDataBits
                .Parity = G_RS232CParity
                .StopBits = G_RS232CStopBits

                strMsg = "COMポートオープン"
                KSPLogging(strMsg)
                DoDispText(strMsg)
                ' In VB, RemoveHandler with a handler that is not attached does nothing. Removing
                ' before adding keeps repeated opens from attaching the handler twice.
                RemoveHandler SerialPortBeLinks.DataReceived, AddressOf SerialPortBeLinks_DataReceived
                AddHandler SerialPortBeLinks.DataReceived, AddressOf SerialPortBeLinks_DataReceived
                .Open()

                If Not .IsOpen Then
                    Loc_PILOT_SERIALOPENERR = 1
                Else
                    Loc_PILOT_SERIALOPENERR = 0
                End If
                ' Resets the analyzer phase so a partly parsed frame from an earlier connection is
                ' not carried into the new one.
                G_ProtocolResult.DoClearAnalyzePhaseNo()

            End With
        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoRsOpen:" & ex.Message)
            DoDispText("DoRSOpenErr:" & ex.Message)
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Does nothing when the port is already closed; returns 0 in every case.
    ''' </summary>
    Private Function DoRsClose() As Integer
        Dim strMsg As String

        If SerialPortBeLinks.IsOpen Then
            strMsg = "COMポートクローズ"
            KSPLogging(strMsg)

            DoDispText(strMsg)
            SerialPortBeLinks.Close()
            SerialPortBeLinks.Dispose()
        End If
        Return 0
    End Function


    ''' <summary>
    ''' Opens the port on demand before writing. A failed open surfaces as a logged write exception,
    ''' with no retry.
    ''' </summary>
    Private Sub DoSendRS232C(ByVal buff As String)
        If SerialPortBeLinks.IsOpen = False Then
            DoRsOpen()
        End If

        Loc_Rcv = ""

        Try
            Loc_PILOT_Sending = 1

            ' The serial path encodes with G_encSjis, while DoSendTCP uses Encoding.Default.
            Dim sbuf As Byte() = G_encSjis.GetBytes(buff)
            SerialPortBeLinks.Write(sbuf, 0, sbuf.Length)

        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoSendRS232C:" & ex.Message)
            DoDispText("DoSendRS232C:" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' The port text is converted before the Try, so non-numeric text in txtPortNo raises
    ''' InvalidCastException to the caller. Connect is synchronous and blocks the UI thread until it
    ''' succeeds or fails. On failure DoTCPClose resets the flags and buttons.
    ''' </summary>
    Private Sub DoTCPOpen()
        Dim dmPort_No As Integer
        Dim strIPAdr As String

        DoDispText("TCP Open")
        dmPort_No = CInt(txtPortNo.Text)
        strIPAdr = txtIPAdr.Text.Trim


        Try

            objTcpClient = New Net.Sockets.TcpClient()

            objTcpClient.Connect(strIPAdr, dmPort_No)
            objNetStream = objTcpClient.GetStream()

            G_TCPOpenFlag = 1

            G_RxData = ""
            G_ProtocolResult.DoClearAnalyzePhaseNo()
            DoDispText("TCP Opened.")
            tmrTCP.Enabled = True

        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoTCPOpen:" & ex.Message)
            DoTCPClose()
        End Try
    End Sub


    ''' <summary>
    ''' The timer is stopped first. Afterwards the buttons and flags show a closed link, so the user
    ''' can reopen it.
    ''' </summary>
    Private Sub DoTCPClose()
        tmrTCP.Enabled = False

        Try
            If objTcpClient IsNot Nothing Then
                objTcpClient.Close()
                objNetStream = Nothing
            End If
        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoTCPClose:" & ex.Message)
        End Try
        BtnRSOpen.Enabled = True
        BtnRSClose.Enabled = False
        G_BeLinksConnectFlag = 0
        G_TCPOpenFlag = 0
    End Sub

    ''' <summary>
    ''' Reads up to 256 bytes at a time while data is waiting and sends every byte to
    ''' DoAnalyzeRcv1Proc, whatever the G_MyMode value. An exception closes the link and starts the
    ''' reconnect countdown.
    ''' </summary>
    Private Sub DoTCP_DataReceive()

        Dim mySize As Integer
        Dim myBuf(255) As Byte
        Dim i As Integer
        Dim Flag_Receive As Boolean

        If G_TCPOpenFlag = 0 Then
            Exit Sub
        End If

        'サーバーからの情報を受信する


        Try
            Flag_Receive = False
            'データを受信する
            Do
                '受信データHIT
                If objNetStream.DataAvailable Then

                    Loc_PILOT_Receiving = 1
                    Flag_Receive = True
                    'メッセージを受信する
                    mySize = objNetStream.Read(myBuf, 0, myBuf.Length)
                    For i = 0 To mySize - 1

                        DoAnalyzeRcv1Proc(myBuf(i))

                    Next

                Else
                    ' ReadTimeout is an Integer used as a condition. Any nonzero value, including
                    ' the default infinite value of -1, ends the loop as soon as no data is
                    ' waiting; Flag_Receive is checked only when it is 0.
                    If objNetStream.ReadTimeout Then
                        Exit Do
                    End If

                    If Flag_Receive Then
                        Exit Do
                    End If

                End If
                ' DoEvents lets the form handle pending messages between reads, so other event
                ' handlers can run while this loop is active.
                My.Application.DoEvents()

            Loop
        Catch ex As Exception
            DoDispText(ex.Message)
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoTCP_DataReceive:" & ex.Message)

            DoTCPClose()
            Loc_TCPOPEN_REQUESTFlag = C_TCPOPENREQ_CNT

        End Try

    End Sub

    ''' <summary>
    ''' Opens the link if needed and returns 0 on success or -1 on failure. If the open failed,
    ''' objNetStream is Nothing and Write throws. The Catch then closes the link and starts the
    ''' reconnect countdown.
    ''' </summary>
    Private Function DoSendTCP(ByVal buff As String) As Integer
        DoSendTCP = 0
        If G_TCPOpenFlag = 0 Then
            DoTCPOpen()
            My.Application.DoEvents()

        End If
        Try
            Loc_PILOT_Sending = 1
            '送信データ文字列をバイト配列に格納
            Dim myBuf() As Byte = System.Text.Encoding.Default.GetBytes(buff)

            'データを送信する
            objNetStream.Write(myBuf, 0, myBuf.Length)

        Catch ex As Exception
            DoDispText(ex.Message)
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoSendTCP:" & ex.Message)

            DoTCPClose()
            Loc_TCPOPEN_REQUESTFlag = C_TCPOPENREQ_CNT

            DoSendTCP = -1
        End Try
    End Function

    ''' <summary>
    ''' Values use the default Double formatting followed by " kW".
    ''' </summary>
    Private Sub DoDispDemandAlarmLimit()

        txtLimitCHUUI.Text = G_CHUUIKW.ToString() & " kW"
        txtLimitKEIKAI.Text = G_KEIKAIKW.ToString() & " kW"
        txtLimitGENKAI.Text = G_GENKAIKW.ToString() & " kW"
    End Sub


    '接続状態表示proc
    Private Sub DoDispConnectSTS(ByVal intSTS As Integer)
        ' Any nonzero status shows the connecting message.
        If intSTS = 0 Then
            txtCONNECTSTS.Text = Loc_NotConnect_Msg
        Else
            txtCONNECTSTS.Text = Loc_Connecting_Msg
        End If
    End Sub
    ''' <summary>
    ''' A closed port forces G_BeLinksConnectFlag back to 0. An open port shows "Connecting" until
    ''' that flag becomes nonzero.
    ''' </summary>
    Private Sub DoDispConnectStatus()
        If IsPortOpenCommon() = 0 Then
            lblStsRight.Text = "NotConnect"
            G_BeLinksConnectFlag = 0
            DoDispConnectSTS(G_BeLinksConnectFlag)
        Else
            If G_BeLinksConnectFlag = 0 Then
                lblStsRight.Text = "Connecting"
            Else
                lblStsRight.Text = "Connected"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Characters below 0x20 or above 0x7A are shown as hex in angle brackets with no leading zero:
    ''' STX (0x02) becomes "&lt;2&gt;" and "{" (0x7B) becomes "&lt;7B&gt;".
    ''' </summary>
    Private Function DoRetDispWords(ByVal strW As String) As String

        Dim I As Integer
        Dim intA As Integer
        Dim strWK As String
        DoRetDispWords = ""
        strWK = ""
        For I = 1 To strW.Length
            intA = Asc(Mid$(strW, I, 1))

            If intA < &H20 Or intA > &H7A Then
                strWK = strWK & "<" & Hex(intA) & ">"
            Else
                strWK = strWK & Mid$(strW, I, 1)
            End If
        Next

        DoRetDispWords = strWK
    End Function
    ''' <summary>
    ''' Unlike DoRetDispWords, only control characters below 0x20 are escaped here.
    ''' </summary>
    Public Sub DoDispSendRecvText(ByVal sMsg1 As String)
        Dim bytNUM As Integer
        Dim strA As String
        Dim I As Integer
        strA = ""
        For I = 1 To sMsg1.Length
            bytNUM = Asc(Mid$(sMsg1, I, 1))
            If bytNUM < &H20 Then
                strA = strA & "<" & Hex(bytNUM) & ">"
            Else
                strA = strA & Mid$(sMsg1, I, 1)
            End If
        Next
        DoDispText(strA)
    End Sub

    ''' <summary>
    ''' When the communication screen is off, the message is neither shown nor logged. This method
    ''' logs at level 3, DoDispText2 at level 4.
    ''' </summary>
    Public Sub DoDispText(ByVal sMsg As String)
        If G_CommScreenView = 0 Then
            Exit Sub
        End If

        KSPWrite_Logging(G_MyLOGLevelNow, 3, sMsg)
        FrmComm.DoDisp1(sMsg)

    End Sub
    Public Sub DoDispText2(ByVal sMsg As String)
        If G_CommScreenView = 0 Then
            Exit Sub
        End If

        KSPWrite_Logging(G_MyLOGLevelNow, 4, sMsg)
        FrmComm.DoDisp2(sMsg)

    End Sub


#Region "グラフ表示"

    ''' <summary>
    ''' Refresh repaints synchronously through the Paint handler; it is skipped while the box is
    ''' hidden.
    ''' </summary>
    Private Sub DoDrawGraph()
        If picGraph.Visible = True Then
            picGraph.Refresh()
        End If
    End Sub


    Private Sub picGraph_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picGraph.Paint

        If picGraph.Visible Then
            clsGraph.DrawGraphDmdWatch(picGraph, e)
        End If
    End Sub
    Private Sub DoDrawGraphProgress()
        If picProgress.Visible = True Then
            picProgress.Refresh()
        End If
    End Sub


    ''' <summary>
    ''' Copies the thresholds and contract value into Loc_ fields and normalizes them. The
    ''' over-limit test then uses the normalized maximum.
    ''' </summary>
    Private Sub picProgress_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picProgress.Paint
        If picProgress.Visible Then
            Loc_dblCHUUI = G_CHUUIKW
            Loc_dblKEIKAI = G_KEIKAIKW
            Loc_dblGENKAI = G_GENKAIKW
            Loc_dblDMDMax = G_DMDKEIYAKU
            Call DoNormalizeDemandWatchValueBase(Loc_dblCHUUI, Loc_dblKEIKAI, Loc_dblGENKAI, Loc_dblDMDMax)

            ' Loc_OverFlow latches the state so the main picture changes only on a transition.
            ' With a maximum of 500, a value of 510 loads the alternate picture once; it stays
            ' until the value drops to 500 or below.
            If Loc_dblDMDVal > Loc_dblDMDMax Then
                If Loc_OverFlow = 0 Then
                    DoLoadMainPicture_SADAKO()
                End If
                Loc_OverFlow = 1
            Else
                If Loc_OverFlow = 1 Then
                    DoLoadMainPicture()
                End If

                Loc_OverFlow = 0
            End If

            clsGraphProgress.DrawGraphDmdProgress(picProgress, e, Loc_dblDMDMax, _
                                 Loc_dblCHUUI, Loc_dblKEIKAI, Loc_dblGENKAI, Loc_dblDMDVal, Loc_dblYSDMDVal)
        End If
    End Sub
#End Region


#Region "基本情報　画面呼び出し"
    ''' <summary>
    ''' Each dialog is shown modally and disposed afterwards; a form shown with ShowDialog is only
    ''' hidden on close, not disposed.
    ''' </summary>
    Private Sub subDispBaseInf()
        Dim fbi As FrmDispBaseInfSet
        fbi = New FrmDispBaseInfSet
        Call fbi.ShowDialog()
        Call fbi.Dispose()

    End Sub
    Private Sub subDispMasterLocation()
        Dim fbi As FrmMasClient = New FrmMasClient
        Call fbi.ShowDialog()
        Call fbi.Dispose()

    End Sub
    Private Sub subDispMasterGroup()
        Dim fbi As FrmMasGroup = New FrmMasGroup
        Call fbi.ShowDialog()
        Call fbi.Dispose()

    End Sub
#End Region


End Class

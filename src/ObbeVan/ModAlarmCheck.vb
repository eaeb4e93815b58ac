''' <summary>
''' PC側の警報チェック(注意・警戒・限界)、警報条件(ALARMOPTION.INI)、警報のUDP通知。
''' </summary>
Module ModAlarmCheck
    '警報条件(ALARMOPTION.INI [ALARMOPTION]) 0kW = その警報なし
    Public G_CHUUIKW As Double = 0          '注意 kW
    ''' <summary>
    ''' Each limit of 0 disables that level. The check is limit &gt; 0.
    ''' </summary>
    Public G_KEIKAIKW As Double = 0         '警戒 kW
    Public G_GENKAIKW As Double = 0         '限界 kW
    Public G_CHUUIEXEMM As Integer = 0      '注意値以上がこの分数続けば注意警報
    Public G_KEIKAIEXEMM As Integer = 0     '警戒値以上がこの分数続けば警戒警報
    Public G_GENKAISTOPMM As Integer = 0    '限界値以上がこの分数続けば限界警報
    Public G_KEIHOUENDMM As Integer = 0     '注意値未満がこの分数続けば警報終了
    '[ALARMMAIL]
    Public G_OYAKIALARMMAILONOFF As Integer = 0 '親機警報の表示とメール
    Public G_PCALARMMAILONOFF As Integer = 0    'PC警報チェックとメール
    Public G_OYATITLE As String = "デマンド監視"  'メール件名の頭(親機名)
    Public G_PCTITLE As String = ""             'メール件名(PC名)
    Public G_ALARM1_TITLE As String = "注意"
    Public G_ALARM2_TITLE As String = "警戒"
    Public G_ALARM3_TITLE As String = "限界"

    'UDP警報通知の宛先(DemandWatch.ini [SENDUDP]、[SYSTEM] SENDUDPOPTION<>0 の時に送信)
    Public G_UDPAlarmIP As String = ""
    ''' <summary>
    ''' A port of 0 or less suppresses UDP sending in DoUDPSendAlarm.
    ''' </summary>
    Public G_UDPAlarmPort As Integer = 0

    ''' <summary>
    ''' デマンド値と予測値の大きい方を注意・警戒・限界値と比べ、各値以上が設定分数続いた警報を
    ''' 出す。出た警報は、値が注意値未満のまま警報終了分数たつまで続く。
    ''' </summary>
    Public Class clsAlarmCheck
        '各警報値以上になった時刻(Date.MinValue = 未満)
        Friend Loc_OverTime(3) As Date
        '警報中に注意値未満になった時刻
        Friend Loc_UnderTime As Date = Date.MinValue
        ''' <summary>
        ''' The held alarm level, 0 to 3. It rises only when a higher level qualifies and falls only
        ''' through the end timer, straight back to 0.
        ''' </summary>
        Private Loc_AlarmLevel As Integer = 0
        ''' <summary>
        ''' Base value 1000 means "no new alarm". A new alarm of level n is stored as 1000 + n.
        ''' </summary>
        Private Loc_AlarmFlag As Integer = 1000

        Public Sub DoAlarmCheck_Init()
            ' Index 0 of Loc_OverTime is never used; levels use 1 to 3.
            For ii As Integer = 1 To 3
                Loc_OverTime(ii) = Date.MinValue
            Next
            Loc_UnderTime = Date.MinValue
            Loc_AlarmLevel = 0
            Loc_AlarmFlag = 1000
        End Sub

        ''' <summary>今の警報レベル(0 なし、1 注意、2 警戒、3 限界)を返す。</summary>
        Public Function DoAlarmCheck_SetAndCheckVal(ByVal dblVDM As Double, ByVal dblVYS As Double) As Integer
            Dim dtNow As Date = Date.Now
            ' Using the larger of demand and prediction lets either value trigger a level.
            Dim dblVal As Double = Math.Max(dblVDM, dblVYS)
            Dim dblLimit() As Double = {0, G_CHUUIKW, G_KEIKAIKW, G_GENKAIKW}
            Dim intMM() As Integer = {0, G_CHUUIEXEMM, G_KEIKAIEXEMM, G_GENKAISTOPMM}
            Dim intReach As Integer = 0

            For ii As Integer = 1 To 3
                If dblLimit(ii) > 0 And dblVal >= dblLimit(ii) Then
                    ' The first check at or above the limit starts that level's timer.
                    If Loc_OverTime(ii) = Date.MinValue Then Loc_OverTime(ii) = dtNow
                    ' The level qualifies once the minutes elapsed reach the setting. Example:
                    ' limit 100 kW and 5 minutes, with 105 kW first seen at 10:00, qualifies from
                    ' 10:05 on. A setting of 0 minutes qualifies at once. The loop goes upward, so
                    ' the highest qualifying level wins.
                    If (dtNow - Loc_OverTime(ii)).TotalMinutes >= intMM(ii) Then intReach = ii
                Else
                    ' Dropping below the limit resets the timer, so the required minutes must be
                    ' continuous.
                    Loc_OverTime(ii) = Date.MinValue
                End If
            Next

            ' The flag is reset on each call, so 1000 + n is visible only until the next check.
            Loc_AlarmFlag = 1000
            ' Only escalation raises a new alarm. Held at 2, a reach of 1 adds nothing, while a
            ' reach of 3 gives level 3 and flag 1003.
            If intReach > Loc_AlarmLevel Then
                '新しい警報(通知する)
                Loc_AlarmLevel = intReach
                Loc_AlarmFlag = 1000 + intReach
                Loc_UnderTime = Date.MinValue
            ElseIf Loc_AlarmLevel > 0 Then
                ' The end countdown runs only while below the caution value. If the caution value
                ' is 0, Loc_OverTime(1) stays empty, so the countdown runs whenever an alarm is
                ' held.
                If Loc_OverTime(1) = Date.MinValue Then
                    If Loc_UnderTime = Date.MinValue Then Loc_UnderTime = dtNow
                    ' Example: with 10 end minutes, the level stays set for 10 minutes after
                    ' falling below caution, then returns to 0.
                    If (dtNow - Loc_UnderTime).TotalMinutes >= G_KEIHOUENDMM Then
                        '警報終了
                        Loc_AlarmLevel = 0
                        Loc_UnderTime = Date.MinValue
                    End If
                Else
                    ' Going back to caution or above restarts the end countdown from scratch.
                    Loc_UnderTime = Date.MinValue
                End If
            End If
            Return Loc_AlarmLevel
        End Function

        ''' <summary>直前のチェックで新しく出た警報は 1000+レベル、なければ 1000。</summary>
        Public Function DoAlarmCheck_RetAlarmFlag() As Integer
            Return Loc_AlarmFlag
        End Function
    End Class
    ''' <summary>
    ''' One shared checker, so all callers see the same timers and level.
    ''' </summary>
    Public G_AlarmCheck As New clsAlarmCheck

    '警報の名称(1 注意、2 警戒、3 限界)
    Public Function DoRetAlarmTypeFromNo(ByVal intAlarmNo As Integer) As String
        Select Case intAlarmNo
            Case 1
                Return G_ALARM1_TITLE
            Case 2
                Return G_ALARM2_TITLE
            Case 3
                Return G_ALARM3_TITLE
        End Select
        ' Any number other than 1 to 3 gives an empty name.
        Return ""
    End Function

    'UDP警報通知の宛先を読む
    Public Sub DoUDPSendAlarmInit()
        Dim w_INIFILE As String = G_MyPath & "\" & GC_INIFILE
        ' The current values are passed as defaults, so keys missing from the file keep them.
        G_UDPAlarmIP = KSPDoGetIniString("SENDUDP", "IPADDRESS", G_UDPAlarmIP, w_INIFILE)
        ' Val turns a non-numeric port into 0, which disables sending.
        G_UDPAlarmPort = CInt(Val(KSPDoGetIniString("SENDUDP", "PORT", G_UDPAlarmPort.ToString, w_INIFILE)))
    End Sub

    ''' <summary>
    ''' 警報を "ALARM,レベル,名称,日時" (Shift-JIS)の1データグラムで通知する。ソケットは
    ''' 切断時に KSPUDP_Close で閉じられ、次の通知で作り直す。
    ''' </summary>
    Public Sub DoUDPSendAlarm(ByVal intAlarmNo As Integer)
        ' Nothing is sent when the option is off, no IP is set, or the port is not positive.
        If G_SendUDPOnAlarm = 0 Or G_UDPAlarmIP.Length < 1 Or G_UDPAlarmPort <= 0 Then Exit Sub
        Try
            ' The client is created only when none exists and is then reused for later alarms.
            If KSPUDP_Client Is Nothing Then KSPUDP_Client = New System.Net.Sockets.UdpClient()
            ' Example payload: "ALARM,2,<warning title>,<KSPTime3 time>". It is encoded with
            ' G_encSjis.
            Dim b() As Byte = G_encSjis.GetBytes("ALARM," & intAlarmNo & "," & DoRetAlarmTypeFromNo(intAlarmNo) & "," & KSPTime3())
            KSPUDP_Client.Send(b, b.Length, G_UDPAlarmIP, G_UDPAlarmPort)
        Catch ex As Exception
            ' Errors are logged and swallowed, so a send failure does not stop the alarm
            ' processing of the caller.
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:ModAlarmCheck.DoUDPSendAlarm:" & ex.Message)
        End Try
    End Sub
End Module

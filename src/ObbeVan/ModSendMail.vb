Imports System.Net.Mail

''' <summary>
''' メール送信(SMTP)。サーバ設定は MAILINF.INI [MAILINF]、宛先は G_SendTo(1..8)
''' (DemandWatch.ini [SENDTO])、[BASEINF] MAILSENDOPTION<>0 で SSL/TLS。
''' </summary>
Module ModSendMail
    ''' <summary>
    ''' These are filled by DoReadMailBaseInf; while the server or the sender stays empty,
    ''' DoSendMail returns "0002" without trying to connect.
    ''' </summary>
    Public G_SMTPServer As String = ""
    Public G_SMTPPort As Integer = 25
    Public G_MailFrom As String = ""
    Public G_SMTPUser As String = ""        '空なら認証なし
    Public G_SMTPPassword As String = ""

    Public Sub DoReadMailBaseInf()
        Dim w_INIFILE As String = G_MyPath & "\" & GC_MAILINF_INIFILE
        Dim w_SECTION As String = "MAILINF"
        G_SMTPServer = KSPDoGetIniString(w_SECTION, "SMTPSERVER", G_SMTPServer, w_INIFILE)
        ' Val turns a non-numeric SMTPPORT into 0.
        G_SMTPPort = CInt(Val(KSPDoGetIniString(w_SECTION, "SMTPPORT", G_SMTPPort.ToString, w_INIFILE)))
        G_MailFrom = KSPDoGetIniString(w_SECTION, "MAILFROM", G_MailFrom, w_INIFILE)
        G_SMTPUser = KSPDoGetIniString(w_SECTION, "SMTPUSER", G_SMTPUser, w_INIFILE)
        G_SMTPPassword = KSPDoGetIniString(w_SECTION, "SMTPPASSWORD", G_SMTPPassword, w_INIFILE)
    End Sub

    ''' <summary>
    ''' 宛先 G_SendTo(1..8) の全員に送る。戻り値 "0000" 送信済、"0001" 宛先なし、
    ''' "0002" SMTPサーバか送信元が未設定、"0003" 送信失敗(ログに理由)。
    ''' </summary>
    Public Function DoSendMail(ByVal sSubject As String, ByVal sBody As String) As String
        ' This check comes before any message object is built, so incomplete settings never reach
        ' the network.
        If G_SMTPServer.Length < 1 Or G_MailFrom.Length < 1 Then Return "0002"
        Try
            Using Msg As New MailMessage()
                Msg.From = New MailAddress(G_MailFrom)
                For ii As Integer = 1 To GC_SENDTO_MAX
                    ' If(..., "") turns an unset slot into an empty string before Trim; blank or
                    ' whitespace-only slots are skipped, and a malformed address throws here and
                    ' ends as "0003".
                    If If(G_SendTo(ii), "").Trim.Length > 0 Then Msg.To.Add(G_SendTo(ii).Trim)
                Next
                ' Returning inside the Using still disposes the message.
                If Msg.To.Count < 1 Then Return "0001"
                Msg.Subject = sSubject
                Msg.Body = sBody
                Msg.SubjectEncoding = System.Text.Encoding.UTF8
                Msg.BodyEncoding = System.Text.Encoding.UTF8
                Using Smtp As New SmtpClient(G_SMTPServer, G_SMTPPort)
                    Smtp.EnableSsl = (G_MailSendOption <> 0)
                    If G_SMTPUser.Length > 0 Then Smtp.Credentials = New System.Net.NetworkCredential(G_SMTPUser, G_SMTPPassword)
                    ' The timeout is in milliseconds, so a send is abandoned after 20 seconds.
                    Smtp.Timeout = 20000
                    Smtp.Send(Msg)
                End Using
            End Using
            Return "0000"
        Catch ex As Exception
            ' The inner exception's message is appended when there is one.
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:ModSendMail.DoSendMail:" & ex.Message & If(ex.InnerException Is Nothing, "", ":" & ex.InnerException.Message))
            Return "0003"
        End Try
    End Function

    '警報メール 件名「親機名 PC名 注意警報」
    Public Function DoSendMail_ByAlarm(ByVal intAlarmNo As Integer, ByVal dblVDM As Double, ByVal dblVYS As Double) As String
        Dim sTitle As String = DoRetAlarmTypeFromNo(intAlarmNo) & "警報"
        ' Trim drops the stray space when one title is empty; for example, an empty G_PCTITLE
        ' leaves only the parent-unit name before the alarm title.
        Dim sSubject As String = (G_OYATITLE & " " & G_PCTITLE).Trim() & " " & sTitle
        ' kW values are formatted with one decimal, so 312.46 becomes "312.5".
        Dim sBody As String = sTitle & "が発生しました。" & vbCrLf &
            "日時　　：" & KSPTime3() & vbCrLf &
            "デマンド：" & dblVDM.ToString("0.0") & " kW" & vbCrLf &
            "予測値　：" & dblVYS.ToString("0.0") & " kW" & vbCrLf &
            "警報値　：" & G_ALARM1_TITLE & " " & G_CHUUIKW.ToString("0.0") & " kW / " &
            G_ALARM2_TITLE & " " & G_KEIKAIKW.ToString("0.0") & " kW / " &
            G_ALARM3_TITLE & " " & G_GENKAIKW.ToString("0.0") & " kW" & vbCrLf
        Return DoSendMail(sSubject.Trim(), sBody)
    End Function
End Module

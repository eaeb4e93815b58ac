''' <summary>
''' メール基本設定: SMTPサーバ・ポート・送信元・認証(MAILINF.INI [MAILINF])と
''' DemandWatch.ini [BASEINF] MAILSENDOPTION(SSL/TLS)、MONTHLYMAIL(月次メール)。
''' </summary>
Public Class FrmMailBaseInfSet

    ''' <summary>
    ''' Set by the TryParse in DoGetScreen and read by btnOK_Click. It is valid only after
    ''' DoGetScreen has returned 0.
    ''' </summary>
    Private Loc_Port As Integer

    Private Sub DoInitScreen()
        txtSMTPServer.Text = G_SMTPServer
        txtSMTPPort.Text = G_SMTPPort.ToString()
        txtMailFrom.Text = G_MailFrom
        txtSMTPUser.Text = G_SMTPUser
        txtSMTPPassword.Text = G_SMTPPassword
        ' Any nonzero stored value shows as checked and is saved back as 1, e.g. a stored 2
        ' becomes 1 after Submit.
        chkMailSendOption.Checked = (G_MailSendOption <> 0)
        chkMonthlyMail.Checked = (G_MonthlyMail <> 0)
    End Sub
    Private Sub DoErrMessage0()
        MsgBox("入力データが間違っています。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
    End Sub
    ''' <summary>
    ''' Only the port is validated: TryParse rejects "587x" or a blank, and 0 or values over 65535
    ''' fail the range check. Server, sender and user may be left empty.
    ''' </summary>
    Private Function DoGetScreen() As Integer
        If Not Integer.TryParse(txtSMTPPort.Text.Trim, Loc_Port) OrElse Loc_Port < 1 OrElse Loc_Port > 65535 Then
            DoErrMessage0()
            txtSMTPPort.Focus()
            Return -1
        End If
        Return 0
    End Function

    Private Sub FrmMailBaseInfSet_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()
        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        G_SMTPServer = txtSMTPServer.Text.Trim
        G_SMTPPort = Loc_Port
        G_MailFrom = txtMailFrom.Text.Trim
        G_SMTPUser = txtSMTPUser.Text.Trim
        ' The password is the only text field stored untrimmed, so leading or trailing spaces in
        ' it are kept.
        G_SMTPPassword = txtSMTPPassword.Text
        G_MailSendOption = If(chkMailSendOption.Checked, 1, 0)
        G_MonthlyMail = If(chkMonthlyMail.Checked, 1, 0)
        ' DoSaveMailBaseInf writes from the globals, so it must run after they are assigned above.
        Call DoSaveMailBaseInf()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The settings are split over two INI files. The SMTP values go to the file named by
    ''' GC_MAILINF_INIFILE, section MAILINF, and the two flags go to the GC_INIFILE file under
    ''' BASEINF.
    ''' </summary>
    Private Sub DoSaveMailBaseInf()
        Dim w_INIFILE As String = G_MyPath & "\" & GC_MAILINF_INIFILE
        Dim w_SECTION As String = "MAILINF"
        KSPDoSetIniString(w_SECTION, "SMTPSERVER", G_SMTPServer, w_INIFILE)
        KSPDoSetIniString(w_SECTION, "SMTPPORT", G_SMTPPort.ToString(), w_INIFILE)
        KSPDoSetIniString(w_SECTION, "MAILFROM", G_MailFrom, w_INIFILE)
        KSPDoSetIniString(w_SECTION, "SMTPUSER", G_SMTPUser, w_INIFILE)
        KSPDoSetIniString(w_SECTION, "SMTPPASSWORD", G_SMTPPassword, w_INIFILE)
        w_INIFILE = G_MyPath & "\" & GC_INIFILE
        KSPDoSetIniString("BASEINF", "MAILSENDOPTION", G_MailSendOption.ToString(), w_INIFILE)
        KSPDoSetIniString("BASEINF", "MONTHLYMAIL", G_MonthlyMail.ToString(), w_INIFILE)
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "e-Mail Config"
        lblSMTPServer.Text = "SMTP server"
        lblSMTPPort.Text = "Port"
        lblMailFrom.Text = "From"
        lblSMTPUser.Text = "User(auth)"
        lblSMTPPassword.Text = "Password"
        chkMailSendOption.Text = "Send with SSL/TLS"
        chkMonthlyMail.Text = "Send the monthly analysis mail"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

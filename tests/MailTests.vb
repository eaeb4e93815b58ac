Imports System.Windows.Forms
Imports ObbeVan

' The mail server's stand-in: Debian's aiosmtpd on a free port of 127.0.0.1; it prints each
' message it receives.
Public Class SmtpStandIn
    Implements IDisposable
    ''' <summary>
    ''' Binding a listener to port 0 lets the system pick a free port; the listener is stopped at
    ''' once so aiosmtpd can take that port.
    ''' </summary>
    Public ReadOnly Port As Integer
    Private ReadOnly Proc As Process
    Private ReadOnly Output As New Text.StringBuilder

    Public Sub New()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        ' Python's -u keeps the output unbuffered, so each printed line arrives as it is written.
        ' aiosmtpd's -n skips the user switch and -l sets the listen address.
        Dim psi As New ProcessStartInfo("/usr/bin/python3", "-u -m aiosmtpd -n -l 127.0.0.1:" & Port) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Proc = Process.Start(psi)
        ' Lines arrive on a reader thread while the test thread reads Output, so both sides lock
        ' it.
        AddHandler Proc.OutputDataReceived, Sub(s, e)
                                                SyncLock Output
                                                    Output.AppendLine(e.Data)
                                                End SyncLock
                                            End Sub
        Proc.BeginOutputReadLine()
        ' Tries a connection up to 100 times, 100 ms apart, about 10 s, until the server accepts.
        ' If it never does, the loop simply ends.
        For i As Integer = 1 To 100
            Try
                Using c As New Net.Sockets.TcpClient("127.0.0.1", Port)
                    Exit For
                End Using
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    ' The text of the first message received (waits up to 5 s), or "".
    Public Function DoGetMessage() As String
        ' Polls 50 times at 100 ms, 5 s in all. It returns the whole captured output once an
        ' end-of-message marker appears in it.
        For i As Integer = 1 To 50
            SyncLock Output
                If Output.ToString().Contains("END MESSAGE") Then Return Output.ToString()
            End SyncLock
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    ' The base64 body of the message, decoded.
    Public Function DoGetBody() As String
        ' The body is taken as the base64 text after the X-Peer header line and a blank line,
        ' matched lazily up to the dashes before END MESSAGE.
        Dim m = Text.RegularExpressions.Regex.Match(DoGetMessage(), "X-Peer:[^\n]*\n\s*\n(?<b>[A-Za-z0-9+/=\s]+?)-+ END MESSAGE")
        ' Line breaks are removed before decoding, and the bytes are read as UTF-8.
        Return Text.Encoding.UTF8.GetString(Convert.FromBase64String(m.Groups("b").Value.Replace(vbLf, "").Replace(vbCr, "")))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Proc.HasExited Then Exit Sub
        Proc.Kill()
        Proc.WaitForExit(5000)
    End Sub
End Class

Public Class MailTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit calls this after each test to clear the shared mail globals.
    ''' MailDialogs_SavedAndReadBack also calls it directly.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        G_SMTPServer = "" : G_SMTPPort = 25 : G_MailFrom = "" : G_SMTPUser = "" : G_SMTPPassword = ""
        For i As Integer = 1 To GC_SENDTO_MAX
            G_SendTo(i) = ""
        Next
    End Sub

    Private Sub DoSetMail(ByVal intPort As Integer)
        G_SMTPServer = "127.0.0.1" : G_SMTPPort = intPort : G_MailFrom = "demand@example.com"
        ' The first and third slots are filled and the second is left empty. The tests expect a To
        ' line that lists only the two filled addresses, joined by a comma and a space.
        G_SendTo(1) = "boss@example.com" : G_SendTo(3) = "ops@example.com"
    End Sub

    ' Job 1 behind the mail licence: the alarm mail reaches the SMTP stand-in, to every address,
    ' with the level, the values and the limits.
    <Fact>
    Public Sub AlarmMail_ReachesSmtpStandIn()
        Using Smtp As New SmtpStandIn
            DoSetMail(Smtp.Port)
            ' Sets the caution limit, which shows up in the body as "注意 100.0 kW". It is reset in
            ' Finally because it is global.
            G_CHUUIKW = 100
            Try
                ' "0000" is the success code. The failure message in the send-test dialog ends
                ' with the code (0003). Demand 150 and prediction 160 appear in the body with one
                ' decimal place.
                Assert.Equal("0000", DoSendMail_ByAlarm(1, 150, 160))
            Finally
                G_CHUUIKW = 0
            End Try
            Assert.Contains("To: boss@example.com, ops@example.com", Smtp.DoGetMessage())
            Dim sBody As String = Smtp.DoGetBody()
            Assert.StartsWith("注意警報が発生しました。", sBody)
            Assert.Contains("デマンド：150.0 kW", sBody)
            Assert.Contains("予測値　：160.0 kW", sBody)
            Assert.Contains("注意 100.0 kW", sBody)
        End Using
    End Sub

    ' Job 3: メール基本設定 and メール宛先設定 from the main window's menu are saved, and read back
    ' when the program starts again; an address that is not one is refused.
    <Fact>
    Public Sub MailDialogs_SavedAndReadBack()
        DoWithIniFiles(
            Sub()
                Dim frm As FrmMain = StartTests.DoStartMain()
                Dim Msgs As List(Of String) = Nothing
                Try
                    TestUi.DoOnDialog(Of FrmMailBaseInfSet)(
                        Sub() frm.メール基本設定ToolStripMenuItem.PerformClick(),
                        Sub(dlg)
                            dlg.txtSMTPServer.Text = "127.0.0.1"
                            dlg.txtSMTPPort.Text = "2525"
                            dlg.txtMailFrom.Text = "demand@example.com"
                            dlg.txtSMTPUser.Text = "user1"
                            dlg.txtSMTPPassword.Text = "pw1"
                            dlg.chkMonthlyMail.Checked = True
                            dlg.btnOK.PerformClick()
                        End Sub)
                    TestUi.DoOnDialog(Of FrmSENDTO)(
                        Sub() frm.メール宛先設定ToolStripMenuItem.PerformClick(),
                        Sub(dlg)
                            ' The bad address is entered inside DoAnswerMessageBoxes so its
                            ' refusal is captured. The valid addresses are then entered and OK
                            ' pressed again.
                            Msgs = DoAnswerMessageBoxes(Sub()
                                                            dlg.txtAddress2.Text = "not an address"
                                                            dlg.btnOK.PerformClick()
                                                        End Sub)
                            dlg.txtAddress2.Text = "boss@example.com"
                            dlg.txtAddress8.Text = "ops@example.com"
                            dlg.btnOK.PerformClick()
                        End Sub)
                Finally
                    frm.Close()
                End Try
                ' Exactly one refusal was raised, for the bad address.
                Assert.Equal({"入力データが間違っています。"}, Msgs)
                ' Clears the mail globals, so the values checked after the restart can only have
                ' come from the saved files.
                Dispose()
                G_MonthlyMail = 0
                frm = StartTests.DoStartMain()
                Try
                    Assert.Equal("127.0.0.1", G_SMTPServer)
                    Assert.Equal(2525, G_SMTPPort)
                    Assert.Equal("demand@example.com", G_MailFrom)
                    Assert.Equal("user1", G_SMTPUser)
                    Assert.Equal("pw1", G_SMTPPassword)
                    Assert.Equal("1", KSPDoGetIniString("BASEINF", "MONTHLYMAIL", "", G_MyPath & "\" & GC_INIFILE))
                    ' A fresh dialog loads the saved addresses. Slot 1 stays empty because only
                    ' slots 2 and 8 were entered.
                    Dim dlg As New FrmSENDTO
                    dlg.Show()
                    Assert.Equal("boss@example.com", dlg.txtAddress2.Text)
                    Assert.Equal("ops@example.com", dlg.txtAddress8.Text)
                    Assert.Equal("", dlg.txtAddress1.Text)
                    dlg.Close()
                Finally
                    frm.Close()
                End Try
            End Sub, "MAILINF.INI", "DemandWatch.ini")
    End Sub

    ' Job 4: メール送信テスト from the toolbar sends to the saved addresses and says so; with the
    ' stand-in stopped it says the mail failed.
    <Fact>
    Public Sub TestMailDialog_SendsOrSaysFailed()
        ' Declared outside the callback, so the messages can be checked after DoWithIniFiles
        ' returns.
        Dim Msgs As New List(Of String)
        DoWithIniFiles(
            Sub()
                Dim frm As FrmMain = StartTests.DoStartMain()
                Dim Smtp As New SmtpStandIn
                Try
                    DoSetMail(Smtp.Port)
                    For Each bUp As Boolean In {True, False}
                        If Not bUp Then Smtp.Dispose()
                        TestUi.DoOnDialog(Of FrmSendTestMail)(
                            Sub() frm.ToolStripButton4.PerformClick(),
                            Sub(dlg) Msgs.AddRange(DoAnswerMessageBoxes(Sub() dlg.btnOK.PerformClick())))
                        If bUp Then Assert.Contains("To: boss@example.com, ops@example.com", Smtp.DoGetMessage())
                    Next
                Finally
                    Smtp.Dispose()
                    frm.Close()
                End Try
            End Sub, "DemandWatch.ini")
        ' The success message comes first, then the failure with code 0003, in the order of the
        ' two passes.
        Assert.Equal({"テストメールを送信しました。", "テストメールの送信に失敗しました。(0003)"}, Msgs)
    End Sub
End Class

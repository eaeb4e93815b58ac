''' <summary>
''' メール送信テスト: 保存済みのメール基本設定で、宛先 G_SendTo にテストメールを送り、結果を知らせる。
''' </summary>
Public Class FrmSendTestMail

    Private Sub DoInitScreen()
        ' Shows the saved SMTP server, port and sender, so the user can see which settings the
        ' test will use. Nothing here is editable.
        lblServer.Text = "SMTP: " & G_SMTPServer & ":" & G_SMTPPort.ToString() & "  From: " & G_MailFrom
        lstSendTo.Items.Clear()
        For idx As Integer = 1 To GC_SENDTO_MAX
            ' If(..., "") treats a Nothing entry as blank. Only non-empty destinations are listed.
            If If(G_SendTo(idx), "").Length > 0 Then lstSendTo.Items.Add(G_SendTo(idx))
        Next
    End Sub

    Private Sub FrmSendTestMail_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()
        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim RetMsg As String
        ' DoSendMail returns its result code directly, so the window waits on it under a wait
        ' cursor.
        Me.Cursor = Cursors.WaitCursor
        ' Trim removes the joining space when either title part is empty. For example, an empty
        ' G_PCTITLE gives just the device title followed by the test-mail suffix.
        RetMsg = DoSendMail((G_OYATITLE & " " & G_PCTITLE).Trim() & " テストメール",
                            "メール送信テストです。" & vbCrLf & "日時：" & KSPTime3() & vbCrLf)
        Me.Cursor = Cursors.Default
        ' Only the code "0000" counts as success. Any other code is shown in brackets in the
        ' failure message.
        If RetMsg = "0000" Then
            MsgBox("テストメールを送信しました。", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
        Else
            MsgBox("テストメールの送信に失敗しました。(" & RetMsg & ")", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "Send test mail"
        lblSendTo.Text = "To"
        lblNote.Text = "Sends a test mail to the addresses above."
        btnCancel.Text = "Exit"
        btnOK.Text = "Send"
    End Sub
End Class

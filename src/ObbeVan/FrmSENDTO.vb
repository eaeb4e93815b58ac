''' <summary>
''' メール宛先設定: 宛先1～8 を G_SendTo と DemandWatch.ini [SENDTO] ADDRESS01～08 に保存する。
''' </summary>
Public Class FrmSENDTO

    ''' <summary>
    ''' Slot 0 is left empty so that box idx matches G_SendTo(idx) and key ADDRESSnn. This is why
    ''' every loop over the boxes starts at 1.
    ''' </summary>
    Private Function DoRetTextBoxes() As TextBox()
        Return {Nothing, txtAddress1, txtAddress2, txtAddress3, txtAddress4, txtAddress5, txtAddress6, txtAddress7, txtAddress8}
    End Function
    Private Sub DoInitScreen()
        Dim Txt() As TextBox = DoRetTextBoxes()
        For idx As Integer = 1 To GC_SENDTO_MAX
            ' Shows the stored addresses exactly as they are held in G_SendTo, before any edit.
            Txt(idx).Text = G_SendTo(idx)
        Next
    End Sub
    Private Sub DoErrMessage0()
        MsgBox("入力データが間違っています。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
    End Sub
    '空欄か、メールアドレスとして読めるものだけ
    Private Function DoGetScreen() As Integer
        Dim Txt() As TextBox = DoRetTextBoxes()
        For idx As Integer = 1 To GC_SENDTO_MAX
            ' A blank box is always accepted and means "no address in this slot". Only non-blank
            ' text is checked.
            If Txt(idx).Text.Trim.Length > 0 Then
                Try
                    ' The MailAddress constructor throws when the trimmed text cannot be parsed as
                    ' an address. The object itself is discarded, because only the parse result
                    ' matters.
                    Dim Adr As New System.Net.Mail.MailAddress(Txt(idx).Text.Trim)
                Catch ex As Exception
                    DoErrMessage0()
                    Txt(idx).Focus()
                    ' Validation stops at the first bad box and puts the focus there.
                    Return -1
                End Try
            End If
        Next
        Return 0
    End Function

    Private Sub FrmSENDTO_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()
        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Every box is validated before anything is written, so a bad entry leaves G_SendTo and
        ' the INI file unchanged.
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        Dim Txt() As TextBox = DoRetTextBoxes()
        Dim w_INIFILE As String = G_MyPath & "\" & GC_INIFILE
        For idx As Integer = 1 To GC_SENDTO_MAX
            G_SendTo(idx) = Txt(idx).Text.Trim
            ' The key number is zero-padded, so idx 3 gives ADDRESS03. A blank box writes an empty
            ' value, which clears that slot.
            KSPDoSetIniString("SENDTO", "ADDRESS" & idx.ToString("00"), G_SendTo(idx), w_INIFILE)
        Next
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        ' With language 0, the form keeps its designer (Japanese) texts.
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "Set e-Mail Destination"
        Dim Lbl() As Label = {lblAddress1, lblAddress2, lblAddress3, lblAddress4, lblAddress5, lblAddress6, lblAddress7, lblAddress8}
        For idx As Integer = 0 To Lbl.Length - 1
            Lbl(idx).Text = "To" & (idx + 1).ToString()
        Next
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

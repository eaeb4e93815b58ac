''' <summary>
''' TCP/IP設定: コントローラの IP アドレスとポート番号 (PROTOCOL.INI [TCPIP] IP, PORT)。
''' G_IP00 / G_PORT00 はグループ 0 (と設定の無いグループ) の接続先。変わったときは
''' G_IF_SUBFORMRESULT = 1 を返し、FrmMain が開いている通信を閉じる。
''' </summary>
Public Class FrmLANSet

    Private Loc_IPADR As String = ""
    ''' <summary>
    ''' Holds the trimmed address and parsed port between DoGetScreen and btnOK_Click.
    ''' </summary>
    Private Loc_PortNo As Integer

    Private Sub DoInitScreen()
        txtIPAdr.Text = G_IP00
        txtPortNo.Text = G_PORT00.ToString
    End Sub

    Private Sub DoErrMessage0()
        MsgBox("入力データが間違っています。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
    End Sub

    ''' <summary>
    ''' Only a non-empty address is required, and its format is not checked. Val reads the leading
    ''' number, so "502x" gives 502 and "abc" gives 0, which fails the 1 to 65535 range. Returns -1
    ''' for a bad address and -2 for a bad port.
    ''' </summary>
    Private Function DoGetScreen() As Integer
        Loc_IPADR = txtIPAdr.Text.Trim
        If Loc_IPADR.Length < 1 Then
            DoErrMessage0()
            txtIPAdr.Focus()
            Return -1
        End If
        Loc_PortNo = CInt(Val(txtPortNo.Text.Trim))
        If Loc_PortNo < 1 Or Loc_PortNo > 65535 Then
            DoErrMessage0()
            txtPortNo.Focus()
            Return -2
        End If
        Return 0
    End Function

    Private Sub FrmLANSet_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()
        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then Exit Sub
        ' The result flag is raised only when the address or port really changed, and it is never
        ' cleared in this form.
        If Loc_IPADR <> G_IP00 Or Loc_PortNo <> G_PORT00 Then
            G_IF_SUBFORMRESULT = 1
        End If
        G_IP00 = Loc_IPADR
        G_PORT00 = Loc_PortNo
        ' After this point the INI holds the same values as the globals. Cancel changes neither.
        Dim sIni As String = G_MyPath & "\" & GC_PROTOCOL_INIFILE
        Call KSPDoSetIniString("TCPIP", "IP", Loc_IPADR, sIni)
        Call KSPDoSetIniString("TCPIP", "PORT", Loc_PortNo.ToString, sIni)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then Exit Sub
        Me.Text = "Set TCP/IP(Lan)"
        lblIPAdr.Text = "IP address"
        lblPortNo.Text = "Port number"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

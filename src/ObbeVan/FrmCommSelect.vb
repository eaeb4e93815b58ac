''' <summary>
''' 通信選択: コントローラとの通信を RS232C か TCP/IP かに選ぶ (PROTOCOL.INI [COMMSELECT] TCP)。
''' 結果は G_IF_TCP で返す (戻るでは今の G_TCP のまま)。G_TCP を切り替えるのは FrmMain。
''' </summary>
Public Class FrmCommSelect

    ''' <summary>
    ''' Holds the radio choice read by DoGetScreen. It is stored only when Submit is pressed.
    ''' </summary>
    Private Loc_TCP As Boolean

    Private Sub DoInitScreen()
        rbTCPIP.Checked = G_TCP
        rbRS232C.Checked = Not G_TCP
    End Sub

    Private Function DoGetScreen() As Integer
        Loc_TCP = rbTCPIP.Checked
        Return 0
    End Function

    Private Sub FrmCommSelect_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()
        '登録しないで閉じたときは変更なし
        G_IF_TCP = G_TCP
        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then Exit Sub
        G_IF_TCP = Loc_TCP
        ' Written as "1" or "0". G_TCP itself is not changed here.
        Call KSPDoSetIniString("COMMSELECT", "TCP", IIf(Loc_TCP, "1", "0"), G_MyPath & "\" & GC_PROTOCOL_INIFILE)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then Exit Sub
        Me.Text = "Select Comm/Lan"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

''' <summary>
''' 曜日制御データ設定: 曜日(日～土)ごとの制御時間帯(開始・終了 HHMM、終了は開始より後)と制御率 0～100%。
''' 登録で CONTROL.INI に保存し、YBDT コマンドで親機へ送る。
''' </summary>
Public Class FrmYOUBICTLSET
    Private Loc_txt(,) As TextBox
    Private Loc_Data(6, 2) As Integer

    Private Sub DoInitScreen()
        ModSETTEIFileOpe.DoReadYOUBIControl()
        Loc_txt = DoMakeInputRows(pnlMain, 4, DoRetYOUBINames(), If(G_Language = 0, {"開始", "終了", "制御率%"}, {"Start", "End", "Rate %"}), 4, "")
        For r As Integer = 0 To 6
            Loc_txt(r, 0).Text = G_YOUBI_START(r).ToString("0000")
            Loc_txt(r, 1).Text = G_YOUBI_END(r).ToString("0000")
            Loc_txt(r, 2).Text = G_YOUBI_RATE(r).ToString
        Next
    End Sub
    Private Function DoGetScreen() As Integer
        For r As Integer = 0 To 6
            For c As Integer = 0 To 2
                '/// 時刻は HHMM(0000～2400、分は 59 まで)、制御率は 0～100
                Loc_Data(r, c) = DoGetFieldInt(Loc_txt(r, c), 0, If(c < 2, 2400, 100))
                If Loc_Data(r, c) < 0 Then Return -1
                If c < 2 And Loc_Data(r, c) Mod 100 > 59 Then
                    DoErrMessage(Loc_txt(r, c), "入力データが間違っています。", "Input data is wrong.")
                    Return -1
                End If
            Next
            If Loc_Data(r, 1) <= Loc_Data(r, 0) Then
                DoErrMessage(Loc_txt(r, 1), "終了時刻が開始時刻より前です。", "The end is before the start.")
                Return -1
            End If
        Next
        Return 0
    End Function

    Private Sub FrmYOUBICTLSET_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        For r As Integer = 0 To 6
            G_YOUBI_START(r) = Loc_Data(r, 0)
            G_YOUBI_END(r) = Loc_Data(r, 1)
            G_YOUBI_RATE(r) = Loc_Data(r, 2)
        Next
        ModSETTEIFileOpe.DoSaveYOUBIControl()
        DoSetQueueBeLinksCMDREQ(DoMakeCMD_YBDT())
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "Set Weekly ControlData"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

''' <summary>
''' 曜日制御データ設定: 曜日(日～土)ごとの制御時間帯(開始・終了 HHMM、終了は開始より後)と制御率 0～100%。
''' 登録で CONTROL.INI に保存し、YBDT コマンドで親機へ送る。
''' </summary>
Public Class FrmYOUBICTLSET
    Private Loc_txt(,) As TextBox
    ''' <summary>
    ''' Per day r: column 0 is the start HHMM, column 1 the end HHMM, column 2 the control rate.
    ''' </summary>
    Private Loc_Data(6, 2) As Integer

    Private Sub DoInitScreen()
        ModSETTEIFileOpe.DoReadYOUBIControl()
        Loc_txt = DoMakeInputRows(pnlMain, 4, DoRetYOUBINames(), If(G_Language = 0, {"開始", "終了", "制御率%"}, {"Start", "End", "Rate %"}), 4, "")
        For r As Integer = 0 To 6
            ' HHMM is zero-padded, so 830 is shown as "0830".
            Loc_txt(r, 0).Text = G_YOUBI_START(r).ToString("0000")
            Loc_txt(r, 1).Text = G_YOUBI_END(r).ToString("0000")
            Loc_txt(r, 2).Text = G_YOUBI_RATE(r).ToString
        Next
    End Sub
    Private Function DoGetScreen() As Integer
        ' DoGetTimeBands fills the start and end columns of Loc_Data. The rate is read only when
        ' every day's time band is accepted.
        If DoGetTimeBands(Loc_txt, Loc_Data) <> 0 Then Return -1
        For r As Integer = 0 To 6
            ' Rate must be 0 to 100. A negative result means the field was rejected.
            Loc_Data(r, 2) = DoGetFieldInt(Loc_txt(r, 2), 0, 100)
            If Loc_Data(r, 2) < 0 Then Return -1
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
        ' The globals are overwritten only after the whole screen is valid. They are then saved to
        ' CONTROL.INI, and YBDT is built from them.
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

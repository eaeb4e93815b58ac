''' <summary>
''' 季節別制御設定(簡易版): 時間帯 1～3 の制御率 0～100% を全季節に同じく登録する。
''' 登録で CONTROL.INI に保存し、KSPC コマンドで親機へ送る。
''' G_IF_SimpleRegScreenRet は閉じるたびに決まる: 登録したら 1、それ以外は 0(FrmMain が 1 なら通常画面を開く)。
''' </summary>
Public Class FrmKISETUBETUControlSimple
    Private Loc_txt(,) As TextBox
    ''' <summary>
    ''' One rate per time band, copied to every season on registration.
    ''' </summary>
    Private Loc_Rate(2) As Integer

    Private Sub DoInitScreen()
        ModSETTEIFileOpe.DoReadKISETUControl()
        Loc_txt = DoMakeInputRows(pnlMain, 4, {If(G_Language = 0, "全季節", "All")}, {DoRetBandName(1), DoRetBandName(2), DoRetBandName(3)}, 3, "")
        '/// 夏季の制御率を出しておく
        For b As Integer = 0 To 2
            ' Indexes 0 to 2 of G_KISETU_RATE are the first season's three bands in the flat
            ' season * 3 + band layout.
            Loc_txt(0, b).Text = G_KISETU_RATE(b).ToString
        Next
    End Sub
    Private Function DoGetScreen() As Integer
        For b As Integer = 0 To 2
            Loc_Rate(b) = DoGetFieldInt(Loc_txt(0, b), 0, 100)
            If Loc_Rate(b) < 0 Then Return -1
        Next
        Return 0
    End Function

    Private Sub FrmKISETUBETUControlSimple_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Reset on every load, so closing by Cancel or the window button reports 0.
        G_IF_SimpleRegScreenRet = 0
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        For i As Integer = 0 To 8
            ' i Mod 3 repeats the three bands across all three seasons; index 4 takes band 2's
            ' rate, Loc_Rate(1).
            G_KISETU_RATE(i) = Loc_Rate(i Mod 3)
        Next
        ModSETTEIFileOpe.DoSaveKISETUControl()
        DoSetQueueBeLinksCMDREQ(DoMakeCMD_KSPC())
        ' Set only after the save and the queued send.
        G_IF_SimpleRegScreenRet = 1
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "Set Seasonal Control(Simple)"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

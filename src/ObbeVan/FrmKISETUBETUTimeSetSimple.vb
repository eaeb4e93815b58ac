''' <summary>
''' 季節別時間帯設定(簡易版): 時間帯 1～3 の開始・終了を全季節に同じく登録する。
''' 登録で CONTROL.INI に保存し、KSTM コマンドで親機へ送る。
''' G_IF_SimpleRegScreenRet は閉じるたびに決まる: 登録したら 1、それ以外は 0(FrmMain が 1 なら通常画面を開く)。
''' </summary>
Public Class FrmKISETUBETUTimeSetSimple
    Private Loc_txt(,) As TextBox
    ''' <summary>
    ''' Three rows, one per band, each holding a start and an end.
    ''' </summary>
    Private Loc_Data(2, 1) As Integer

    Private Sub DoInitScreen()
        ' Rows are labelled "all seasons" plus the band name, with bands numbered from 1.
        Dim sRows() As String = Enumerable.Range(1, 3).Select(Function(b) If(G_Language = 0, "全季節 ", "All ") & DoRetBandName(b)).ToArray()
        ModSETTEIFileOpe.DoReadKISETUControl()
        Loc_txt = DoMakeInputRows(pnlMain, 4, sRows, If(G_Language = 0, {"開始", "終了"}, {"Start", "End"}), 4, "")
        '/// 夏季の時間帯を出しておく
        For b As Integer = 0 To 2
            ' Indexes 0 to 2 are the first season's bands in the flat season * 3 + band layout.
            Loc_txt(b, 0).Text = G_KISETU_START(b).ToString("0000")
            Loc_txt(b, 1).Text = G_KISETU_END(b).ToString("0000")
        Next
    End Sub
    Private Function DoGetScreen() As Integer
        Return DoGetTimeBands(Loc_txt, Loc_Data)
    End Function

    Private Sub FrmKISETUBETUTimeSetSimple_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Reset on every load, so closing without registering reports 0.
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
            ' i Mod 3 spreads each band's times over all three seasons; indexes 1, 4 and 7 all get
            ' the second band.
            G_KISETU_START(i) = Loc_Data(i Mod 3, 0)
            G_KISETU_END(i) = Loc_Data(i Mod 3, 1)
        Next
        ModSETTEIFileOpe.DoSaveKISETUControl()
        DoSetQueueBeLinksCMDREQ(DoMakeCMD_KSTM())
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
        Me.Text = "Set Seasonal time zone(Simple)"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

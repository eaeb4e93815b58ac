''' <summary>
''' 季節別時間帯設定: 季節(夏季・中間期・冬季)ごとの時間帯 1～3 の開始・終了 HHMM(終了は開始より後)。
''' 登録で CONTROL.INI に保存し、KSTM コマンドで親機へ送る。
''' 簡易版(FrmKISETUBETUTimeSetSimple)の登録の後にも開き(G_IF_SimpleRegScreen = 1)、その登録を示す。
''' 閉じるとき G_IF_SimpleRegScreen を 0 に戻す。
''' </summary>
Public Class FrmKISETUBETUTimeSet
    Private Loc_txt(,) As TextBox
    ''' <summary>
    ''' One row per season and band (9 rows), with the start as an HHMM number in column 0 and the
    ''' end in column 1.
    ''' </summary>
    Private Loc_Data(8, 1) As Integer

    Private Sub DoInitScreen()
        Dim sKISETU() As String = DoRetKISETUNames()
        ' Row label i pairs season i \ 3 with band i Mod 3 + 1, so i = 4 gives the second season,
        ' band 2.
        Dim sRows() As String = Enumerable.Range(0, 9).Select(Function(i) sKISETU(i \ 3) & " " & DoRetBandName(i Mod 3 + 1)).ToArray()
        ModSETTEIFileOpe.DoReadKISETUControl()
        Loc_txt = DoMakeInputRows(pnlMain, 4, sRows, If(G_Language = 0, {"開始", "終了"}, {"Start", "End"}), 4, "")
        For i As Integer = 0 To 8
            ' "0000" pads to four digits, so 830 shows as 0830.
            Loc_txt(i, 0).Text = G_KISETU_START(i).ToString("0000")
            Loc_txt(i, 1).Text = G_KISETU_END(i).ToString("0000")
        Next
    End Sub
    Private Function DoGetScreen() As Integer
        ' DoGetTimeBands reads and checks every row into Loc_Data; a non-zero result means a field
        ' was rejected.
        Return DoGetTimeBands(Loc_txt, Loc_Data)
    End Function

    Private Sub FrmKISETUBETUTimeSet_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    Private Sub FrmKISETUBETUTimeSet_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on every close, whether the user registered or cancelled.
        G_IF_SimpleRegScreen = 0
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        ' Screen rows map one to one onto the flat season * 3 + band arrays.
        For i As Integer = 0 To 8
            G_KISETU_START(i) = Loc_Data(i, 0)
            G_KISETU_END(i) = Loc_Data(i, 1)
        Next
        ModSETTEIFileOpe.DoSaveKISETUControl()
        DoSetQueueBeLinksCMDREQ(DoMakeCMD_KSTM())
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "Set Seasonal time zone"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

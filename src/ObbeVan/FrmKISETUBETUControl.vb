''' <summary>
''' 季節別制御設定/通常設定: 季節(夏季・中間期・冬季)ごと、時間帯 1～3 ごとの制御率 0～100%。
''' 登録で CONTROL.INI に保存し、KSPC コマンドで親機へ送る。
''' 簡易版(FrmKISETUBETUControlSimple)の登録の後にも開き(G_IF_SimpleRegScreen = 1)、その登録を示す。
''' 閉じるとき G_IF_SimpleRegScreen を 0 に戻す。
''' </summary>
Public Class FrmKISETUBETUControl
    Private Loc_txt(,) As TextBox
    ''' <summary>
    ''' Nine rates stored season by season at index = season row * 3 + band; index 5 is the second
    ''' season's third band.
    ''' </summary>
    Private Loc_Rate(8) As Integer

    Private Sub DoInitScreen()
        ModSETTEIFileOpe.DoReadKISETUControl()
        Loc_txt = DoMakeInputRows(pnlMain, 4, DoRetKISETUNames(), {DoRetBandName(1), DoRetBandName(2), DoRetBandName(3)}, 3, "")
        For i As Integer = 0 To 8
            ' Integer division picks the season row and Mod picks the band column, so i = 7 goes
            ' to row 2, column 1.
            Loc_txt(i \ 3, i Mod 3).Text = G_KISETU_RATE(i).ToString
        Next
    End Sub
    Private Function DoGetScreen() As Integer
        For i As Integer = 0 To 8
            ' A negative result means the field was rejected; the rows after it are not read.
            Loc_Rate(i) = DoGetFieldInt(Loc_txt(i \ 3, i Mod 3), 0, 100)
            If Loc_Rate(i) < 0 Then Return -1
        Next
        Return 0
    End Function

    Private Sub FrmKISETUBETUControl_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    Private Sub FrmKISETUBETUControl_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on every close, whether the user registered or cancelled.
        G_IF_SimpleRegScreen = 0
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        ' All nine rates replace the globals together and are then saved and sent as KSPC.
        Array.Copy(Loc_Rate, G_KISETU_RATE, Loc_Rate.Length)
        ModSETTEIFileOpe.DoSaveKISETUControl()
        DoSetQueueBeLinksCMDREQ(DoMakeCMD_KSPC())
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "Set Seasonal Control"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

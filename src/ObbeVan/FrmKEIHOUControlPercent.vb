''' <summary>
''' 警報制御率設定: 警報レベル(1:注意 2:警戒 3:限界)ごとの制御率 0～100%。
''' 登録で CONTROL.INI に保存し、AL2PC コマンドで親機へ送る。
''' </summary>
Public Class FrmKEIHOUControlPercent
    Private Loc_txt(,) As TextBox
    ''' <summary>
    ''' Indexes 1 to 3 hold the three alarm levels. Index 0 is never set, so it stays 0 and is
    ''' copied to G_KEIHOU_RATE(0) as well.
    ''' </summary>
    Private Loc_Percent(3) As Integer

    Private Sub DoInitScreen()
        Dim sRows() As String = If(G_Language = 0, {"注意", "警戒", "限界"}, {"Caution", "Warning", "Limit"})
        ' The rates are loaded before the rows are built and filled.
        ModSETTEIFileOpe.DoReadKEIHOUControl()
        Loc_txt = DoMakeInputRows(pnlMain, 4, sRows, {If(G_Language = 0, "制御率%", "Rate %")}, 3, "")
        ' Row r shows level r + 1.
        For r As Integer = 0 To 2
            Loc_txt(r, 0).Text = G_KEIHOU_RATE(r + 1).ToString
        Next
    End Sub
    Private Function DoGetScreen() As Integer
        For r As Integer = 0 To 2
            ' The range is 0 to 100 inclusive; a negative result means the entry was rejected.
            Loc_Percent(r + 1) = DoGetFieldInt(Loc_txt(r, 0), 0, 100)
            If Loc_Percent(r + 1) < 0 Then Return -1
        Next
        Return 0
    End Function

    Private Sub FrmKEIHOUControlPercent_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        ' The globals change only after all three levels have passed. They are then saved and sent
        ' as AL2PC.
        Array.Copy(Loc_Percent, G_KEIHOU_RATE, Loc_Percent.Length)
        ModSETTEIFileOpe.DoSaveKEIHOUControl()
        DoSetQueueBeLinksCMDREQ(DoMakeCMD_AL2PC())
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "Set Control Rate(Alarm)"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

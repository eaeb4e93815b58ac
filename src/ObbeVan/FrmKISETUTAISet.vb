''' <summary>
''' 季節帯設定: 月(1～12月)ごとに、その月が属する季節 1:夏季 2:中間期 3:冬季。
''' 登録で CONTROL.INI に保存し、KSTA コマンドで親機へ送る。
''' </summary>
Public Class FrmKISETUTAISet
    Private Loc_txt(,) As TextBox
    ''' <summary>
    ''' Indexed by month 1 to 12. Index 0 is never set here, so it is copied to the global as 0.
    ''' </summary>
    Private Loc_Month(12) As Integer

    Private Sub DoInitScreen()
        Dim sKISETU() As String = DoRetKISETUNames()
        ' Japanese labels use the month number with 月. Other languages use the invariant culture's
        ' abbreviated English month names, so the labels do not depend on the PC's locale.
        Dim sRows() As String = Enumerable.Range(1, 12).Select(Function(m) If(G_Language = 0, m & "月", Globalization.CultureInfo.InvariantCulture.DateTimeFormat.GetAbbreviatedMonthName(m))).ToArray()
        ModSETTEIFileOpe.DoReadKISETUControl()
        ' The legend maps each code to its season name and is passed both as the column header and
        ' as the last argument.
        Dim sLegend As String = "1:" & sKISETU(0) & " 2:" & sKISETU(1) & " 3:" & sKISETU(2)
        Loc_txt = DoMakeInputRows(pnlMain, 4, sRows, {sLegend}, 1, sLegend)
        ' Row m - 1 shows month m.
        For m As Integer = 1 To 12
            Loc_txt(m - 1, 0).Text = G_KISETU_MONTH(m).ToString
        Next
    End Sub
    Private Function DoGetScreen() As Integer
        For m As Integer = 1 To 12
            ' Only season codes 1 to 3 are accepted; a negative result means the field was
            ' rejected.
            Loc_Month(m) = DoGetFieldInt(Loc_txt(m - 1, 0), 1, 3)
            If Loc_Month(m) < 0 Then Return -1
        Next
        Return 0
    End Function

    Private Sub FrmKISETUTAISet_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        ' The whole month table replaces the global, then it is saved and sent as KSTA.
        Array.Copy(Loc_Month, G_KISETU_MONTH, Loc_Month.Length)
        ModSETTEIFileOpe.DoSaveKISETUControl()
        DoSetQueueBeLinksCMDREQ(DoMakeCMD_KSTA())
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "Set Seasonal zone"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

''' <summary>
''' Shows a month's demand file for the month picked on the calendar, one grid row per channel line.
''' DoGetScreen keeps only the year and month, so any day of a month selects the same file.
''' DoDispData builds the path, reports a missing file with a message box, and cuts each line into
''' fixed-width fields by position. Lines shorter than 20 characters are skipped. A read or parse
''' error is only logged, and any rows added before it stay in the grid.
''' </summary>
Public Class FrmCalenderSelectDMD
    '生データ表示(デマンド)：月を選び、月毎のデマンドファイル(ECDMLOG)のCH毎の値を表に表示

    Private Loc_YYYY As Integer
    Private Loc_MM As Integer
    Private Loc_NoData_Msg As String = "指定月のデータがありません。"

    Private Sub DoInitScreen()
        dgvData.Columns.Clear()
        dgvData.Columns.Add("CH", "CH")
        dgvData.Columns.Add("NAME", If(G_Language = 0, "名称", "Name"))
        dgvData.Columns.Add("KWH", If(G_Language = 0, "電力量(kWh)", "Energy(kWh)"))
        dgvData.Columns.Add("MAXKW", If(G_Language = 0, "最大デマンド(kW)", "MaxDemand(kW)"))
        dgvData.Columns.Add("MAXDAY", If(G_Language = 0, "発生日", "Day"))
    End Sub

    Private Function DoGetScreen() As Integer
        Loc_YYYY = calSelect.SelectionStart.Year
        Loc_MM = calSelect.SelectionStart.Month
        Return 0
    End Function

    '選択月のデマンドファイル（1行=1CH "cccc"+"eeeeeeee"+"vvvvvv"+"dd"+"cccc"）を表示
    Private Sub DoDispData()
        dgvData.Rows.Clear()

        Dim sFullPath As String = DoMakeBeLinksFileFullPathDMD(Loc_YYYY, Loc_MM)
        ' Any nonzero result is treated as a missing file.
        If KSPFileIsExist(sFullPath) <> 0 Then
            MsgBox(Loc_NoData_Msg, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        Try
            For Each sLine As String In IO.File.ReadAllLines(sFullPath, G_encSjis)
                ' 20 characters cover the channel, energy, demand and day fields (4 + 8 + 6 + 2).
                If sLine.Length >= 20 Then
                    ' Characters 0 to 3 give the channel, for example "0003" becomes 3 and is
                    ' shown as 03 with its name.
                    Dim intCH As Integer = CInt(Val(sLine.Substring(0, 4)))
                    ' The energy at positions 4 to 11 is shown as a whole number. The demand at
                    ' positions 12 to 17 is divided by 10, so "001234" shows as 123.4. The day at
                    ' positions 18 and 19 is shown as text.
                    dgvData.Rows.Add(intCH.ToString("00"), DoMasRetCHName(intCH), Val(sLine.Substring(4, 8)).ToString("0"),
                                     (Val(sLine.Substring(12, 6)) / 10).ToString("0.0"), sLine.Substring(18, 2))
                End If
            Next
        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:FrmCalenderSelectDMD.DoDispData:" & ex.Message)
        End Try
    End Sub

    Private Sub FrmCalenderSelectDMD_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        Call DoDispData()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If

        Me.Text = "RawDataDisp(Demand)"
        Loc_NoData_Msg = "No data for the selected month."

        btnCancel.Text = "Exit"
        btnOK.Text = "Show"
    End Sub
End Class

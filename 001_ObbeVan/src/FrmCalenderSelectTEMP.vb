Public Class FrmCalenderSelectTEMP
    '温度データ表示：日付とCHを選び、温度ファイル(EC3)の内容を表に表示，CSV出力

    Private Const C_CH_MAX As Integer = 20  'CHは20固定

    Private Loc_YYYY As Integer
    Private Loc_MM As Integer
    Private Loc_DD As Integer
    Private Loc_CHNo As Integer
    Private Loc_NoData_Msg As String = "指定日のデータがありません。"
    Private Loc_BadData_Msg As String = "データファイルが壊れています。"

    Private Sub DoInitScreen()
        cmbCH.Items.Clear()
        For ii As Integer = 1 To C_CH_MAX
            cmbCH.Items.Add(ii.ToString("00"))
        Next
        cmbCH.SelectedIndex = 0

        dgvData.Columns.Clear()
        dgvData.Columns.Add("NO", "No")
        dgvData.Columns.Add("TIME", If(G_Language = 0, "時分", "Time"))
        For Each sMin As String In {"00", "07", "15", "22"}
            dgvData.Columns.Add("M" & sMin, "(+" & sMin & If(G_Language = 0, "分)", "min)"))
        Next
    End Sub

    Private Function DoGetScreen() As Integer
        Loc_YYYY = calSelect.SelectionStart.Year
        Loc_MM = calSelect.SelectionStart.Month
        Loc_DD = calSelect.SelectionStart.Day
        Loc_CHNo = cmbCH.SelectedIndex + 1
        Return 0
    End Function

    '選択日・CHの温度ファイルを表示（無し・異常はメッセージ）
    Private Sub DoDispData()
        Dim sHead As String = "", sTime As String = "", s0 As String = "", s1 As String = "", s2 As String = "", s3 As String = ""

        dgvData.Rows.Clear()
        btnCSV.Enabled = False

        Dim sFullPath As String = DoMakeBeLinksFileFullPathTEMP(Loc_YYYY, Loc_MM, Loc_DD, Loc_CHNo)
        Dim intRtn As Integer = DoTempCheckDataFile(2, sFullPath)
        If intRtn = -1 Then
            MsgBox(Loc_NoData_Msg, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If intRtn <> 0 Then
            MsgBox(Loc_BadData_Msg & vbCrLf & sFullPath, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        DoReadBeLinksFileTEMP(sFullPath)
        For ii As Integer = 2 To G_BeLinksFileBufCnt   '1行目はヘッダ
            DoGetPartsOfTEMPLine2Disp(sHead, sTime, s0, s1, s2, s3, G_BeLinksFileBuf(ii))
            dgvData.Rows.Add(sHead, sTime, s0, s1, s2, s3)
        Next
        btnCSV.Enabled = True
    End Sub

    Private Sub FrmCalenderSelectTEMP_Load(sender As Object, e As EventArgs) Handles Me.Load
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

    Private Sub btnCSV_Click(sender As Object, e As EventArgs) Handles btnCSV.Click
        DoSaveTEMPCSV(DoMakeDefaultNameTEMPCSV(Loc_YYYY, Loc_MM, Loc_DD, Loc_CHNo))
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If

        Me.Text = "RawDataDisp(Temperature)"
        Loc_NoData_Msg = "No data for the selected date."
        Loc_BadData_Msg = "The data file is damaged."

        btnCancel.Text = "Exit"
        btnOK.Text = "Show"
        btnCSV.Text = "CSV"
    End Sub
End Class

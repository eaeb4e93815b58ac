''' <summary>
''' Builds a month table in dgvData with one row per day plus a totals row, and one column per
''' channel that has data plus a daily total column. DoGetScreen trims the picked date into
''' Loc_Month. DoAnalyze reads each channel with DoReadBeLinksFileECOMonthKWh and returns how many
''' channels had data. On the interactive path, btnOK_Click runs the analysis and warns when nothing
''' was found. In monthly-mail mode, the Shown handler analyses, then DoSendMonthlyMail turns the
''' filled grid into the mail body, so the grid must be built first. Afterwards the handler logs the
''' return code and closes.
''' </summary>
Public Class FrmAnalyzeEcoData
    'アナライズ：月を選び、CH毎・日毎のエコ電力量(EC1)と月の合計を表に集計する
    'G_IF_MONTHLYMAIL=1（起動時の月次メール）: 前月を集計し、結果を G_SendTo(1..8) へメールして閉じる

    Private Loc_Month As Date
    ''' <summary>
    ''' DoSwitchingLanguage replaces this with English. It serves both as the message box text and
    ''' as the mail body when no channel has data.
    ''' </summary>
    Private Loc_NoData_Msg As String = "指定月のデータがありません。"

    Private Sub DoInitScreen()
        ' Today.AddDays(1 - Today.Day) gives the 1st of the current month; on the 17th it adds 1 -
        ' 17 = -16 days.
        dtpMonth.Value = Today.AddDays(1 - Today.Day)
        If G_IF_MONTHLYMAIL = 1 Then
            ' Stepping back from the 1st avoids month-end clipping, so the result is always the
            ' 1st of last month.
            dtpMonth.Value = dtpMonth.Value.AddMonths(-1)   '前月
        End If
    End Sub

    Private Function DoGetScreen() As Integer
        ' Trims the picked date to the 1st of its month, so day 20 and day 3 give the same
        ' Loc_Month. Only Year and Month are used later.
        Loc_Month = dtpMonth.Value.Date.AddDays(1 - dtpMonth.Value.Day)
        Return 0
    End Function

    '月のCH毎・日毎の電力量を表に（最終行=月の合計、最終列=日の合計）。返り値: データのあったCH数
    Private Function DoAnalyze() As Integer
        ' Sets the number of day rows; pass intDays + 1 becomes the totals row.
        Dim intDays As Integer = Date.DaysInMonth(Loc_Month.Year, Loc_Month.Month)
        Dim dblDayKWh() As Double = Nothing
        Dim Cols As New List(Of Double())
        Dim sName As String

        dgvData.Rows.Clear()
        dgvData.Columns.Clear()
        dgvData.Columns.Add("DAY", If(G_Language = 0, "日", "Day"))
        ' Tries channels 1 to G_NumKOKI, bounded to 1..99. A G_NumKOKI of 0 still tries channel 1,
        ' and 150 stops at 99.
        For intCH As Integer = 1 To Math.Max(1, Math.Min(G_NumKOKI, 99))
            ' Only a positive return adds a column. The array is then read by day number,
            ' Cols(ii)(intDay), starting at day 1.
            If DoReadBeLinksFileECOMonthKWh(Loc_Month.Year, Loc_Month.Month, intCH, dblDayKWh) > 0 Then
                sName = DoMasRetCHName(intCH)
                dgvData.Columns.Add("CH" & intCH, "CH" & intCH.ToString("00") & If(sName = "", "", " " & sName))
                Cols.Add(dblDayKWh)
            End If
        Next
        ' With no channel columns the Day column is removed too, leaving an empty grid, and the 0
        ' result tells callers there was no data.
        If Cols.Count = 0 Then
            dgvData.Columns.Clear()
            Return 0
        End If
        dgvData.Columns.Add("SUM", If(G_Language = 0, "計(kWh)", "Total(kWh)"))

        For intDay As Integer = 1 To intDays + 1
            ' Dim Row(n) makes n + 1 cells, so Row has Cols.Count + 2 cells: the day label, one
            ' per channel, and the row total.
            Dim Row(Cols.Count + 1) As Object
            Dim dblSum As Double = 0
            Row(0) = If(intDay > intDays, If(G_Language = 0, "合計", "Total"), intDay.ToString)
            For ii As Integer = 0 To Cols.Count - 1
                ' In the totals row each channel cell is the sum of that channel's array, so the
                ' right-hand cell becomes the grand total. For example, two channels summing to
                ' 10.00 and 2.50 give 12.50.
                Dim dblVal As Double = If(intDay > intDays, Cols(ii).Sum(), Cols(ii)(intDay))
                Row(ii + 1) = dblVal.ToString("0.00")
                dblSum += dblVal
            Next
            Row(Cols.Count + 1) = dblSum.ToString("0.00")
            dgvData.Rows.Add(Row)
        Next
        Return Cols.Count
    End Function

    '集計結果（表の各行をカンマ区切り）を月次メールで送る。返り値: DoSendMailの値
    Private Function DoSendMonthlyMail(ByVal intCHCnt As Integer) As String
        ' The body is a heading line with the month, followed by either the no-data text or a
        ' comma-separated copy of the grid.
        Dim sb As New System.Text.StringBuilder(Loc_Month.ToString("yyyy/MM") & " 月間電力量(kWh)" & vbCrLf)
        If intCHCnt = 0 Then
            sb.Append(Loc_NoData_Msg & vbCrLf)
        Else
            ' The header line uses the column header texts, so it follows the display language.
            sb.Append(String.Join(",", dgvData.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText)) & vbCrLf)
            For Each r As DataGridViewRow In dgvData.Rows
                ' The cells already hold the two-decimal strings from DoAnalyze, so the mail
                ' matches the screen.
                sb.Append(String.Join(",", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value))) & vbCrLf)
            Next
        End If
        ' The two titles are joined and then trimmed, so when one title is empty no stray leading
        ' space remains.
        Dim sSubject As String = (G_OYATITLE & " " & G_PCTITLE).Trim() & " 月間電力量 " & Loc_Month.ToString("yyyy/MM")
        Return DoSendMail(sSubject.Trim(), sb.ToString())
    End Function

    Private Sub FrmAnalyzeEcoData_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    ''' <summary>
    ''' Automatic mode runs in Shown rather than Load, so the form is displayed while it works and
    ''' then closes itself.
    ''' </summary>
    Private Sub FrmAnalyzeEcoData_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If G_IF_MONTHLYMAIL = 1 Then
            Call DoGetScreen()
            Dim sRtn As String = DoSendMonthlyMail(DoAnalyze())
            ' Logged at level 4 when the send returned "0000", otherwise at level 2, with the
            ' month and the return code.
            KSPWrite_Logging(G_MyLOGLevelNow, If(sRtn = "0000", 4, 2), "月次メール:" & Loc_Month.ToString("yyyy/MM") & " " & sRtn)
            Me.Close()
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        ' DoAnalyze has already cleared the grid, so the message appears over an empty table.
        If DoAnalyze() = 0 Then
            MsgBox(Loc_NoData_Msg, MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If

        Me.Text = "Analyze"
        Loc_NoData_Msg = "No data for the selected month."
        lblMonth.Text = "Month"

        btnCancel.Text = "Exit"
        btnOK.Text = "Total"
    End Sub
End Class

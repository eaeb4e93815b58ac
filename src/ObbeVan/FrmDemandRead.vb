''' <summary>
''' Fetches five items from the controller for the month in dtpMonth: the month's demand file first,
''' then four history jobs. Each item is one DoRecvBeLinksFile call with a command string and a
''' local target path. DoReadProc drives the loop: it lists each result, advances the progress bar,
''' and stops at the first failed item or once an abort was requested. Loc_Running and Loc_Abort are
''' shared with btnCancel_Click, which requests a stop instead of closing while a run is active. In
''' automatic mode, DoInitScreen picks last month and the Shown handler runs the fetch without
''' message boxes and then closes the form.
''' </summary>
Public Class FrmDemandRead
    ' デマンドデータ取得：指定月のデマンドファイル(ECDMLOG)と親機の履歴４種(ECDMLOG\RIREKI)を取得する
    ' G_IF_LastMonthAutoRecv=1: 前月分を質問なしで取得して閉じる

    Private Loc_Auto As Boolean
    Private Loc_Running As Boolean
    Private Loc_Abort As Boolean
    Private Loc_Month As Date

    Private Sub DoInitScreen()
        Loc_Auto = (G_IF_LastMonthAutoRecv = 1)
        ' This is the 1st of the current month. Stepping back from the 1st always lands on the 1st
        ' of last month.
        dtpMonth.Value = Today.AddDays(1 - Today.Day)
        If Loc_Auto Then
            dtpMonth.Value = dtpMonth.Value.AddMonths(-1)   '前月
        End If
        lstResult.Items.Clear()
    End Sub

    Private Function DoGetScreen() As Integer
        ' Unlike the analysis form, the date is not trimmed, because only Year and Month are used
        ' below.
        Loc_Month = dtpMonth.Value.Date
        Return 0
    End Function

    Private Sub FrmDemandRead_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()
        Call DoInitScreen()
    End Sub

    Private Sub FrmDemandRead_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Loc_Auto Then
            Call DoGetScreen()
            Call DoReadProc()
            Me.Close()
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Call DoGetScreen()
        Call DoReadProc()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If Loc_Running Then
            ' Only sets the flag. DoReadProc checks it after each item, so the item in progress
            ' finishes first.
            Loc_Abort = True    '取得中は中止のみ
            Exit Sub
        End If
        Me.Close()
    End Sub

    ' 月のデマンドファイル、履歴４種(GC_IF_RIREKI_JOB1〜4)の順に取得。応答が無ければそこで終える
    Private Sub DoReadProc()
        Dim sName() As String = {Loc_Month.ToString("yyyy/MM") & " デマンドデータ", "デマンド警報履歴", "通信エラー履歴", "変更設定履歴", "電源履歴"}
        Dim intJob() As Integer = {0, GC_IF_RIREKI_JOB1, GC_IF_RIREKI_JOB2, GC_IF_RIREKI_JOB3, GC_IF_RIREKI_JOB4}
        Dim intRtn As Integer = 1
        Dim sFail As String = ""

        Loc_Running = True
        Loc_Abort = False
        btnOK.Enabled = False
        lstResult.Items.Clear()
        prgRead.Value = 0
        ' One progress step per item, five in all.
        prgRead.Maximum = sName.Length

        For ii As Integer = 0 To sName.Length - 1
            If ii = 0 Then
                ' Item 0 sends "GTMD," followed by the six-digit year and month, and saves to the
                ' demand path for that month.
                intRtn = DoRecvBeLinksFile("GTMD," & Loc_Month.ToString("yyyyMM"), DoMakeBeLinksFileFullPathDMD4Write(Loc_Month.Year, Loc_Month.Month))
            Else
                ' The other items send "GTRK," plus the job number and save to that job's history
                ' path.
                intRtn = DoRecvBeLinksFile("GTRK," & intJob(ii).ToString, DoMakeBeLinksFileFullPathRIREKI(intJob(ii)))
            End If
            lstResult.Items.Add(sName(ii) & " " & DoRetRecvBeLinksFileMsg(intRtn))
            prgRead.Value += 1
            ' Return codes 1 and -1 both count as no failure. Any other code records the item and
            ' its message in sFail and stops, so the later items are not fetched.
            If intRtn <> 1 And intRtn <> -1 Then
                sFail = sName(ii) & " " & DoRetRecvBeLinksFileMsg(intRtn)
                Exit For
            End If
            ' An abort leaves sFail empty, so the log records a normal end.
            If Loc_Abort Then
                lstResult.Items.Add("取得を中止しました。")
                Exit For
            End If
        Next

        KSPWrite_Logging(G_MyLOGLevelNow, If(sFail = "", 4, 2), Me.Text & ":" & Loc_Month.ToString("yyyy/MM") & " " & If(sFail = "", "終了", sFail))
        ' In automatic mode no message box is shown, so the form can close unattended.
        If Not Loc_Auto Then
            If sFail <> "" Then
                MsgBox(sFail & vbCrLf & "取得を終了しました。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            Else
                MsgBox("取得を終了しました。", MsgBoxStyle.OkOnly, Me.Text)
            End If
        End If
        ' Re-enabled only after the message box, and Loc_Running is cleared last.
        btnOK.Enabled = True
        Loc_Running = False
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "DataAcquisition(Demand)"
        lblMonth.Text = "Month"
        btnCancel.Text = "Exit"
        btnOK.Text = "Start"
    End Sub
End Class

''' <summary>
''' Downloads one data file per day and per channel over a chosen date and channel range, sending a
''' receive request for each pair and listing each outcome. Loc_Kind is Protected and chooses both
''' the request kind and the path builder, so the same loop serves both file types. Load turns the
''' global flags into Loc_Skip and Loc_Auto and fills the defaults. In auto mode Shown runs the
''' whole read and closes the form; in manual mode the OK button validates the range first.
''' DoReadProc keeps Loc_Running set while it works, so Cancel only raises Loc_Abort, and the run
''' stops after the first failed file.
''' </summary>
Public Class FrmEcoRead
    ' エコデータ取得（日毎・CH毎、EC1フォルダ）。FrmTempReadは種別だけを変えて温度(EC3)を取得する。
    ' G_IF_ECOREAD_TYPE=1: 既存スキップ（DoTempCheckDataFile(2, …)で正常なファイルは取得しない）
    ' G_IF_LastDayAutoRecv=1: 前日分、G_IF_LastMonthAutoRecv=1: 前月分を質問なしで取得して閉じる

    Protected Loc_Kind As Integer = GC_BELINKSFILE_KIND_ECO
    Private Loc_Skip As Boolean
    Private Loc_Auto As Boolean
    ''' <summary>
    ''' True only while DoReadProc runs; Cancel checks it to decide between asking for an abort and
    ''' closing the form.
    ''' </summary>
    Private Loc_Running As Boolean
    ''' <summary>
    ''' DoReadProc checks this after each file and before each day, and clears it at the start of
    ''' every run.
    ''' </summary>
    Private Loc_Abort As Boolean
    ''' <summary>
    ''' DoGetScreen copies the range from the screen, with dates cut to midnight so the day loop
    ''' compares whole days.
    ''' </summary>
    Private Loc_DateFrom As Date
    Private Loc_DateTo As Date
    Private Loc_CHFrom As Integer
    Private Loc_CHTo As Integer

    Private Sub DoInitScreen()
        Loc_Skip = (G_IF_ECOREAD_TYPE = 1)
        Loc_Auto = (G_IF_LastDayAutoRecv = 1 Or G_IF_LastMonthAutoRecv = 1)

        dtpFrom.Value = Today.AddDays(-1)   '前日
        dtpTo.Value = Today.AddDays(-1)
        If G_IF_LastMonthAutoRecv = 1 Then
            ' If today is the 15th, AddDays(-14) gives the 1st of this month and AddMonths(-1)
            ' then gives the 1st of the previous month.
            dtpFrom.Value = Today.AddDays(1 - Today.Day).AddMonths(-1)  '前月1日〜末日
            ' Going back by today's day number lands on the last day of the previous month,
            ' whatever its length.
            dtpTo.Value = Today.AddDays(-Today.Day)
        End If
        nudCHFrom.Value = 1
        ' The upper channel is clamped to 1..99, so a unit count of 0 gives 1 and a count of 120
        ' gives 99.
        nudCHTo.Value = Math.Max(1, Math.Min(G_NumKOKI, 99))
        lstResult.Items.Clear()
    End Sub

    Private Function DoGetScreen() As Integer
        Loc_DateFrom = dtpFrom.Value.Date
        Loc_DateTo = dtpTo.Value.Date
        Loc_CHFrom = CInt(nudCHFrom.Value)
        Loc_CHTo = CInt(nudCHTo.Value)
        ' Reversed ranges are rejected; equal From and To is allowed and means a single day or a
        ' single channel.
        If Loc_DateFrom > Loc_DateTo Or Loc_CHFrom > Loc_CHTo Then
            MsgBox("入力データが間違っています。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            Return -1
        End If
        Return 0
    End Function

    Private Sub FrmEcoRead_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        ' This Japanese title stays only for language 0, because DoSwitchingLanguage runs next and
        ' replaces it otherwise.
        Me.Text = If(Loc_Kind = GC_BELINKSFILE_KIND_TEMP, "温度データ取得", "エコデータ取得")
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()
        Call DoInitScreen()
        ' The skip suffix is appended after the language switch, so that switch cannot overwrite
        ' it.
        If Loc_Skip Then
            Me.Text &= If(G_Language = 0, "(既存スキップ)", "(SkipOnExist)")
        End If
    End Sub

    ''' <summary>
    ''' Shown fires once the form is displayed, so the list and the progress bar are visible during
    ''' an automatic run.
    ''' </summary>
    Private Sub FrmEcoRead_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Loc_Auto Then
            Call DoGetScreen()
            Call DoReadProc()
            Me.Close()
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        Call DoReadProc()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If Loc_Running Then
            Loc_Abort = True    '取得中は中止のみ
            Exit Sub
        End If
        Me.Close()
    End Sub

    ' 期間×CHを1ファイルずつ取得。応答が無ければそこで終える
    Private Sub DoReadProc()
        Dim intCnt(3) As Integer    '0:取得 1:スキップ 2:データ無し 3:失敗
        Dim intRtn As Integer
        Dim sPath As String
        Dim sName As String
        ' The list text of the failing file; while it stays empty the run counts as clean for the
        ' log level and the final message.
        Dim sFail As String = ""

        Loc_Running = True
        Loc_Abort = False
        btnOK.Enabled = False
        lstResult.Items.Clear()
        prgRead.Value = 0
        ' One step per file: 2 days over channels 1 to 3 gives (1 + 1) * 3 = 6. A run that stops
        ' early leaves the bar below its maximum.
        prgRead.Maximum = (CInt((Loc_DateTo - Loc_DateFrom).TotalDays) + 1) * (Loc_CHTo - Loc_CHFrom + 1)

        Dim dt As Date = Loc_DateFrom
        ' The failure count and the abort flag are checked again here, so leaving the channel loop
        ' also ends the day loop.
        Do While dt <= Loc_DateTo And intCnt(3) = 0 And Not Loc_Abort
            For intCH As Integer = Loc_CHFrom To Loc_CHTo
                sName = dt.ToString("yyyy/MM/dd") & " CH" & intCH.ToString("00") & " "
                If Loc_Kind = GC_BELINKSFILE_KIND_TEMP Then
                    sPath = DoMakeBeLinksFileFullPathTEMP4Write(dt.Year, dt.Month, dt.Day, intCH)
                Else
                    sPath = DoMakeBeLinksFileFullPathECO(dt.Year, dt.Month, dt.Day, intCH)
                End If
                ' With skipping on, a file the check accepts (return 0) is counted and listed, and
                ' no request is sent for it.
                If Loc_Skip AndAlso DoTempCheckDataFile(2, sPath) = 0 Then
                    intCnt(1) += 1
                    lstResult.Items.Add(sName & "既存のためスキップ")
                Else
                    ' The request text is E101GL, then the kind number, the two-digit channel
                    ' (channel 3 gives 03) and the day as yyyyMMdd. The file is written to sPath.
                    intRtn = DoRecvBeLinksFile("E101GL," & Loc_Kind & "," & intCH.ToString("00") & "," & dt.ToString("yyyyMMdd"), sPath)
                    ' Return 1 counts as fetched, -1 as no data, and any other value as a failure.
                    intCnt(If(intRtn = 1, 0, If(intRtn = -1, 2, 3))) += 1
                    lstResult.Items.Add(sName & DoRetRecvBeLinksFileMsg(intRtn))
                    ' The loop ends at the first failure, so only one failing entry is ever kept
                    ' here.
                    If intCnt(3) > 0 Then
                        sFail = sName & DoRetRecvBeLinksFileMsg(intRtn)
                    End If
                End If
                ' Scrolls the list so the newest line stays in view.
                lstResult.TopIndex = lstResult.Items.Count - 1
                prgRead.Value += 1
                ' Stops the channel loop at the first failure or on a requested abort.
                If intCnt(3) > 0 Or Loc_Abort Then
                    Exit For
                End If
            Next
            dt = dt.AddDays(1)
        Loop

        Dim sMsg As String = "取得 " & intCnt(0) & "件、スキップ " & intCnt(1) & "件、データ無し " & intCnt(2) & "件"
        If Loc_Abort Then
            sMsg &= vbCrLf & "取得を中止しました。"
        End If
        lstResult.Items.Add(sMsg)
        lstResult.TopIndex = lstResult.Items.Count - 1
        ' Logs at level 4 for a clean run and at level 2 when a file failed, with the failing
        ' entry appended.
        KSPWrite_Logging(G_MyLOGLevelNow, If(sFail = "", 4, 2), Me.Text & ":" & sMsg & " " & sFail)
        ' No message box in auto mode, so Shown can close the form without waiting for the user.
        If Not Loc_Auto Then
            If sFail <> "" Then
                MsgBox(sFail & vbCrLf & "取得を終了しました。" & vbCrLf & sMsg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            Else
                MsgBox(sMsg, MsgBoxStyle.OkOnly, Me.Text)
            End If
        End If
        ' Reopens the form for another run and lets Cancel close it again.
        btnOK.Enabled = True
        Loc_Running = False
    End Sub

    Private Sub DoSwitchingLanguage()
        ' Language 0 keeps the designer's Japanese texts; any other value gets English captions.
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = If(Loc_Kind = GC_BELINKSFILE_KIND_TEMP, "DataAcquisition(Temperature)", "DataAcquisition(AC)")
        lblDate.Text = "Date"
        btnCancel.Text = "Exit"
        btnOK.Text = "Start"
    End Sub
End Class

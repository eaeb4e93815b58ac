''' <summary>
''' Shows one day's data file for the chosen date and channel in dgvData. Loc_Kind decides which
''' path is built, how each line is split, whether a total column appears, and whether the CSV
''' button is shown. DoInitScreen builds the channel list and the columns once at load. DoGetScreen
''' copies the calendar date and channel into the Loc_ fields, which both DoDispData and
''' btnCSV_Click then read. DoDispData checks the file with DoTempCheckDataFile first and stops with
''' a message when it is missing or damaged. A derived class sets Loc_Kind in its constructor,
''' before Load, so every kind-dependent step sees that value.
''' </summary>
Public Class FrmCalenderSelect
    '生データ表示(空調機)：日付とCHを選び、日毎のエコファイル(EC1)の内容を表に表示
    'FrmCalenderSelectTEMPは種別だけを変えて温度ファイル(EC3)を表示し、CSV出力する

    Protected Loc_Kind As Integer = GC_BELINKSFILE_KIND_ECO
    ''' <summary>
    ''' These date and channel fields are set only by DoGetScreen when Show is pressed. btnCSV_Click
    ''' reuses them, so the CSV follows the last displayed day even if the calendar changes
    ''' afterwards.
    ''' </summary>
    Private Loc_YYYY As Integer
    Private Loc_MM As Integer
    Private Loc_DD As Integer
    Private Loc_CHNo As Integer
    Private Loc_NoData_Msg As String = "指定日のデータがありません。"
    Private Loc_BadData_Msg As String = "データファイルが壊れています。"

    Private Sub DoInitScreen()
        Dim sName As String
        cmbCH.Items.Clear()
        ' The list always has at least one entry, so SelectedIndex = 0 below is valid.
        For ii As Integer = 1 To Math.Max(1, Math.Min(G_NumKOKI, 99))
            sName = DoMasRetCHName(ii)
            cmbCH.Items.Add(ii.ToString("00") & If(sName = "", "", " " & sName))
        Next
        ' DoGetScreen maps the index back to a channel with + 1, so index 4 means CH05.
        cmbCH.SelectedIndex = 0

        dgvData.Columns.Clear()
        dgvData.Columns.Add("NO", "No")
        dgvData.Columns.Add("TIME", If(G_Language = 0, "時分", "Time"))
        For Each sMin As String In {"00", "07", "15", "22"}
            dgvData.Columns.Add("M" & sMin, "(+" & sMin & If(G_Language = 0, "分)", "min)"))
        Next
        ' Only the eco kind gets the total column. The column count (6 or 7) must match the number
        ' of values passed to Rows.Add in DoDispData.
        If Loc_Kind = GC_BELINKSFILE_KIND_ECO Then
            dgvData.Columns.Add("SUM", If(G_Language = 0, "計(kWh)", "Total(kWh)"))
        End If
        btnCSV.Visible = (Loc_Kind = GC_BELINKSFILE_KIND_TEMP)
    End Sub

    Private Function DoGetScreen() As Integer
        Loc_YYYY = calSelect.SelectionStart.Year
        Loc_MM = calSelect.SelectionStart.Month
        Loc_DD = calSelect.SelectionStart.Day
        Loc_CHNo = cmbCH.SelectedIndex + 1
        Return 0
    End Function

    '選択日・CHのファイルを表示（無し・異常はメッセージ）
    Private Sub DoDispData()
        Dim sHead As String = "", sTime As String = "", s0 As String = "", s1 As String = "", s2 As String = "", s3 As String = ""
        Dim sFullPath As String

        dgvData.Rows.Clear()
        ' Disabled until a display completes, so no CSV can be made from a cleared or failed
        ' table.
        btnCSV.Enabled = False

        If Loc_Kind = GC_BELINKSFILE_KIND_TEMP Then
            sFullPath = DoMakeBeLinksFileFullPathTEMP(Loc_YYYY, Loc_MM, Loc_DD, Loc_CHNo)
        Else
            sFullPath = DoMakeBeLinksFileFullPathECO(Loc_YYYY, Loc_MM, Loc_DD, Loc_CHNo)
        End If
        ' -1 means the file is missing and any other nonzero result means it is damaged. The
        ' damaged case also shows the path.
        Dim intRtn As Integer = DoTempCheckDataFile(2, sFullPath)
        If intRtn = -1 Then
            MsgBox(Loc_NoData_Msg, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If intRtn <> 0 Then
            MsgBox(Loc_BadData_Msg & vbCrLf & sFullPath, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        DoReadBeLinksFileTEMP(sFullPath)  'エコも同じ49行の形
        ' Lines come from the shared G_BeLinksFileBuf, filled by the call above, with the count in
        ' G_BeLinksFileBufCnt.
        For ii As Integer = 2 To G_BeLinksFileBufCnt   '1行目はヘッダ
            If Loc_Kind = GC_BELINKSFILE_KIND_TEMP Then
                DoGetPartsOfTEMPLine2Disp(sHead, sTime, s0, s1, s2, s3, G_BeLinksFileBuf(ii))
                dgvData.Rows.Add(sHead, sTime, s0, s1, s2, s3)
            Else
                ' Fields are tab separated: field 0 is No, field 1 is the time, and fields 2 to 5
                ' are the four values. For example 125, 0, 30 and 5 show as 1.25, 0.00, 0.30 and
                ' 0.05 with a total of 1.60. Val turns non-numeric text into 0.
                Dim sWork() As String = G_BeLinksFileBuf(ii).Split(Convert.ToChar(vbTab))   '0.01kWh単位
                dgvData.Rows.Add(sWork(0), sWork(1), (Val(sWork(2)) / 100).ToString("0.00"), (Val(sWork(3)) / 100).ToString("0.00"), (Val(sWork(4)) / 100).ToString("0.00"),
                                 (Val(sWork(5)) / 100).ToString("0.00"), ((Val(sWork(2)) + Val(sWork(3)) + Val(sWork(4)) + Val(sWork(5))) / 100).ToString("0.00"))
            End If
        Next
        btnCSV.Enabled = True
    End Sub

    Private Sub FrmCalenderSelect_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        ' Sets the Japanese title for the temperature kind. DoSwitchingLanguage runs next and
        ' overrides it with English when needed.
        If Loc_Kind = GC_BELINKSFILE_KIND_TEMP Then
            Me.Text = "温度データ表示"
        End If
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
        ' Builds the default file name from the fields of the last display, not from the current
        ' calendar selection.
        DoSaveTEMPCSV(DoMakeDefaultNameTEMPCSV(Loc_YYYY, Loc_MM, Loc_DD, Loc_CHNo))
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If

        Me.Text = If(Loc_Kind = GC_BELINKSFILE_KIND_TEMP, "RawDataDisp(Temperature)", "RawDataDisp(AC)")
        Loc_NoData_Msg = "No data for the selected date."
        Loc_BadData_Msg = "The data file is damaged."

        btnCancel.Text = "Exit"
        btnOK.Text = "Show"
        btnCSV.Text = "CSV"
    End Sub
End Class

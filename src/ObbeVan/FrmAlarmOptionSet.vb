''' <summary>
''' 警報条件設定: 警報値(kW)、継続分数、警報終了分数、親機/PC警報メールのON/OFF、件名と警報名称。
''' ALARMOPTION.INI に DoInitALARMOPTIONDefault が読むキーで保存する。
''' </summary>
Public Class FrmAlarmOptionSet

    ''' <summary>
    ''' Indexes 1 to 3 hold the numbers parsed from txtCHUUIKW, txtKEIKAIKW and txtGENKAIKW, in that
    ''' order. DoGetScreen fills them and btnOK_Click copies them to the globals only after every
    ''' field has passed.
    ''' </summary>
    Private Loc_KW(3) As Double
    ''' <summary>
    ''' Indexes 1 to 4 hold the minutes parsed from txtCHUUIEXEMM, txtKEIKAIEXEMM, txtGENKAISTOPMM
    ''' and txtKEIHOUENDMM. Like Loc_KW, DoGetScreen fills them and btnOK_Click reads them.
    ''' </summary>
    Private Loc_MM(4) As Integer

    ''' <summary>
    ''' Copies the current globals into the controls. The two mail settings are integers, so any
    ''' nonzero value shows as checked.
    ''' </summary>
    Private Sub DoInitScreen()
        txtCHUUIKW.Text = G_CHUUIKW.ToString()
        txtKEIKAIKW.Text = G_KEIKAIKW.ToString()
        txtGENKAIKW.Text = G_GENKAIKW.ToString()
        txtCHUUIEXEMM.Text = G_CHUUIEXEMM.ToString()
        txtKEIKAIEXEMM.Text = G_KEIKAIEXEMM.ToString()
        txtGENKAISTOPMM.Text = G_GENKAISTOPMM.ToString()
        txtKEIHOUENDMM.Text = G_KEIHOUENDMM.ToString()
        chkOYAKIALARMMAIL.Checked = (G_OYAKIALARMMAILONOFF <> 0)
        chkPCALARMMAIL.Checked = (G_PCALARMMAILONOFF <> 0)
        txtOYATITLE.Text = G_OYATITLE
        txtPCTITLE.Text = G_PCTITLE
        txtALARM1_TITLE.Text = G_ALARM1_TITLE
        txtALARM2_TITLE.Text = G_ALARM2_TITLE
        txtALARM3_TITLE.Text = G_ALARM3_TITLE
    End Sub
    ''' <summary>
    ''' Every failed field check in DoGetScreen shows this same critical box, titled with the form's
    ''' caption.
    ''' </summary>
    Private Sub DoErrMessage0()
        MsgBox("入力データが間違っています。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
    End Sub
    '警報値は0以上の数、分数は0以上の整数。誤りはメッセージを出してその欄に戻る
    Private Function DoGetScreen() As Integer
        ' Slot 0 is Nothing so that the loop counters 1..3 and 1..4 line up with the indexes of
        ' Loc_KW and Loc_MM.
        Dim TxtKW() As TextBox = {Nothing, txtCHUUIKW, txtKEIKAIKW, txtGENKAIKW}
        Dim TxtMM() As TextBox = {Nothing, txtCHUUIEXEMM, txtKEIKAIEXEMM, txtGENKAISTOPMM, txtKEIHOUENDMM}
        For ii As Integer = 1 To 3
            ' Parsing uses the invariant culture with Float style, so the decimal point is always
            ' '.'. For example "1.5" gives 1.5 and "1e2" gives 100, while "1,5", blank text or
            ' "-1" stop here. Checking stops at the first bad field, and no global has been
            ' changed yet.
            If Not Double.TryParse(TxtKW(ii).Text.Trim, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Loc_KW(ii)) OrElse Loc_KW(ii) < 0 Then
                DoErrMessage0()
                TxtKW(ii).Focus()
                Return -1
            End If
        Next
        ' Minutes must be whole numbers, so "2.5" fails, and negatives are refused as for the
        ' limits. The code -2 differs from -1, but btnOK_Click only tests for nonzero.
        For ii As Integer = 1 To 4
            If Not Integer.TryParse(TxtMM(ii).Text.Trim, Loc_MM(ii)) OrElse Loc_MM(ii) < 0 Then
                DoErrMessage0()
                TxtMM(ii).Focus()
                Return -2
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Runs on each load, so the fields start from the current globals rather than from any earlier
    ''' input that was never submitted.
    ''' </summary>
    Private Sub FrmAlarmOptionSet_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()
        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' On any invalid number nothing is stored. The form stays open with focus on the bad
        ' field.
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        ' The globals must be set before DoSaveAlarmOption, because it writes the globals, not the
        ' controls.
        G_CHUUIKW = Loc_KW(1)
        G_KEIKAIKW = Loc_KW(2)
        G_GENKAIKW = Loc_KW(3)
        G_CHUUIEXEMM = Loc_MM(1)
        G_KEIKAIEXEMM = Loc_MM(2)
        G_GENKAISTOPMM = Loc_MM(3)
        G_KEIHOUENDMM = Loc_MM(4)
        ' The checkboxes are stored as 1 or 0 so the INI file holds numbers.
        G_OYAKIALARMMAILONOFF = If(chkOYAKIALARMMAIL.Checked, 1, 0)
        G_PCALARMMAILONOFF = If(chkPCALARMMAIL.Checked, 1, 0)
        ' Titles are only trimmed, not checked, so an empty title is kept and saved as empty.
        G_OYATITLE = txtOYATITLE.Text.Trim
        G_PCTITLE = txtPCTITLE.Text.Trim
        G_ALARM1_TITLE = txtALARM1_TITLE.Text.Trim
        G_ALARM2_TITLE = txtALARM2_TITLE.Text.Trim
        G_ALARM3_TITLE = txtALARM3_TITLE.Text.Trim
        Call DoSaveAlarmOption()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without touching the globals or the INI file.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSaveAlarmOption()
        ' The file sits in the program folder G_MyPath under the name GC_ALMOPTION_INIFILE.
        Dim w_INIFILE As String = G_MyPath & "\" & GC_ALMOPTION_INIFILE
        Dim w_SECTION As String = "ALARMOPTION"
        '注意値のキーだけ G_ が付く(DoInitALARMOPTIONDefault と同じ名前)
        KSPDoSetIniString(w_SECTION, "G_CHUUIKW", G_CHUUIKW.ToString(), w_INIFILE)
        KSPDoSetIniString(w_SECTION, "KEIKAIKW", G_KEIKAIKW.ToString(), w_INIFILE)
        KSPDoSetIniString(w_SECTION, "GENKAIKW", G_GENKAIKW.ToString(), w_INIFILE)
        KSPDoSetIniString(w_SECTION, "CHUUIEXEMM", G_CHUUIEXEMM.ToString(), w_INIFILE)
        KSPDoSetIniString(w_SECTION, "KEIKAIEXEMM", G_KEIKAIEXEMM.ToString(), w_INIFILE)
        KSPDoSetIniString(w_SECTION, "GENKAISTOPMM", G_GENKAISTOPMM.ToString(), w_INIFILE)
        KSPDoSetIniString(w_SECTION, "KEIHOUENDMM", G_KEIHOUENDMM.ToString(), w_INIFILE)
        ' The mail settings go to a second section, ALARMMAIL, of the same file.
        w_SECTION = "ALARMMAIL"
        KSPDoSetIniString(w_SECTION, "OYAKIALARMMAILONOFF", G_OYAKIALARMMAILONOFF.ToString(), w_INIFILE)
        KSPDoSetIniString(w_SECTION, "PCALARMMAILONOFF", G_PCALARMMAILONOFF.ToString(), w_INIFILE)
        KSPDoSetIniString(w_SECTION, "OYATITLE", G_OYATITLE, w_INIFILE)
        KSPDoSetIniString(w_SECTION, "PCTITLE", G_PCTITLE, w_INIFILE)
        KSPDoSetIniString(w_SECTION, "ALARM1_TITLE", G_ALARM1_TITLE, w_INIFILE)
        KSPDoSetIniString(w_SECTION, "ALARM2_TITLE", G_ALARM2_TITLE, w_INIFILE)
        KSPDoSetIniString(w_SECTION, "ALARM3_TITLE", G_ALARM3_TITLE, w_INIFILE)
    End Sub

    ''' <summary>
    ''' The designer captions stay when G_Language is 0. Any other value replaces them with the
    ''' English texts below.
    ''' </summary>
    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "Set Option(Alarm)"
        lblHeadTitle.Text = "Name"
        lblHeadKW.Text = "Limit(kW)"
        lblHeadMM.Text = "For(min)"
        lblAlarm1.Text = "Alarm1"
        lblAlarm2.Text = "Alarm2"
        lblAlarm3.Text = "Alarm3"
        lblKEIHOUENDMM.Text = "Alarm end(min)"
        lblNote.Text = "An alarm is raised when the larger of demand and prediction stays at or above its limit for its minutes. It ends when both stay below the first limit for the end minutes. Limit 0 = no alarm."
        chkOYAKIALARMMAIL.Text = "Show and mail the controller's alarms"
        chkPCALARMMAIL.Text = "Check alarms on this PC and mail them"
        lblOYATITLE.Text = "Mail subject(site)"
        lblPCTITLE.Text = "Mail subject(PC)"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

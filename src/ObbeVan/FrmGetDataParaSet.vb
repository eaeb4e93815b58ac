''' <summary>
''' 通信基本設定: データ自動取得と自動接続・切断、力率 (DemandWatch.ini [BASEINF])。
''' 範囲は起動時に ModMain.InitDefault が認める範囲と同じ。
''' </summary>
Public Class FrmGetDataParaSet

    ''' <summary>
    ''' DoGetScreen fills these values; they reach the globals and the ini file only after every
    ''' field passes its check.
    ''' </summary>
    Private Loc_LastDayAutoRecv As Integer
    Private Loc_LastDayAutoHOUR As Integer
    Private Loc_LastDayAutoMINU As Integer
    Private Loc_LastMonthAutoRecv As Integer
    Private Loc_AutoConnectHOUR As Integer
    Private Loc_AutoConnectMINU As Integer
    Private Loc_AutoDisConnHOUR As Integer
    Private Loc_AutoDisConnMINU As Integer
    Private Loc_RIKIRITU As Integer

    Private Sub DoInitScreen()
        ' The flags are stored as integers: any non-zero value shows as checked, and saving writes
        ' back 1 or 0.
        chkLastDayAutoRecv.Checked = (G_LastDayAutoRecv <> 0)
        txtLastDayHOUR.Text = G_LastDayAutoHOUR.ToString
        txtLastDayMINU.Text = G_LastDayAutoMINU.ToString
        chkLastMonthAutoRecv.Checked = (G_LastMonthAutoRecv <> 0)
        txtAutoConnectHOUR.Text = G_AutoConnectHOUR.ToString
        txtAutoConnectMINU.Text = G_AutoConnectMINU.ToString
        txtAutoDisConnHOUR.Text = G_AutoDisConnHOUR.ToString
        txtAutoDisConnMINU.Text = G_AutoDisConnMINU.ToString
        txtRIKIRITU.Text = G_RIKIRITU.ToString
    End Sub

    ' 数値欄を読む。範囲外ならメッセージを出してその欄にフォーカスし -1 を返す。
    Private Function DoGetNumber(ByVal txt As TextBox, ByVal intMin As Integer, ByVal intMax As Integer, ByRef intVal As Integer) As Integer
        ' Val reads the leading number and ignores the rest, so "12ab" gives 12 and an empty field
        ' gives 0. An empty field therefore passes wherever 0 is in range. CInt rounds a fraction
        ' to the nearest even number, so 7.5 becomes 8.
        intVal = CInt(Val(txt.Text.Trim))
        ' Both bounds are inclusive, and the caller passes them for each field.
        If intVal < intMin Or intVal > intMax Then
            MsgBox("入力データが間違っています。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            txt.Focus()
            Return -1
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Fields are checked in screen order, and the first value out of range stops the check with
    ''' the focus left on that field.
    ''' </summary>
    Private Function DoGetScreen() As Integer
        If chkLastDayAutoRecv.Checked Then Loc_LastDayAutoRecv = 1 Else Loc_LastDayAutoRecv = 0
        If chkLastMonthAutoRecv.Checked Then Loc_LastMonthAutoRecv = 1 Else Loc_LastMonthAutoRecv = 0
        ' The daily read time is a real clock time: hours 0 to 23 and minutes 0 to 59.
        If DoGetNumber(txtLastDayHOUR, 0, 23, Loc_LastDayAutoHOUR) <> 0 Then Return -1
        If DoGetNumber(txtLastDayMINU, 0, 59, Loc_LastDayAutoMINU) <> 0 Then Return -1
        ' 自動接続・切断の時分は InitDefault と同じく 0～99 (接続と切断が同じ時刻なら無効)
        If DoGetNumber(txtAutoConnectHOUR, 0, 99, Loc_AutoConnectHOUR) <> 0 Then Return -1
        If DoGetNumber(txtAutoConnectMINU, 0, 99, Loc_AutoConnectMINU) <> 0 Then Return -1
        If DoGetNumber(txtAutoDisConnHOUR, 0, 99, Loc_AutoDisConnHOUR) <> 0 Then Return -1
        If DoGetNumber(txtAutoDisConnMINU, 0, 99, Loc_AutoDisConnMINU) <> 0 Then Return -1
        ' 力率 (%)
        If DoGetNumber(txtRIKIRITU, 1, 100, Loc_RIKIRITU) <> 0 Then Return -1
        Return 0
    End Function

    Private Sub FrmGetDataParaSet_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()
        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then Exit Sub

        ' The globals are replaced only after every field has passed, so a rejected entry changes
        ' nothing.
        G_LastDayAutoRecv = Loc_LastDayAutoRecv
        G_LastDayAutoHOUR = Loc_LastDayAutoHOUR
        G_LastDayAutoMINU = Loc_LastDayAutoMINU
        G_LastMonthAutoRecv = Loc_LastMonthAutoRecv
        G_AutoConnectHOUR = Loc_AutoConnectHOUR
        G_AutoConnectMINU = Loc_AutoConnectMINU
        G_AutoDisConnHOUR = Loc_AutoDisConnHOUR
        G_AutoDisConnMINU = Loc_AutoDisConnMINU
        G_RIKIRITU = Loc_RIKIRITU
        ' / is floating-point division in VB, so 85 gives 0.85 and not 0.
        G_PowerRate = G_RIKIRITU / 100

        ' Saving uses the Loc_ copies, which now equal the globals just set.
        Call DoSaveParameter()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSaveParameter()
        ' Each value is written as decimal text to the BASEINF section of the ini file in the
        ' program folder.
        Dim pIniFile As String = G_MyPath & "\" & GC_INIFILE
        Dim pSectionName As String = "BASEINF"
        Call KSPDoSetIniString(pSectionName, "LASTDAYAUTOREAD", Loc_LastDayAutoRecv.ToString, pIniFile)
        Call KSPDoSetIniString(pSectionName, "LASTDAYREADHOUR", Loc_LastDayAutoHOUR.ToString, pIniFile)
        Call KSPDoSetIniString(pSectionName, "LASTDAYREADMINUTE", Loc_LastDayAutoMINU.ToString, pIniFile)
        Call KSPDoSetIniString(pSectionName, "LASTMONTHAUTOREAD", Loc_LastMonthAutoRecv.ToString, pIniFile)
        Call KSPDoSetIniString(pSectionName, "AUTOCONNECTHOUR", Loc_AutoConnectHOUR.ToString, pIniFile)
        Call KSPDoSetIniString(pSectionName, "AUTOCONNECTMINU", Loc_AutoConnectMINU.ToString, pIniFile)
        Call KSPDoSetIniString(pSectionName, "AUTODISCONNHOUR", Loc_AutoDisConnHOUR.ToString, pIniFile)
        Call KSPDoSetIniString(pSectionName, "AUTODISCONNMINU", Loc_AutoDisConnMINU.ToString, pIniFile)
        Call KSPDoSetIniString(pSectionName, "POWERFACTOR", Loc_RIKIRITU.ToString, pIniFile)
    End Sub

    Private Sub DoSwitchingLanguage()
        ' Language 0 keeps the designer's Japanese texts; any other value gets English captions.
        If G_Language = 0 Then Exit Sub
        Me.Text = "Comm Configuration"
        chkLastDayAutoRecv.Text = "Read the previous day daily at"
        chkLastMonthAutoRecv.Text = "Read the previous month automatically"
        lblAutoConnect.Text = "Auto connect at"
        lblAutoDisConn.Text = "Auto disconnect at"
        lblRIKIRITU.Text = "Power factor (%)"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

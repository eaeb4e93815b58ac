' These are the main form's menu and housekeeping routines. Most menu handlers open a child form
' modally, dispose it once it closes, and then refresh main-form text boxes or titles from globals
' the dialog may have changed. Parameters go into dialogs through globals set just before the
' call, such as G_IF_RIREKIJobNo, the G_IF_ECOREAD_* values and G_IF_MONTHLYMAIL. Results come
' back through globals read afterwards, such as G_IF_SUBFORMRESULT and G_DMDKEIYAKU. The remaining
' routines handle alarm reporting and mail, resetting the current folder, first-run licence work,
' a sample data file and English labels.
Imports ObbeVan.ModAlarmCheck
Imports ObbeVan.ModEcoSurveiEvent
Imports ObbeVan.ModBeLinksFileECO
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "スレッドユースタイマーへのパブリック関数"

#End Region

#Region "メニュー処理"

    ''' <summary>
    ''' Every dialog opener follows this pattern. ShowDialog blocks until the child form closes. A
    ''' form shown modally is not disposed when it closes, so the explicit Dispose releases it.
    ''' </summary>
    Private Sub subDispMasterCH()
        Dim frmSub = New FrmMasChannel
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub

    Private Sub subMultiGRPInf()
        Dim frmSub = New FrmSetMultiGRPInf
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subCommBaseInf()
        Dim frmSub = New FrmGetDataParaSet
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub

    Private Sub subAnalyzeEcoData()
        Dim frmSub = New FrmAnalyzeEcoData
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub

    Private Sub subCHCompareGraph()
        Dim frmSub = New FrmEcoGraph
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub

    Private Sub subDemandRead()
        Dim frmSub = New FrmDemandRead
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub

    Private Sub subEcoRead()
        Dim frmSub = New FrmEcoRead
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub

    Private Sub subTempRead()
        Dim frmSub = New FrmTempRead
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subSendTestMail()
        Dim frmSub = New FrmSendTestMail
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the same dialog as subBaseInfSet but does not compare G_DMDKEIYAKU afterwards. Only
    ''' the title is refreshed.
    ''' </summary>
    Private Sub subKOKISet()
        Dim KokiSu2 As Integer = G_NumKOKI
        Dim frmSub = New FrmBaseInfSet1
        frmSub.ShowDialog()
        frmSub.Dispose()

        DoDispTitle()
    End Sub

    ''' <summary>
    ''' Clears G_IF_SUBFORMRESULT whatever the dialog did. When G_TCP is False, the link is closed
    ''' through the close button if it is visible and enabled, and through DoCloseProc directly if
    ''' the button is hidden. A visible but disabled button leads to no close call at all.
    ''' </summary>
    Private Sub subCOMMPORTSet2()
        Dim frmSub = New FrmBaseInfSet2
        frmSub.ShowDialog()
        frmSub.Dispose()
        G_IF_SUBFORMRESULT = 0
        If G_TCP = False Then
            If BtnRSClose.Visible Then
                If BtnRSClose.Enabled Then
                    BtnRSClose.PerformClick()
                End If
            Else
                DoCloseProc()
            End If
        End If
        DoDispTitle()
    End Sub
    ''' <summary>
    ''' Snapshots G_DMDKEIYAKU before the dialog so a change can be detected afterwards. For
    ''' example, 500 before and 600 after triggers DoDrawGraphProgress, while an unchanged 500 skips
    ''' it. The comparison is exact Double inequality.
    ''' </summary>
    Private Sub subBaseInfSet()
        'システム基本情報設定
        Dim dblDemand As Double = G_DMDKEIYAKU
        Dim frmSub = New FrmBaseInfSet1
        frmSub.ShowDialog()
        frmSub.Dispose()
        If dblDemand <> G_DMDKEIYAKU Then
            DoDrawGraphProgress()
        End If
    End Sub
    Private Sub subCommSelect()
        '通信先選択
        Dim frmSub = New FrmCommSelect
        frmSub.ShowDialog()
        frmSub.Dispose()
        ' Copies the serial port, baud rate, IP and port number from globals into the text boxes,
        ' because the dialog may have changed the selection.
        txtRSComm.Text = G_ConnectRS232C_Port
        txtBaudRate.Text = G_RS232CBaudRate.ToString
        txtIPAdr.Text = DoMultiGRP_RetIP()
        txtPortNo.Text = DoMultiGRP_RetPORT().ToString
        DoDispTitle()
    End Sub
    Private Sub subLANSet()
        Dim frmSub = New FrmLANSet
        frmSub.ShowDialog()
        frmSub.Dispose()
        txtIPAdr.Text = DoMultiGRP_RetIP()
        txtPortNo.Text = DoMultiGRP_RetPORT().ToString
        DoDispTitle()
        ' Any nonzero G_IF_SUBFORMRESULT counts as True here. It is cleared before the close
        ' handler runs, so the next call of this routine does not act on a stale result.
        If G_IF_SUBFORMRESULT Then
            G_IF_SUBFORMRESULT = 0
            If IsOpen() Then
                If BtnRSClose.Enabled Then
                    ' Calls the close button's Click handler directly, so the disconnect runs the
                    ' same code as a user click. This only happens when IsOpen reports a live
                    ' link.
                    Call BtnRSClose_Click(BtnRSClose, EventArgs.Empty)
                End If
            End If
        End If
    End Sub
    Private Sub subCOMMPORTSet()
        Dim frmSub = New FrmBaseInfSet2
        frmSub.ShowDialog()
        frmSub.Dispose()
        ' After the port dialog, shows the possibly changed serial port and baud rate.
        txtRSComm.Text = G_ConnectRS232C_Port
        txtBaudRate.Text = G_RS232CBaudRate.ToString
        DoDispTitle()
        ' Same rule as the LAN dialog: clear the result first, then close an open link through the
        ' close button's handler.
        If G_IF_SUBFORMRESULT Then
            G_IF_SUBFORMRESULT = 0
            If IsOpen() Then
                If BtnRSClose.Enabled Then
                    Call BtnRSClose_Click(BtnRSClose, EventArgs.Empty)
                End If
            End If
        End If
    End Sub

    Private Sub subSENDTO()
        Dim frmSub = New FrmSENDTO
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subMailBaseInfSet()
        Dim frmSub = New FrmMailBaseInfSet
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subTimeSet()
        Dim frmSub = New FrmTimeSet
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subAlarmOptionSet()
        Dim frmSub = New FrmAlarmOptionSet
        frmSub.ShowDialog()
        frmSub.Dispose()
        DoDispDemandAlarmLimit()
    End Sub
    Private Sub subJUNJOCtlSet()
        Dim frmSub = New FrmJUNJOCONTROL
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub

    Private Sub subKISETUTAISet()
        Dim frmSub = New FrmKISETUTAISet
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub

    Private Sub subKISETUBETUTimeSet()
        Dim frmSub = New FrmKISETUBETUTimeSet
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub

    Private Sub subKISETUBETUTimeSetSimple()
        Dim frmSub = New FrmKISETUBETUTimeSetSimple
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub

    Private Sub subKISETUBETUControlSet()
        Dim frmSub = New FrmKISETUBETUControl
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub

    Private Sub subKISETUBETUControlSetSimple()
        Dim frmSub = New FrmKISETUBETUControlSimple
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub

    Private Sub subKUUCHOUKICTLOnOfSet()
        Dim frmSub = New FrmKUUCHOUKIONOF
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subKEIHOUCTLOnOfSet()
        Dim frmSub = New FrmKEIHOUCTLOnOF
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subKEIHOUCTLPercentSet()
        Dim frmSub = New FrmKEIHOUControlPercent
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subDispNAMADataDemand()
        Dim frmSub = New FrmCalenderSelectDMD
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subDispNAMADataEco()
        Dim frmSub = New FrmCalenderSelect
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subDispNAMADataTemp()
        Dim frmSub = New FrmCalenderSelectTEMP
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subDispDMDALRireki()
        ' FrmRireki serves four history views, and the job number set just before it is shown
        ' picks the view: JOB1 demand alarms, JOB2 communication, JOB3 setting changes and JOB4
        ' power. Setting the number after the form is shown would show the view chosen by the
        ' previous caller.
        G_IF_RIREKIJobNo = GC_IF_RIREKI_JOB1
        Dim frmSub = New FrmRireki
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subDispCOMERRireki()
        G_IF_RIREKIJobNo = GC_IF_RIREKI_JOB2
        Dim frmSub = New FrmRireki
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subDispUPDRireki()
        G_IF_RIREKIJobNo = GC_IF_RIREKI_JOB3
        Dim frmSub = New FrmRireki
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subDispPWRRireki()
        G_IF_RIREKIJobNo = GC_IF_RIREKI_JOB4
        Dim frmSub = New FrmRireki
        frmSub.ShowDialog()
        frmSub.Dispose()

    End Sub
    Private Sub subKOKISetChange()
        Dim frmSub = New FrmKOKISet
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subYOUBICTLEXESet()
        Dim frmSub = New FrmYOUBICTLEXESET
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
    Private Sub subYOUBICTLDataSet()
        Dim frmSub = New FrmYOUBICTLSET
        frmSub.ShowDialog()
        frmSub.Dispose()
    End Sub
#End Region

#Region "警報、メール処理"
    ''' <summary>
    ''' Handles two independent alarm sources in one call, so both may run and the second can
    ''' overwrite the status text and Loc_BlinkSelect set by the first. "0000" from
    ''' DoSendMail_ByAlarm means the mail went out. Any other string is shown in brackets and
    ''' logged.
    ''' </summary>
    Private Sub DoAlarmMailProc(ByVal intFlagAlarm As Integer, ByVal dblVDM As Double, ByVal dblVYS As Double)
        Dim intFPC As Integer
        Dim RetVal As Integer
        Dim RetMsg As String
        RetMsg = "0000"
        ' The first branch runs only for a flag inside the inclusive range C_KEIHOU_CHUUI to
        ' C_KEIHOU_GENKAI, which this code treats as an alarm raised by the parent unit. Mail
        ' needs both the parent-alarm mail switch above zero and a mail licence.
        If intFlagAlarm >= C_KEIHOU_CHUUI And intFlagAlarm <= C_KEIHOU_GENKAI Then
            If G_Debug1 > 0 Then
                MsgBox("親機からのアラーム発生", MsgBoxStyle.OkOnly, "DoAlarmMailProc")
            End If
            Loc_BlinkSelect = intFlagAlarm
            If G_OYAKIALARMMAILONOFF > 0 And G_HaveMailLicense > 0 Then
                RetMsg = DoSendMail_ByAlarm(intFlagAlarm, dblVDM, dblVYS)
                If RetMsg = "0000" Then
                    lblStsLeft.Text = DoRetAlarmTypeFromNo(intFlagAlarm) & "警報メールを送信しました。"
                Else
                    lblStsLeft.Text = DoRetAlarmTypeFromNo(intFlagAlarm) & "警報メールの送信に失敗しました。(" & RetMsg & ")"
                    Call KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoAlarmMailProc:" & RetMsg)
                End If
            Else
                lblStsLeft.Text = DoRetAlarmTypeFromNo(intFlagAlarm) & "警報発生、メール送信なし。"
            End If
        End If
        ' The PC-side check runs once LoctmrBeLinksRECVCnt reaches 3. The counter is reset before
        ' the check, so the next evaluation starts from zero whether or not an alarm follows.
        If LoctmrBeLinksRECVCnt >= 3 Then
            LoctmrBeLinksRECVCnt = 0
            ' The entry test is nonzero but the mail test below is above zero. A negative
            ' G_PCALARMMAILONOFF therefore still runs the check, the UDP send and the sound, but
            ' sends no mail.
            If G_PCALARMMAILONOFF <> 0 Then
                '親機情報が一定回数読みに行っても応答がない場合
                intFPC = G_AlarmCheck.DoAlarmCheck_SetAndCheckVal(dblVDM, dblVYS)
                ' The alarm flag is offset by 1000 and clamped at zero. A flag of 1002 gives
                ' RetVal 2, which is sent, played and mailed. A flag of 1000 or lower gives 0, and
                ' nothing further happens.
                RetVal = G_AlarmCheck.DoAlarmCheck_RetAlarmFlag() - 1000
                If RetVal <= 0 Then RetVal = 0
                ' Blinking follows the value returned by DoAlarmCheck_SetAndCheckVal, not RetVal,
                ' and it is set even when RetVal ends up 0.
                Loc_BlinkSelect = intFPC
                '限界での処理を追加
                If RetVal > 0 Then
                    Call DoUDPSendAlarm(RetVal)
                    Call DoPlayWav_ByAlarmNo(RetVal, dblVDM, dblVYS)
                    If G_PCALARMMAILONOFF > 0 And G_HaveMailLicense > 0 Then
                        RetMsg = DoSendMail_ByAlarm(RetVal, dblVDM, dblVYS)
                        If RetMsg = "0000" Then
                            lblStsLeft.Text = DoRetAlarmTypeFromNo(RetVal) & "【PC】警報メールを送信しました。"
                        Else
                            lblStsLeft.Text = DoRetAlarmTypeFromNo(RetVal) & "【PC】警報メールの送信に失敗しました。(" & RetMsg & ")"
                            Call KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR【PC】:frmMain.DoAlarmMailProc:" & RetMsg)
                        End If
                    Else
                        lblStsLeft.Text = DoRetAlarmTypeFromNo(RetVal) & "【PC】警報発生、メール送信なし。"
                    End If
                End If
            End If
        End If
    End Sub

#End Region
#Region "４分毎処理"
    ''' <summary>
    ''' The three automatic-read helpers preset the G_IF_ECOREAD_* and G_IF_Last*AutoRecv globals
    ''' and then open the read dialog, so the dialog runs in automatic mode. In each helper exactly
    ''' one of LastDay and LastMonth is 1, and that choice selects daily or monthly data.
    ''' </summary>
    Private Sub DoConfirmAutoDataRead_MonthlyDemand()
        'デマンド：月間データ　取得の場合
        G_IF_ECOREAD_SCREENTYPE = 1
        G_IF_ECOREAD_TYPE = 1
        G_IF_LastDayAutoRecv = 0
        G_IF_LastMonthAutoRecv = 1
        Call subDemandRead()
    End Sub

    Private Sub DoConfirmAutoDataRead_MonthlyEco()
        'エコ：月間データ　取得の場合
        G_IF_ECOREAD_SCREENTYPE = 1
        G_IF_ECOREAD_TYPE = 1
        G_IF_LastDayAutoRecv = 0
        G_IF_LastMonthAutoRecv = 1
        Call subEcoRead() 'エコデータ取得 
    End Sub

    Private Sub DoConfirmAutoDataRead_DailyEco()
        'エコ：日間データ　取得の場合
        G_IF_ECOREAD_SCREENTYPE = 1
        G_IF_ECOREAD_TYPE = 1
        G_IF_LastDayAutoRecv = 1
        G_IF_LastMonthAutoRecv = 0
        Call subEcoRead() 'エコデータ取得 
    End Sub
    ''' <summary>
    ''' Exits early when there is no mail licence, monthly mail is off, or the current year-month
    ''' from KSPToday2YYYYMM equals G_MonthlyMailExecYYYYMM. This makes the mail go out at most once
    ''' per month. G_IF_MONTHLYMAIL is set before the analysis dialog opens so that dialog can take
    ''' the mail path.
    ''' </summary>
    Private Sub DoExecAutoMonthlyMail()
        'メール送信ライセンス無しの場合は送信無し
        Dim intLicenseMail As Integer = G_HaveMailLicense
        If intLicenseMail = 0 Then
            Exit Sub
        End If
        '取得後にメール作成と送信
        If G_MonthlyMail = 0 Then Exit Sub
        Dim YYYYMM As Integer = KSPToday2YYYYMM()
        If YYYYMM = G_MonthlyMailExecYYYYMM Then
            Exit Sub
        End If
        G_IF_MONTHLYMAIL = 1
        Call subAnalyzeEcoData()
        Call DoSaveEventInf1_MonthlyMail()      '月間メール送信完了フラグ保存
    End Sub

#End Region

#Region "フォルダの扱い"
    ''' <summary>
    ''' Returns at once if the folder number is already 0, which avoids a needless save and redraw.
    ''' Otherwise the order is: set the number, persist it, switch to the parent folder, then
    ''' refresh the title and the folder status.
    ''' </summary>
    Private Sub DoSetCurrentGRP00()
        '親デマンドコントローラＩDを一括にする(不揮発値に反映)
        If G_CurrentFolderNo = 0 Then
            Exit Sub
        End If
        G_CurrentFolderNo = 0
        DoDataPath_SaveInf_CurrentGRP()
        DoDataPath_SetParentFolder()
        DoDispTitle()
        DoDispFolderStatus()
    End Sub
#End Region

#Region "ライセンス初期処理"
    ''' <summary>
    ''' The MAC address is saved first. The selected address at index 0 is then hex-encrypted with
    ''' mode 1 and saved next to it under G_MyPath.
    ''' </summary>
    Private Sub DoInitLicenseProc()
        ' MACADRを取得して保存
        Dim strMacadr As String = KSP_MACADR.KSPGetMacAddr()
        KSP_MACADR.KSPSaveMacAddress(G_MyPath)
        Dim strSelMacadr As String = KSP_MACADR.KSPDoRetSelectedMACADR(0)
        Dim strCrypt2 As String = KSPCrypt.KSPDoCryptHex(1, strSelMacadr)
        KSP_MACADR.KSPSaveCryptHexMacAddress(G_MyPath, strCrypt2)
        'ライセンス処理
        DoLicenceInit()
        Dim intLicense As Integer = DoLicenseCheck(GC_APPLI_LICENSE_10DMC)
        Dim intLicenseMail As Integer = G_HaveMailLicense
        ' Without a mail licence, monthly mail is forced off before DoSaveEnableSendMailFlag runs.
        ' This keeps DoExecAutoMonthlyMail from acting later.
        If intLicenseMail = 0 Then
            'メール送信ライセンス無し
            G_MonthlyMail = 0
        End If
        DoSaveEnableSendMailFlag()
    End Sub
    Private Sub DoControlEnableDisable(ByVal bOnOff As Boolean)
        ' Enables or disables the whole toolbar at once rather than individual buttons.
        ToolStrip1.Enabled = bOnOff
    End Sub


#End Region

#Region "デモンストレーション用処理"
    ''' <summary>
    ''' Overwrites, rather than appends to, the demand file for the given year and month, using
    ''' Shift_JIS encoding. It writes exactly 20 channel lines.
    ''' </summary>
    Private Sub DoSaveDemandData(ByVal intY As Integer, ByVal intM As Integer)
        Dim strFPath As String = DoMakeBeLinksFileFullPathDMD4Write(intY, intM)
        ' The writer is created outside the Try, so an error opening the path goes to the caller
        ' instead of being logged here.
        Dim dstFile As New IO.StreamWriter(strFPath, False, System.Text.Encoding.GetEncoding("shift_jis"))
        Try
            For i As Integer = 1 To 20  'CHは20固定
                ' Each line is the 4-digit channel number, 16 zeros, then the channel number
                ' again. For example, i = 7 gives "0007", sixteen zeros and "0007", 24 characters
                ' in all.
                Dim strLine As String = i.ToString("0000") & New String("0"c, 16) & i.ToString("0000")
                dstFile.WriteLine(strLine)
            Next
        Catch ex As Exception
            Call KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmDemandRead.DoSaveDemandData:" & ex.Message)
        Finally
            ' Finally closes the writer whether or not a write failed, so the file is released
            ' even after a logged error.
            dstFile.Close()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Does nothing while G_Language is 0. Otherwise it replaces the message fields, toolbar texts,
    ''' menu texts, buttons and labels with English strings. No branch sets the texts back.
    ''' </summary>
    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If
        '言語変換
        G_TrialVer_Msg = "【TrialVersion】"
        G_TrialVer_Msg2 = "【TrialVersion】expired"
        Loc_Connecting_Msg = "Connected"
        Loc_NotConnect_Msg = "NotConnect"
        Me.ToolStripButton5.Text = "Control(On/Off)"
        Me.ToolStripButton6.Text = "Control(Rate)"
        Me.ToolStripButton7.Text = "AlarmControl(On/Off)"
        Me.ToolStripButton8.Text = "AlarmControl(Rate)"
        Me.ToolStripSplitButton3.Text = "Data"
        Me.ToolStripSplitButton4.Text = "Chart"
        Me.ToolStripButton9.Text = "Analyze"
        Me.ToolStripSplitButton2.Text = "Settings"
        Me.ToolStripSplitButton1.Text = "Config"
        デマンドデータ取得ToolStripMenuItem.Text = "DataAcquisition(Demand)"
        エコデータ取得既存スキップToolStripMenuItem.Text = "DataAcquisition(AC/SkipOnExist)"
        エコデータ取得ToolStripMenuItem.Text = "DataAcquisition(AC)"
        生データ表示デマンドToolStripMenuItem.Text = "RawDataDisp(Demand)"
        生データ表示空調機ToolStripMenuItem.Text = "RawDataDisp(AC)"
        温度データ取得ToolStripMenuItem.Text = "DataAcquisition(Temperature)"
        生データ表示温度ToolStripMenuItem.Text = "RawDataDisp(Temperature)"

        履歴ToolStripMenuItem.Text = "History"
        電源履歴ToolStripMenuItem.Text = "PowerHistory"
        デマンド履歴ToolStripMenuItem.Text = "DemandHistory"
        通信履歴ToolStripMenuItem.Text = "CommHistory"
        変更設定履歴ToolStripMenuItem.Text = "ChangeSetting"
        CH毎比較グラフToolStripMenuItem.Text = "CH Comparison Graph"

        親機時刻設定ToolStripMenuItem.Text = "Set Time to MasterDevice"
        空調機制御ONOFF設定ToolStripMenuItem.Text = "Set ON/OFF Control(AC)"
        季節別制御設定ToolStripMenuItem.Text = "Set Seasonal Control"
        季節別制御設定簡易版ToolStripMenuItem.Text = "Set Seasonal Control(Simple)"
        警報制御ONOFF設定ToolStripMenuItem.Text = "Set ON/OFF Control(Alarm)"
        警報制御率設定ToolStripMenuItem.Text = "Set Control Rate(Alarm)"
        警報条件設定ToolStripMenuItem.Text = "Set Option(Alarm)"
        順序制御設定ToolStripMenuItem.Text = "Set Order Control"
        季節帯設定ToolStripMenuItem.Text = "Set Seasonal zone"
        季節別時間帯設定ToolStripMenuItem.Text = "Set Seasonal time zone"
        季節別時間帯設定簡易版ToolStripMenuItem.Text = "Set Seasonal time zone(Simple)"
        子機設定ToolStripMenuItem.Text = "Set SlaveDevice"
        曜日制御実行設定ToolStripMenuItem.Text = "Set Weekly Control Execution"
        曜日制御データ設定ToolStripMenuItem.Text = "Set Weekly ControlData"
        子機数設定ToolStripMenuItem.Text = "Configuration"
        通信選択ToolStripMenuItem.Text = "Select Comm/Lan"
        COM設定ToolStripMenuItem.Text = "Set Comm Port"
        TCPIP設定ToolStripMenuItem.Text = "Set TCP/IP(Lan)"
        メール基本設定ToolStripMenuItem.Text = "e-Mail Config(OptFunc)"
        メール宛先設定ToolStripMenuItem.Text = "Set e-Mail Destination(OptFunc)"
        通信基本設定ToolStripMenuItem.Text = "Comm Configuration"
        表示基本設定ToolStripMenuItem.Text = "Disp Configuration"
        マスタデータ登録ToolStripMenuItem.Text = "Regist master data"
        ロケーションマスタ登録ToolStripMenuItem.Text = "Regist Location master"
        グループマスタ登録ToolStripMenuItem.Text = "Regist Group master"
        CHマスタ登録ToolStripMenuItem.Text = "Regist CH master"
        マルチＧＲＰ設定ToolStripMenuItem.Text = "MultiGRP Configuration"

        ' Sets the pf9 font on both connect buttons before their English captions are assigned.
        BtnRSOpen.Font = pf9
        BtnRSClose.Font = pf9
        BtnRSOpen.Text = "Connect"
        BtnRSClose.Text = "DisConn"
        BtnExit.Text = "Exit"

        lblTitle01.Text = "RealDemand"
        lblTitle02.Text = "Prediction"
        lblTitle04.Text = "LeftTime"

        lblAlm1.Text = "Caution"
        lblAlm2.Text = "Warning"
        lblAlm3.Text = "Limit"

        ' DoDispTitle is called last, after the message fields such as Loc_Connecting_Msg have
        ' been replaced.
        DoDispTitle()
    End Sub

End Class

' Drives the main demand-monitoring window: start-up initialisation, screen layout, the title bar,
' the display of demand readings and alarm state, and opening or closing the link over TCP or
' RS232C. FrmMain_Load runs the start-up order: DoInit resets counters and flags and prepares the
' subsystems, then DoInitScreen builds the layout, and only then is the form shown. The global
' G_TCP links many parts of the file: the combo box writes it, and the title, IsOpen and
' DoCloseProc read it to choose which transport to use. DoDmDisp copies G_DMDisp into labels and
' graphs, and DoCHECKAndDispALARM turns G_DMWatch alarm codes into Loc_BlinkSelect.
Option Explicit On

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Flags and counters are zeroed before the subsystem init calls. The comm settings are read
    ''' before the group tables are built. The one-shot timer is armed last, so its first tick comes
    ''' one second after start-up. The result is always 0.
    ''' </summary>
    Private Function DoInit() As Integer
        '通信完了フラグ
        G_TCPOpenFlag = 0
        'TCPOPEN要求
        Loc_TCPOPEN_REQUESTFlag = 0

        'RTCカウンタ
        Loc_SystemCnt = 0
        'ベリンクス送信周期ｶｳﾝﾀ
        Loc_BeLinksSendCycleCnt = 0

        ' Pilot-lamp state begins as idle: not receiving, not sending, no serial-open error, and
        ' both blink counters at zero.
        Loc_PILOT_Receiving = 0
        Loc_PILOT_Sending = 0
        Loc_PILOT_SERIALOPENERR = 0
        Loc_PILOT_SND_BLINKCNT = 0
        Loc_PILOT_RCV_BLINKCNT = 0

        '***************************
        '*共通変数の初期設定
        '***************************
        Init(C_Me)
        '***************************
        'DEMANDWATCHの初期設定
        '***************************
        DoInitDemandWath()
        '***************************
        'ECOPOWERMETERの初期設定
        '***************************
        DoInitPowerMeter()
        '***************************
        'Alarmの初期設定
        '***************************
        G_AlarmCheck.DoAlarmCheck_Init()

        DoInitBeLinksProtocol()

        '***************************
        '通信条件を読込む
        '***************************
        DoReadCommSelect()

        'ベリンクス　群管理テーブル作成
        DoMakeCNTable()
        DoMakeCNTable2()

        ' Interval is in milliseconds, so 1000 gives one second.
        tmrOneTime.Interval = 1000
        tmrOneTime.Enabled = True

        KSPLogging(GC_START_MSG)


        Return 0

    End Function



    ''' <summary>
    ''' Called once from FrmMain_Load after DoInit, so the layout, the debug panels and the title
    ''' reflect the flags the init steps left behind.
    ''' </summary>
    Private Sub DoInitScreen()

        DoLoadMainPicture()

        'FrmMainの位置と幅の設定
        '　パイロットパネルの位置もココで設定

        DoMakeupScreenSizeLocation()

        'オプション情報などを反映
        DoSetupColor()

        'パイロットパネルの設定
        lblPilotSND.ForeColor = Loc_PILOT_COLOR_SND_OF
        ' Both pilot lamps start in their "off" colours.
        lblPilotRCV.ForeColor = Loc_PILOT_COLOR_RCV_OF

        'マルチＧＲＰライセンスありの場合
        If G_MultiGRP_Licence <> 0 Then
            マルチＧＲＰ設定ToolStripMenuItem.Visible = True
        Else
            マルチＧＲＰ設定ToolStripMenuItem.Visible = False
        End If


        '★★★デバッグモードでは、デバッグ情報を表示
        If G_Debug2 > 0 Then
            ' Debug mode shows the operation and debug panels with empty debug labels; otherwise
            ' both panels are hidden.
            pnlOpePanel.Visible = True
            pnlDEBUG.Visible = True
            lblDispDebug1.Text = ""
            lblDispDebug2.Text = ""
            lblDispDebug3.Text = ""
            lblDispDebug4.Text = ""
        Else
            pnlOpePanel.Visible = False
            pnlDEBUG.Visible = False
        End If

        '現在のデマンド値
        lblDMDVal.Text = ""

        '年月日&時刻
        lblDate.Text = ""
        lblTime.Text = ""
        'デマンド残時間
        txtZan.Text = ""
        '想定デマンド値
        txtDMVal.Text = ""
        'その時点予測値
        txtYSVal.Text = ""
        'ALARM.GRのデマンド設定値
        DoDispDemandAlarmLimit()

        '通信選択ドロップダウンを設定
        'コンボボックス項目を一旦クリア
        cmbTCPRS232C.Items.Clear()
        'アイテム追加
        cmbTCPRS232C.Items.Add("RS232C")
        cmbTCPRS232C.Items.Add("TCP/IP")
        ' Setting SelectedIndex raises SelectedIndexChanged, so DoSelectTCPRS232C runs and writes
        ' the same G_TCP value back. Index 0 means RS232C and index 1 means TCP/IP, matching the
        ' order the items were added.
        If G_TCP = False Then
            cmbTCPRS232C.SelectedIndex = 0
        Else
            cmbTCPRS232C.SelectedIndex = 1
        End If

        '★グラフの初期設定

        '****************************************************
        clsGraph = New clsGraphView
        '*中のグラフのBACKCOLORは、全く見えないので、FORMと
        'お同じBACKCOLORに設定する。2013-5-7
        clsGraph.SetBackColor(Me.BackColor)
        '****************************************************

        '★11-03-04 プログレスバーのグラフの初期設定
        clsGraphProgress = New clsGraphProgressView
        ' Both graph objects take the form's back colour so the area around them blends in.
        clsGraphProgress.SetBackColor(Me.BackColor)

        txtIPAdr.Text = DoMultiGRP_RetIP()
        ' The IP and port boxes are filled from the same helpers DoDispTitle uses for the TCP part
        ' of the title.
        txtPortNo.Text = DoMultiGRP_RetPORT.ToString


        DoDispTitle()

    End Sub


    ''' <summary>
    ''' Puts the resource image DEMACON_NEW0 on picBack. The two variants below differ only in which
    ''' resource they load.
    ''' </summary>
    Private Sub DoLoadMainPicture()

        picBack.BackgroundImage = My.Resources.DEMACON_NEW0

    End Sub

    Private Sub DoLoadMainPicture_SADAKO()

        picBack.BackgroundImage = My.Resources.DEMACON_NEW1

    End Sub

    Private Sub DoLoadMainPicture_GALTAREN()

        picBack.BackgroundImage = My.Resources.DEMACON_NEW2

    End Sub

    ''' <summary>
    ''' Puts the demand value label in its normal colours. ALARM_STOP restores the same pair.
    ''' </summary>
    Private Sub DoSetupColor()

        lblDMDVal.ForeColor = Loc_DEMANDVAL_FORENORMAL
        lblDMDVal.BackColor = Loc_DEMANDVAL_BACKNORMAL

    End Sub


    ''' <summary>
    ''' Maximises the form, then lays out child controls against the fixed pnlMain size C_BACKPIC_X
    ''' by C_BACKPIC_Y, not against the working area. Pilot panel, time and date are anchored to the
    ''' bottom-right of picBack with 2-pixel margins. Example: picBack width 1000, pilot width 100
    ''' and lblTime width 80 give lblTime.Left = 1000-80-2-100 = 818. A 120-wide lblDate then gets
    ''' Left = 818-120-2 = 696.
    ''' </summary>
    Private Sub DoMakeupScreenSizeLocation()
        Dim X As Integer

        Dim SystemWorkX As Integer
        Dim SystemWorkY As Integer

        Dim TitleInfoYs As Integer


        '2011-08-31
        WindowState = FormWindowState.Maximized

        '画面サイズ、制御バー位置を設定

        SystemWorkX = System.Windows.Forms.SystemInformation.WorkingArea.Width
        SystemWorkY = System.Windows.Forms.SystemInformation.WorkingArea.Height

        '2010-08-20
        X = -20

        'panelは画面の最大にする。
        pnlMain.Width = C_BACKPIC_X
        pnlMain.Height = C_BACKPIC_Y

        '画面の高さに合わせて、メニュー項目も自動で1段、２段に
        If SystemWorkY >= 800 AndAlso SystemWorkY <= 1024 Then


        End If

        'デマンドパネルの位置と幅の設定
        pnlPicture.Top = 0
        ' pnlPicture and picBack fill pnlMain completely, so any position computed from picBack is
        ' relative to the whole panel.
        pnlPicture.Left = 0
        pnlPicture.Height = pnlMain.Height
        pnlPicture.Width = pnlMain.Width

        picBack.Top = 0
        picBack.Left = 0
        picBack.Height = pnlMain.Height
        picBack.Width = pnlMain.Width

        txtCONNECTSTS.Top = picBack.Top + 2
        ' Connection status box sits at the top-right corner of the picture with a 2-pixel margin.
        txtCONNECTSTS.Left = picBack.Width - txtCONNECTSTS.Width - 2

        '制御パネル
        pnlControl.Height = C_CONTROLPANEL_YS

        pnlControl.Top = 0
        pnlControl.Left = 0
        pnlControlSub.Top = 0
        pnlControlSub.Left = 0


        '★★パイロットパネルの設定
        '★FORMの右下にパイロットパネルを表示

        pnlPilot.Top = picBack.Bottom - pnlPilot.Height - 2
        ' Depends on picBack being sized first, so these lines must stay after the picBack block.
        pnlPilot.Left = picBack.Width - pnlPilot.Width - 2

        'タイトル情報を表示
        lblTime.Left = picBack.Width - lblTime.Width - 2 - pnlPilot.Width
        lblTime.Top = picBack.Bottom - lblTime.Height - 2

        lblDate.Left = lblTime.Left - lblDate.Width - 2
        lblDate.Top = lblTime.Top

        'ツールバー非表示
        ToolStrip1.Visible = False
        ' "+" marks the collapsed state that DoExchangePanelDisp reads and flips.
        btnDISP.Text = "+"

        chkAlarmGRP.Checked = True
        chkValue.Checked = True
        chkGraph.Checked = False
        ' The checkboxes pick which panels the +/- toggle affects. Alarm group and value are on,
        ' graph and menu are off.
        chkMenu.Checked = False
        '10秒値はＯＮにする。
        '2014-3-20
        If G_MyMode = 0 Then
            chkValue2.Checked = True
            pnl10Sec.Visible = True
        Else
            chkValue2.Checked = True
            pnl10Sec.Visible = True
        End If
        pnlControl.Visible = False
        pnlControlSub.Visible = False
        lblRealDemand.Visible = True
        lblDMDVal.Visible = True
        pnl30Min.Visible = True

        lblDate.Visible = False
        ' Date and time stay hidden until DoDmDisp receives its first reading.
        lblTime.Visible = False

        Call DoPanelBorderOnOff(False)

        TitleInfoYs = SystemInformation.CaptionHeight

        ''canel とりたいWindowの境界線
        Call DoAdjustForm2(Me, pnlMain, X, 0)


    End Sub



    ''' <summary>
    ''' True gives the three stacked controls a 3D border and False removes all three.
    ''' </summary>
    Private Sub DoPanelBorderOnOff(ByVal bOnOff As Boolean)

        If bOnOff = True Then
            pnlMain.BorderStyle = BorderStyle.Fixed3D
            pnlPicture.BorderStyle = BorderStyle.Fixed3D
            picBack.BorderStyle = BorderStyle.Fixed3D
        Else

            pnlMain.BorderStyle = BorderStyle.None
            pnlPicture.BorderStyle = BorderStyle.None
            picBack.BorderStyle = BorderStyle.None
        End If

    End Sub

    ''' <summary>
    ''' Sets only the panels whose checkbox is ticked to bOnOff; unticked panels keep their current
    ''' visibility. Value covers both the caption and the number label.
    ''' </summary>
    Private Sub DoPanelDispONOFF(ByVal bOnOff As Boolean)

        If Me.chkAlarmGRP.Checked = True Then
            Me.pnl30Min.Visible = bOnOff
        End If
        If Me.chkValue.Checked = True Then
            Me.lblRealDemand.Visible = bOnOff
            Me.lblDMDVal.Visible = bOnOff
        End If
        If Me.chkValue2.Checked = True Then
            Me.pnl10Sec.Visible = bOnOff
        End If
        If Me.chkGraph.Checked = True Then
            Me.picGraph.Visible = bOnOff
        End If


        If chkMenu.Checked = True Then
            ToolStrip1.Visible = bOnOff
        End If

    End Sub

    ''' <summary>
    ''' The button caption serves as the state: "+" switches to "-" and shows the ticked panels, "-"
    ''' switches back and hides them. The per-panel rules are the same as in DoPanelDispONOFF.
    ''' </summary>
    Private Sub DoExchangePanelDisp()
        Dim bDisp As Boolean

        If btnDISP.Text = "+" Then
            btnDISP.Text = "-"
            bDisp = True
        Else
            btnDISP.Text = "+"
            bDisp = False
        End If

        If Me.chkAlarmGRP.Checked = True Then
            Me.pnl30Min.Visible = bDisp
        End If
        If Me.chkValue.Checked = True Then
            Me.lblRealDemand.Visible = bDisp
            Me.lblDMDVal.Visible = bDisp
        End If
        If Me.chkValue2.Checked = True Then
            Me.pnl10Sec.Visible = bDisp
        End If
        If Me.chkGraph.Checked = True Then
            Me.picGraph.Visible = bDisp
        End If

        If chkMenu.Checked = True Then
            ToolStrip1.Visible = bDisp
        End If

    End Sub

    ''' <summary>
    ''' Builds the caption from a fixed name, trial/mail markers, a MAC address and the current
    ''' connection settings. A licensed MAC from G_LicensedMAC takes priority; otherwise the first
    ''' selected local MAC is shown. TCP mode gives "[IP=...,PORT#=...]"; serial mode gives
    ''' "[PORT=...,BAUDRATE=...]".
    ''' </summary>
    Private Sub DoDispTitle()
        Dim Loc_Title As String
        Dim IP As String
        Dim PORT As Integer

        Dim MyMACADR As String

        MyMACADR = KSPDoRetSelectedMACADR(0)

        Loc_Title = "DemandSurvei Ver.1.0.0" & Space(3)

        'トライアル版の表示
        If G_HaveLicense = 0 Then
            'ライセンスがないの場合は、必ずトライアル版を表示
            Loc_Title = Loc_Title & G_TrialVer_Msg
        End If
        ' "【M】" is added whenever G_HaveMailLicense is positive, whether or not the trial marker
        ' was also added.
        If G_HaveMailLicense > 0 Then
            Loc_Title = Loc_Title & "【M】"
        End If

        If G_LicensedMAC.Length > 0 Then
            Loc_Title = Loc_Title & "MAC【" & G_LicensedMAC & "】"
        Else
            'MACインストール対応
            Loc_Title = Loc_Title & "    MAC【" & MyMACADR & "】"
        End If

        If G_TCP = True Then    '2013-11-13
            IP = DoMultiGRP_RetIP()
            PORT = DoMultiGRP_RetPORT()
            Loc_Title = Loc_Title & Space(3) & "[" & "IP=" & IP & "," & "PORT#=" & PORT.ToString & "]"
        Else
            Loc_Title = Loc_Title & Space(3) & "[" & "PORT=" & G_ConnectRS232C_Port & "," & "BAUDRATE=" & G_RS232CBaudRate.ToString & "]"
        End If

        Me.Text = Loc_Title

    End Sub


    Private Sub DoDispFolderStatus()

        ' "00" pads the folder number, so folder 3 shows as "03".
        Me.lblStsLeft.Text = _
          "CURRENTFOLDER#=" & G_CurrentFolderNo.ToString("00") & Space(2) & DoDataPath_RetStatus()


    End Sub

    ''' <summary>
    ''' Copies the latest G_DMDisp reading into the labels, feeds the graph data and redraws both
    ''' graphs. Any exception is logged at level 2 rather than raised, so one bad reading leaves the
    ''' earlier display in place.
    ''' </summary>
    Private Sub DoDmDisp()

        Try

            Loc_dblDMDVal = G_DMDisp.DmVal

            Loc_dblYSDMDVal = G_DMDisp.YsVal


            ' "###0.0" always keeps one decimal. 1234.5 gives "1234.5", length 6, so "_kw" is
            ' appended. 123456.7 gives "123456.7", length 8, so the suffix is left off to keep the
            ' label width.
            If G_DMDisp.DmVal.ToString("###0.0").Length >= 8 Then
                lblDMDVal.Text = G_DMDisp.DmVal.ToString("###0.0")
            Else
                lblDMDVal.Text = G_DMDisp.DmVal.ToString("###0.0") & "_kw"
            End If


            ' The first reading makes the date and time visible that the layout step hid.
            If lblDate.Visible = False Then
                lblDate.Visible = True
                lblTime.Visible = True
            End If
            txtDMVal.Text = G_DMDisp.DmVal.ToString("###0.0") & "_kw"
            txtYSVal.Text = G_DMDisp.YsVal.ToString("###0.0") & "_kw"
            txtZan.Text = G_DMDisp.TimZan
            lblDate.Text = G_DMDisp.dmDate
            lblTime.Text = G_DMDisp.dmTime
            '2012-09-03（グラフ表示用）
            DoSetDMData_ForGraphDisp(G_DMDisp)
            '＊グラフを描く
            Call DoDrawGraph()

            'プログレスバーのグラフを描く
            Call DoDrawGraphProgress()

        Catch ex As Exception
            Logging.KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:FrmMain.DoDmDisp:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns at once when G_OYAKIALARMMAILONOFF is 0 and leaves Loc_BlinkSelect as it was. The
    ''' strALM codes map "zz" to 0, A1–A3 to the three alarm constants, and E1/E2/E3 to bit toggles,
    ''' so a repeated E2 flips bit 2 on and off on each call. The strALF block runs afterwards and
    ''' assigns in every branch, with anything other than "1"–"3" giving 0. After this method,
    ''' Loc_BlinkSelect therefore equals the value chosen from strALF.
    ''' </summary>
    Private Sub DoCHECKAndDispALARM()

        Dim strALF As String
        Dim strALM As String
        '2011-11-09
        If G_OYAKIALARMMAILONOFF = 0 Then
            Exit Sub
        End If
        strALM = G_DMWatch.strALM
        If strALM = "zz" Then
            '警報無し
            Loc_BlinkSelect = 0

        ElseIf strALM = "A1" Then

            'ALARM1設定 
            Loc_BlinkSelect = C_KEIHOU_CHUUI

        ElseIf strALM = "A2" Then

            'ALARM2設定 
            Loc_BlinkSelect = C_KEIHOU_KEIKAI

        ElseIf strALM = "A3" Then

            'ALARM3設定 
            Loc_BlinkSelect = C_KEIHOU_GENKAI

        ElseIf strALM = "E1" Then

            'ALARM1設定
            Loc_BlinkSelect = Loc_BlinkSelect Xor 1
        ElseIf strALM = "E2" Then

            'ALARM2設定
            Loc_BlinkSelect = Loc_BlinkSelect Xor 2

        ElseIf strALM = "E3" Then

            'ALARM2設定
            'WATCHDOG ALARMが出ていて、警報３が出ていない
            Loc_BlinkSelect = Loc_BlinkSelect Xor 2

        End If

        '2011-09-26
        strALF = G_DMWatch.strALF
        If strALF = "1" Then
            Loc_BlinkSelect = C_KEIHOU_CHUUI

        ElseIf strALF = "2" Then
            Loc_BlinkSelect = C_KEIHOU_KEIKAI

        ElseIf strALF = "3" Then
            Loc_BlinkSelect = C_KEIHOU_GENKAI
        Else
            Loc_BlinkSelect = 0

        End If

    End Sub

    ''' <summary>
    ''' Resets the alarm-check state and stops blinking by clearing Loc_BlinkSelect. It then returns
    ''' the three alarm labels and the demand label to their normal colours.
    ''' </summary>
    Private Sub ALARM_STOP()

        'ALARM関連変数の初期化
        G_AlarmCheck.DoAlarmCheck_Init()
        '点滅解除
        'クリアするので０を設定
        Loc_BlinkSelect = 0

        '警報設定ラベルの解除
        lblAlm1.BackColor = Loc_ALARMCOL_BACKNORMAL
        lblAlm2.BackColor = Loc_ALARMCOL_BACKNORMAL
        lblAlm3.BackColor = Loc_ALARMCOL_BACKNORMAL
        lblDMDVal.ForeColor = Loc_DEMANDVAL_FORENORMAL
        lblDMDVal.BackColor = Loc_DEMANDVAL_BACKNORMAL


    End Sub

    ''' <summary>
    ''' Reports the link as open unless the current transport says otherwise. TCP relies on
    ''' G_TCPOpenFlag being non-zero; serial asks SerialPortBeLinks directly.
    ''' </summary>
    Private Function IsOpen() As Boolean
        Dim bIsOpen As Boolean


        bIsOpen = True

        If G_TCP = True Then
            If G_TCPOpenFlag = 0 Then
                bIsOpen = False
            End If

        Else
            If SerialPortBeLinks.IsOpen = False Then
                bIsOpen = False
            End If
        End If

        Return bIsOpen

    End Function


    ''' <summary>
    ''' Closes whichever transport G_TCP selects right now, so changing the combo box while
    ''' connected changes which close routine runs. The pending open request and
    ''' G_BeLinksConnectFlag are cleared, and the UDP side is closed in every case.
    ''' </summary>
    Private Sub DoCloseProc()
        'Rs232cをCLOSEする

        '初期設定値
        Loc_TCPOPEN_REQUESTFlag = 0

        If G_TCP = True Then
            DoTCPClose()
        Else
            DoRsClose()
        End If

        G_BeLinksConnectFlag = 0

        KSPUDP_Close()

    End Sub

    '*******************************************
    '*通信選択コンボボックスの選択orRS232C
    '*******************************************
    Private Sub DoSelectTCPRS232C() Handles cmbTCPRS232C.SelectedIndexChanged


        ' Any index other than 0 sets TCP mode, including -1 when nothing is selected.
        If cmbTCPRS232C.SelectedIndex = 0 Then
            G_TCP = False
        Else
            G_TCP = True
        End If


    End Sub
    Private Sub DoExit()
        Me.Close()

    End Sub

    '■■FORMに関わるイベント■■

    Private Sub FrmMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick


    End Sub
    ''' <summary>
    ''' Communications are shut down before the end message is logged, so the log entry comes after
    ''' the close steps.
    ''' </summary>
    Private Sub FrmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        DoCloseProc()

        'ログファイルに終了の旨書き込み
        KSPLogging(GC_END_MSG)


    End Sub
    Private Sub FrmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Shift+Ctrl+F1 toggles the hidden control panel.
        If e.Shift And e.Control And e.KeyCode = Keys.F1 Then
            If pnlControl.Visible = True Then
                pnlControl.Visible = False
            Else
                pnlControl.Visible = True

            End If

        End If

    End Sub
    ''' <summary>
    ''' The form stays hidden until init, language, alarm mail, license and viewer setup, screen
    ''' layout and the status bar are complete. The user therefore never sees the partly built
    ''' layout.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'ICON設定
        G_MyIcon = My.Resources.TRFFC10A
        'FORMに設定
        Me.Icon = G_MyIcon

        Me.Hide()

        DoControlEnableDisable(False)

        '初期設定
        DoInit()
        DoSwitchingLanguage()


        'ALARM MAIL関連の初期値設定
        DoUDPSendAlarmInit()

        'License
        DoInitLicenseProc()

        'DemandEcoViewer関連の初期化
        Call DoDemandEcoViewerInit()

        ' Any non-zero G_MyMode hides the three time and alarm-control menu items.
        If G_MyMode <> 0 Then
            時刻合わせToolStripMenuItem.Visible = False
            警報制御ONOFF設定ToolStripMenuItem1.Visible = False
            警報制御率設定ToolStripMenuItem1.Visible = False
        End If

        '画面の初期化
        DoInitScreen()

        '★フォルダーの状態をSTATUSBARに表示
        DoDispFolderStatus()

        '通信状況をChildFORMに表示
        If G_CommScreenView <> 0 Then
            ' The communication window opens only when G_CommScreenView is non-zero.
            FrmComm.Show()
        End If

        Me.Show()
    End Sub

    ''' <summary>
    ''' Any state except minimised is forced back to maximised, so the user cannot restore the
    ''' window to a smaller size.
    ''' </summary>
    Private Sub FrmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize

        '2011-08-31
        If Me.WindowState <> FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Maximized
        Else

        End If

    End Sub

    ''' <summary>
    ''' Each double-click widens the panel to C_CONTROLPANEL_X. A panel taller than
    ''' C_CONTROLPANEL_YS shrinks to it; otherwise it grows to C_CONTROLPANEL_YL.
    ''' </summary>
    Private Sub pnlControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlControl.DoubleClick

        '制御メニューバーを広げる
        pnlControl.Width = C_CONTROLPANEL_X

        If pnlControl.Height > C_CONTROLPANEL_YS Then
            pnlControl.Height = C_CONTROLPANEL_YS
        Else
            pnlControl.Height = C_CONTROLPANEL_YL
        End If

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        ' Toolbar buttons forward to the matching form buttons only while those are enabled, so
        ' the enabled state governs both entry points.
        If BtnExit.Enabled = True Then
            BtnExit.PerformClick()
        End If

    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click

        ' A non-zero return from the license check blocks the open command.
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) <> 0 Then
            Exit Sub
        End If

        If BtnRSOpen.Enabled = True Then
            Call BtnRSOpen_Click(sender, e)
        End If
    End Sub
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click

        If BtnRSClose.Enabled = True Then
            Call BtnRSClose_Click(sender, e)
        End If
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click

        ' The button shows as checked while subSendTestMail runs and is cleared when the call
        ' returns.
        ToolStripButton4.CheckState = CheckState.Checked
        subSendTestMail()
        ToolStripButton4.CheckState = CheckState.Unchecked

    End Sub

#Region "-:■メニュー"

    ''' <summary>
    ''' Each menu handler calls a single routine for its setting.
    ''' </summary>
    Private Sub 親機時刻設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 親機時刻設定ToolStripMenuItem.Click

        Call subTimeSet()

    End Sub
    Private Sub 警報条件設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 警報条件設定ToolStripMenuItem.Click

        '警報設定
        Call subAlarmOptionSet()

    End Sub
    Private Sub 順序制御設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 順序制御設定ToolStripMenuItem.Click

        '順序制御設定
        Call subJUNJOCtlSet()

    End Sub
    Private Sub 季節帯設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 季節帯設定ToolStripMenuItem.Click

        '季節帯設定処理
        Call subKISETUTAISet()

    End Sub
    Private Sub 季節別時間帯設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 季節別時間帯設定ToolStripMenuItem.Click

        '季節別時間帯設定
        Call subKISETUBETUTimeSet()

    End Sub

#End Region
End Class

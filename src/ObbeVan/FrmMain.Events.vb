' Routes the main form's menu, toolbar and button clicks to setting, data-read, history and link
' routines, and runs the timers that keep the link and display moving. Many menu handlers first
' call DoLicenseCANDOFUNC and stop on a nonzero result. Connecting and disconnecting go through
' BtnRSOpen_Click and BtnRSClose_Click, which own the Open/Close button states and the transport
' combo lock; secondary buttons and menu items forward to them. tmrOneTime_Tick starts the
' periodic timers once at startup. Those timers signal work by writing C_EVENT into text boxes,
' and a TextChanged handler does the work and clears the box, as txtEventTCP_TextChanged shows.
Option Strict Off
Option Explicit On

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "イベントファンクション"

    Private Sub 季節別時間帯設定簡易版ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 季節別時間帯設定簡易版ToolStripMenuItem.Click
        '季節別時間帯設定
        Call subKISETUBETUTimeSetSimple()
        ' The simple screen runs first; a nonzero G_IF_SimpleRegScreenRet afterwards opens the
        ' full screen as well, with G_IF_SimpleRegScreen set to 1 before that call.
        If G_IF_SimpleRegScreenRet <> 0 Then
            G_IF_SimpleRegScreen = 1
            Call subKISETUBETUTimeSet()
        End If


    End Sub

    Private Sub 空調機制御ONOFF設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 空調機制御ONOFF設定ToolStripMenuItem.Click
        '空調制御ONOFF設定
        Call subKUUCHOUKICTLOnOfSet()
    End Sub

    Private Sub 季節別制御設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 季節別制御設定ToolStripMenuItem.Click
        '季節別制御設定
        Call subKISETUBETUControlSet()
    End Sub

    Private Sub 季節別制御設定簡易版ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 季節別制御設定簡易版ToolStripMenuItem.Click
        '季節別制御設定
        Call subKISETUBETUControlSetSimple()
        ' Same simple-then-full sequence as in 季節別時間帯設定簡易版ToolStripMenuItem_Click, here ending in
        ' subKISETUBETUControlSet.
        If G_IF_SimpleRegScreenRet <> 0 Then
            G_IF_SimpleRegScreen = 1
            Call subKISETUBETUControlSet()
        End If

    End Sub

    Private Sub 警報制御ONOFF設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 警報制御ONOFF設定ToolStripMenuItem.Click
        '警報制御ONOFF設定
        Call subKEIHOUCTLOnOfSet()
    End Sub

    Private Sub 警報制御率設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 警報制御率設定ToolStripMenuItem.Click
        '警報制御率設定
        Call subKEIHOUCTLPercentSet()
    End Sub

    Private Sub 子機設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 子機設定ToolStripMenuItem.Click
        Call subKOKISetChange()
    End Sub

    Private Sub 曜日制御実行設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 曜日制御実行設定ToolStripMenuItem.Click
        Call subYOUBICTLEXESet()
    End Sub

    Private Sub 曜日制御データ設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 曜日制御データ設定ToolStripMenuItem.Click
        Call subYOUBICTLDataSet()
    End Sub

    Private Sub 通信選択ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 通信選択ToolStripMenuItem.Click
        ' A nonzero result from DoLicenseCANDOFUNC for GC_LICENSE_BUNRUI9 ends the handler before
        ' any screen opens; the other setting handlers below that make this call use the same
        ' gate.
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Return
        End If

        Call subCommSelect()

        '次のＧＲＰをセットする。
        Call DoSetCurrentGRP00()

        ' G_TCP picks TCP or serial in DoConnectProc, so comparing it with G_IF_TCP after
        ' subCommSelect detects a change of transport.
        If G_TCP = G_IF_TCP Then
            'ＴＣＰの設定はかわっていない
        Else
            '途中で、通信相手（ＴＣＰ　ＲＳ２３２Ｃ）が変わった
            '現在のＳＣＩ、ＴＣＰはクローズする。

            If (BtnRSClose.Enabled = True) Then
                ' The close runs before G_TCP is overwritten, so DoCloseProc still runs while
                ' G_TCP holds the transport that was opened; it is skipped when Close is disabled,
                ' the state BtnRSClose_Click leaves after closing.
                Call BtnRSClose_Click(sender, e)
            End If

            G_TCP = G_IF_TCP
            Call DoDispTitle()
        End If
    End Sub

    Private Sub COM設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COM設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Return
        End If

        ' This item calls subCOMMPORTSet, while COMポート設定 calls subCOMMPORTSet2; both then reset
        ' the current group with DoSetCurrentGRP00.
        subCOMMPORTSet()

        '次のＧＲＰをセットする。
        Call DoSetCurrentGRP00()
    End Sub

    Private Sub TCPIP設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TCPIP設定ToolStripMenuItem.Click

        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Return
        End If

        subLANSet()

        '次のＧＲＰをセットする。
        Call DoSetCurrentGRP00()
    End Sub


    Private Sub 子機数設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 子機数設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Return
        End If

        Call subKOKISet()

    End Sub

    Private Sub メール基本設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles メール基本設定ToolStripMenuItem.Click

        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Return
        End If

        subMailBaseInfSet()

    End Sub

    Private Sub メール宛先設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles メール宛先設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Return
        End If

        Call subSENDTO()
    End Sub

    Private Sub 通信基本設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 通信基本設定ToolStripMenuItem.Click
        Call subCommBaseInf()
    End Sub

    Private Sub 表示基本設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 表示基本設定ToolStripMenuItem.Click
        Call subDispBaseInf()

    End Sub

    Private Sub ロケーションマスタ登録ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ロケーションマスタ登録ToolStripMenuItem.Click
        Call subDispMasterLocation()
    End Sub

    Private Sub グループマスタ登録ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles グループマスタ登録ToolStripMenuItem.Click
        Call subDispMasterGroup()
    End Sub

    Private Sub CHマスタ登録ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHマスタ登録ToolStripMenuItem.Click
        Call subDispMasterCH()

    End Sub

    Private Sub マルチＧＲＰ設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles マルチＧＲＰ設定ToolStripMenuItem.Click
        Call subMultiGRPInf()

        'TCPIP通信におけるＩＰとポートの表示
        txtIPAdr.Text = DoMultiGRP_RetIP()
        txtPortNo.Text = CStr(DoMultiGRP_RetPORT())

        ' Title and folder status are redrawn after subMultiGRPInf so the display follows whatever
        ' group settings it changed.
        Call DoDispTitle()
        Call DoDispFolderStatus()
    End Sub

    Private Sub デマンドデータ取得ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles デマンドデータ取得ToolStripMenuItem.Click

        ' Every flag is assigned right before the call, so a read started from this menu never
        ' inherits values left in them by an earlier read.
        G_IF_SILENTMODE = 1
        G_IF_TIMESPECIFIED = 0
        G_IF_LastMonthAutoRecv = 0
        G_IF_LastDayAutoRecv = 0

        Call subDemandRead()

    End Sub

    Private Sub エコデータ取得ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles エコデータ取得ToolStripMenuItem.Click

        G_IF_SILENTMODE = 1
        G_IF_TIMESPECIFIED = 0
        ' Differs from the skip variant below only in G_IF_ECOREAD_SCREENTYPE and
        ' G_IF_ECOREAD_TYPE, which are 0 here and 1 there.
        G_IF_ECOREAD_SCREENTYPE = 0
        G_IF_ECOREAD_TYPE = 0
        G_IF_LastMonthAutoRecv = 0
        G_IF_LastDayAutoRecv = 0

        Call subEcoRead()

    End Sub
    'ｽｷｯﾌﾟ
    Private Sub エコデータ取得既存スキップToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles エコデータ取得既存スキップToolStripMenuItem.Click

        G_IF_SILENTMODE = 1
        G_IF_TIMESPECIFIED = 0
        G_IF_ECOREAD_SCREENTYPE = 1
        G_IF_ECOREAD_TYPE = 1
        G_IF_LastMonthAutoRecv = 0
        G_IF_LastDayAutoRecv = 0

        Call subEcoRead()

    End Sub

    Private Sub 生データ表示デマンドToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 生データ表示デマンドToolStripMenuItem.Click
        ' Unlike the 生データ表示空調機 and 生データ表示温度 handlers, this one has no licence check.
        Call subDispNAMADataDemand()
    End Sub

    Private Sub 生データ表示空調機ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 生データ表示空調機ToolStripMenuItem.Click

        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) <> 0 Then
            Return
        End If

        Call subDispNAMADataEco()

    End Sub

    Private Sub 温度データ取得ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 温度データ取得ToolStripMenuItem.Click

        G_IF_SILENTMODE = 1
        G_IF_TIMESPECIFIED = 0
        ' Uses the same flag values as the skip variant of the eco read, including both ECOREAD
        ' flags at 1.
        G_IF_ECOREAD_SCREENTYPE = 1
        G_IF_ECOREAD_TYPE = 1
        G_IF_LastMonthAutoRecv = 0
        G_IF_LastDayAutoRecv = 0

        Call subTempRead()

    End Sub

    Private Sub 生データ表示温度ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 生データ表示温度ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) <> 0 Then
            Return
        End If

        Call subDispNAMADataTemp()
    End Sub

    Private Sub デマンド履歴ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles デマンド履歴ToolStripMenuItem.Click
        ' The history views below are gated on GC_LICENSE_BUNRUI1, not GC_LICENSE_BUNRUI9.
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) <> 0 Then
            Return
        End If

        Call subDispDMDALRireki()

    End Sub

    Private Sub 通信履歴ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 通信履歴ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) <> 0 Then
            Return
        End If

        Call subDispCOMERRireki()

    End Sub

    Private Sub 変更設定履歴ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 変更設定履歴ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) <> 0 Then
            Return
        End If

        Call subDispUPDRireki()

    End Sub

    Private Sub 電源履歴ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 電源履歴ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) <> 0 Then
            Return
        End If

        Call subDispPWRRireki()
    End Sub


    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click

        ' G_IF_MONTHLYMAIL is set to 0 before each run so a value left by another caller does not
        ' carry into this toolbar run.
        G_IF_MONTHLYMAIL = 0
        Call subAnalyzeEcoData()
    End Sub

    Private Sub CH毎比較グラフToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CH毎比較グラフToolStripMenuItem.Click
        Call subCHCompareGraph()
    End Sub

    ''' <summary>
    ''' ToolStripButton5 to 8 call the same routines as the 空調機制御ONOFF設定, 季節別制御設定, 警報制御ONOFF設定 and
    ''' 警報制御率設定 menu items, with no licence check.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Call subKUUCHOUKICTLOnOfSet()
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        Call subKISETUBETUControlSet()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Call subKEIHOUCTLOnOfSet()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        Call subKEIHOUCTLPercentSet()
    End Sub

    Private Sub 時刻合わせToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 時刻合わせToolStripMenuItem.Click
        Call subTimeSet()
    End Sub

    Private Sub 警報条件設定ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 警報条件設定ToolStripMenuItem1.Click
        Call subAlarmOptionSet()
    End Sub

    ''' <summary>
    ''' Second menu entries for the alarm ON/OFF and rate screens; they call the same routines as
    ''' the first ones.
    ''' </summary>
    Private Sub 警報制御ONOFF設定ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 警報制御ONOFF設定ToolStripMenuItem1.Click
        Call subKEIHOUCTLOnOfSet()
    End Sub

    Private Sub 警報制御率設定ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 警報制御率設定ToolStripMenuItem1.Click
        Call subKEIHOUCTLPercentSet()
    End Sub

    Private Sub 基本設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 基本設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Return
        End If

        subBaseInfSet()

    End Sub

    Private Sub 通信選択ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 通信選択ToolStripMenuItem1.Click
        ' Same sequence as 通信選択ToolStripMenuItem_Click, including closing an open link when the
        ' transport changes.
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Return
        End If

        'ＳＣＩ、ＴＣＰの選択
        Call subCommSelect()

        '次のＧＲＰをセットする。
        Call DoSetCurrentGRP00()

        If G_TCP = G_IF_TCP Then
            'ＴＣＰの設定はかわっていない
        Else
            '途中で、通信相手（ＴＣＰ　ＲＳ２３２Ｃ）が変わった
            '現在のＳＣＩ、ＴＣＰはクローズする。

            If (BtnRSClose.Enabled = True) Then
                Call BtnRSClose_Click(sender, e)
            End If

            G_TCP = G_IF_TCP
            Call DoDispTitle()
        End If

    End Sub

    Private Sub COMポート設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COMポート設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Return
        End If

        ' subCOMMPORTSet2 here, whereas COM設定 calls subCOMMPORTSet.
        subCOMMPORTSet2()

        '次のＧＲＰをセットする。
        Call DoSetCurrentGRP00()

    End Sub

    Private Sub TCPIP設定ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TCPIP設定ToolStripMenuItem1.Click

        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Return
        End If

        subLANSet()

        '次のＧＲＰをセットする。
        Call DoSetCurrentGRP00()

    End Sub

    Private Sub 接続ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 接続ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) <> 0 Then
            Return
        End If

        ' The licence check runs here and again inside BtnRSOpen_Click. When the Open button is
        ' hidden, PerformClick would do nothing, so its handler is called directly.
        If BtnRSOpen.Visible = True Then
            If BtnRSOpen.Enabled = True Then
                BtnRSOpen.PerformClick()
            End If
        Else
            ' The direct call does not look at BtnRSOpen.Enabled, so BtnRSOpen_Click runs even if
            ' Open is currently disabled.
            Call BtnRSOpen_Click(sender, e)
        End If
    End Sub

    Private Sub 切断ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 切断ToolStripMenuItem.Click
        ' When the Close button is hidden, its handler is called directly, with no check that a
        ' link is open.
        If BtnRSClose.Visible = True Then
            If BtnRSClose.Enabled = True Then
                BtnRSClose.PerformClick()
            End If
        Else
            Call BtnRSClose_Click(sender, e)
        End If
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        ' Visible and enabled: BtnExit_Click closes the link and exits. Visible but disabled:
        ' nothing happens. Hidden: DoCloseProc and DoExit run directly, so the Open/Close button
        ' states and the combo lock are left as they are.
        If BtnExit.Visible = True Then
            If BtnExit.Enabled = True Then
                BtnExit.PerformClick()
            End If
        Else
            Call DoCloseProc()
            Call DoExit()
        End If

    End Sub

#End Region
#Region "データＣＯＭＭ"

    Private Sub btnDISP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDISP.Click
        Call DoExchangePanelDisp()

    End Sub

    Private Sub BtnRSOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRSOpen.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) <> 0 Then
            Return
        End If

        ' The buttons switch before DoConnectProc so a second click cannot start another open
        ' while it runs; no result is checked, so they stay this way even if the open fails,
        ' leaving Close as the way back.
        BtnRSOpen.Enabled = False
        BtnRSClose.Enabled = True

        Call DoConnectProc()

        '行止まり
        cmbTCPRS232C.Enabled = False

    End Sub

    ''' <summary>
    ''' Resets demand variables with DoDMDVarInit and sets G_SendRoutineEnableFlag to 1 before
    ''' opening, then opens TCP when G_TCP is True and the serial port otherwise; the flag is set
    ''' even if the open that follows fails.
    ''' </summary>
    Private Sub DoConnectProc()

        Call DoDMDVarInit()
        G_SendRoutineEnableFlag = 1

        If (G_TCP = True) Then
            Call DoTCPOpen()
        Else

            Call DoRsOpen()

        End If

    End Sub

    Private Sub BtnRSClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRSClose.Click

        ' Both buttons are disabled during DoCloseProc so neither can be clicked mid-close;
        ' afterwards only Open is re-enabled and the combo unlocked, so the transport can be
        ' changed again. BtnExit_Click and the transport-change path call this directly, so it
        ' also runs when no link is open.
        BtnRSOpen.Enabled = False
        BtnRSClose.Enabled = False

        Call DoCloseProc()

        BtnRSOpen.Enabled = True

        '終止まり
        cmbTCPRS232C.Enabled = True

    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click

        ' A disabled button raises no Click, so this test matters only for direct calls.
        ' BtnRSClose_Click runs before DoExit so the link is closed first.
        If (BtnExit.Enabled = True) Then

            'クローズしていなければクローズする。

            Call BtnRSClose_Click(sender, e)

            Call DoExit()
        End If

    End Sub

    Private Sub BtnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSend.Click
        ' The box's text goes out as one command with no check here, so an empty string is passed
        ' through as is.
        Call DoSendBeOneCommand(txtSend.Text)
    End Sub

    Private Sub BtnRSOpen2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRSOpen2.Click
        ' The secondary buttons forward to the primaries only while those are enabled, so the
        ' primaries' states decide what the secondaries can do, and the primaries' licence checks
        ' still apply.
        If BtnRSOpen.Enabled = True Then
            BtnRSOpen.PerformClick()
        End If
    End Sub

    Private Sub BtnRSClose2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRSClose2.Click
        If BtnRSClose.Enabled = True Then
            BtnRSClose.PerformClick()
        End If
    End Sub

    Private Sub BtnExit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit2.Click
        If BtnExit.Enabled = True Then
            BtnExit.PerformClick()
        End If

    End Sub

    Private Sub btnDISP2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDISP2.Click
        If btnDISP.Enabled = True Then
            btnDISP.PerformClick()
        End If
    End Sub

#End Region
#Region "タイマー"

    Private Sub tmrOneTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrOneTime.Tick

        ' Disabling itself first makes this a one-shot startup step.
        tmrOneTime.Enabled = False

        BtnExit.Focus()

        ' Intervals are in milliseconds: a 1 s system tick, 0.7 s blink, and 0.1 s for receive and
        ' send polling.
        tmrSystem.Interval = 1000
        tmrSystem.Enabled = True

        tmrBlink.Interval = 700
        tmrBlink.Enabled = True

        tmrBeLinksRECV.Interval = 100
        tmrBeLinksRECV.Enabled = True

        tmrBeLinksSEND.Interval = 100
        tmrBeLinksSEND.Enabled = True
        ' tmrTCP only gets its interval here; it is not enabled in this method.
        tmrTCP.Interval = 100

        ' The temperature read and raw-view menu items are shown only when G_TemperatureOption is
        ' nonzero.
        If G_TemperatureOption <> 0 Then
            '温度データ取得
            '温度データ表示
            Me.温度データ取得ToolStripMenuItem.Visible = True
            Me.生データ表示温度ToolStripMenuItem.Visible = True
        Else
            '温度データ取得
            '温度データ表示
            Me.温度データ取得ToolStripMenuItem.Visible = False
            Me.生データ表示温度ToolStripMenuItem.Visible = False
        End If


        'ライセンスの条件により初期処理をする
        Call DoLicenceInitOption()

        ' Auto-connect runs after the licence options are applied. Going through the Open button
        ' applies its licence check and button states. Button.PerformClick raises Click only when
        ' the button can be selected, so for a hidden button its handler is called directly.
        If G_AutoConnect <> 0 Then
            If BtnRSOpen.Visible = True Then
                If BtnRSOpen.Enabled = True Then
                    BtnRSOpen.PerformClick()
                End If
            Else
                Call BtnRSOpen_Click(Me, EventArgs.Empty)
            End If
        End If

        'イベントファイルが使用されたときは読み込む
        Call DoReadEventInf1()

        '前月データ自動取得（今月まだ実行していない場合）
        If G_LastMonthAutoRecv <> 0 And KSPToday2YYYYMM() <> G_LastMonthExecYYYYMM Then
            ' Reached only when G_LastMonthAutoRecv is nonzero and today's year-month from
            ' KSPToday2YYYYMM differs from G_LastMonthExecYYYYMM, both read after DoReadEventInf1;
            ' `And` evaluates both sides, so KSPToday2YYYYMM is called even with the flag at 0.
            ' The monthly demand and eco reads run before DoSaveEventInf1_LastMonth.
            Call DoConfirmAutoDataRead_MonthlyDemand()
            Call DoConfirmAutoDataRead_MonthlyEco()
            Call DoSaveEventInf1_LastMonth()
        End If

        '自動月次メール
        Call DoExecAutoMonthlyMail()

        'コントロールの使用による制御
        Call DoControlEnableDisable(True)


    End Sub

    Private Sub tmrSystem_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSystem.Tick

        ' Loc_SystemCnt wraps from 999999 back to 0.
        Loc_SystemCnt = Loc_SystemCnt + 1

        If (Loc_SystemCnt > 999999) Then
            Loc_SystemCnt = 0
        End If

        Loc_SystemAutoUpdateCnt = Loc_SystemAutoUpdateCnt + 1
        ' At the 1000 ms interval, Loc_SystemAutoUpdateCnt counts 1 to 29 and on the 30th tick
        ' resets to 0 and posts the update event, so about every 30 s.
        If (Loc_SystemAutoUpdateCnt >= 30) Then
            Loc_SystemAutoUpdateCnt = 0

            ' A TextBox raises TextChanged only on a real change, so assigning only when different
            ' means an event still pending, with text still C_EVENT, is not posted twice.
            If (txtDataUpdate.Text <> C_EVENT) Then
                txtDataUpdate.Text = C_EVENT
            End If
        End If

        ' The system event is posted on every tick, under the same only-if-different guard.
        If (txtEventSystem.Text <> C_EVENT) Then
            txtEventSystem.Text = C_EVENT
        End If

        '自動接続、切断の為のカウントＵＰ
        Loc_SystemAutoConDisConCnt = Loc_SystemAutoConDisConCnt + 1
        ' Same counting as above with 20 ticks, so the connect/disconnect check is posted about
        ' every 20 s.
        If (Loc_SystemAutoConDisConCnt >= 20) Then
            Loc_SystemAutoConDisConCnt = 0

            If (txtEVENTCheckConDiscon.Text <> C_EVENT) Then
                txtEVENTCheckConDiscon.Text = C_EVENT
            End If


        End If

    End Sub

    Private Sub tmrBeLinksRECV_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBeLinksRECV.Tick

        ' LoctmrBeLinksRECVCnt wraps from 999999 back to 0.
        LoctmrBeLinksRECVCnt = LoctmrBeLinksRECVCnt + 1
        If (LoctmrBeLinksRECVCnt > 999999) Then
            LoctmrBeLinksRECVCnt = 0
        End If

        ' Mono は SerialPort.DataReceived を起こさないので、着いたバイトをここから受信処理へ渡す
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso SerialPortBeLinks.IsOpen AndAlso SerialPortBeLinks.BytesToRead > 0 Then SerialPortBeLinks_DataReceived(SerialPortBeLinks, Nothing)

        '通信タイムアウトカウント
        If (G_ProtocolResult.DoGetBeLinksTimeOut() > 0) Then
            ' The timeout counts down by one per 100 ms tick only while positive, and the link is
            ' marked disconnected once it reaches 0. Example: a timeout of 3 reads 2, 1, 0 on
            ' successive ticks, and G_BeLinksConnectFlag becomes 0 on the third, about 300 ms
            ' later.
            Call G_ProtocolResult.DoDecrementBeLinksTimeOut()
            If (G_ProtocolResult.DoGetBeLinksTimeOut() < 1) Then
                G_BeLinksConnectFlag = 0
            End If
        End If


        ' Posts only when the box is empty; nonempty text means the previous receive event has not
        ' been cleared yet, so no second one is queued.
        If (txtEventBeLinksRCV.Text <> "") Then
        Else
            txtEventBeLinksRCV.Text = C_EVENT
        End If

    End Sub

    Private Sub tmrBlink_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBlink.Tick
        ' Pilot lamps update on every blink tick, before the connection and alarm displays.
        Call DoPilotSNDRCV()

        '通信接続表示
        If (G_BeLinksConnectFlag = 0) Then
            ' While disconnected, txtCONNECTSTS alternates each 700 ms tick: the OFF background
            ' turns ON, and any other background, including the normal one left from a connected
            ' state, turns OFF.
            If (txtCONNECTSTS.BackColor = Loc_CONNECTCOL_BACKOF) Then
                txtCONNECTSTS.BackColor = Loc_CONNECTCOL_BACKON
                txtCONNECTSTS.ForeColor = Loc_CONNECTCOL_FOREON
            Else
                txtCONNECTSTS.BackColor = Loc_CONNECTCOL_BACKOF
                txtCONNECTSTS.ForeColor = Loc_CONNECTCOL_FOREOF
            End If
        Else
            ' While connected, the status comes from DoDispConnectSTS with steady normal colours
            ' and no blinking.
            Call DoDispConnectSTS(G_BeLinksConnectFlag)

            txtCONNECTSTS.BackColor = Loc_CONNECTCOL_BACKNORMAL
            txtCONNECTSTS.ForeColor = Loc_CONNECTCOL_FORENORMAL
        End If

        '警報表示も含む
        If (Loc_BlinkSelectLast = Loc_BlinkSelect And Loc_BlinkSelect = 0) Then
            ' The alarm display is skipped when the selection is 0 now and was 0 last tick, so the
            ' labels are rewritten once on the tick the selection becomes 0 and then left alone.
            Exit Sub
        End If

        ' Stored before the Select so the next tick's skip test compares against this tick's
        ' value.
        Loc_BlinkSelectLast = Loc_BlinkSelect

        '警報表示
        Select Case Loc_BlinkSelect
            ' Each alarm case toggles its label between alarm and normal background every tick and
            ' passes the level, or 0 in the off phase, to DoBlinkDemandValonAlarm, so the demand
            ' value blinks in step with the label.
            Case C_KEIHOU_CHUUI
                '過電流Ｃの表示
                If (lblAlm1.BackColor = Loc_ALARMCOL_BACKNORMAL) Then
                    lblAlm1.ForeColor = Loc_ALARMCOL_FOREALARM_C
                    lblAlm1.BackColor = Loc_ALARMCOL_BACKALARM

                    Call DoBlinkDemandValonAlarm(Loc_BlinkSelect)

                Else
                    lblAlm1.ForeColor = Loc_ALARM1COL_FORE
                    lblAlm1.BackColor = Loc_ALARMCOL_BACKNORMAL

                    Call DoBlinkDemandValonAlarm(0)

                End If

                ' Refresh repaints the label at once instead of waiting for the next paint cycle.
                lblAlm1.Refresh()

            Case C_KEIHOU_KEIKAI
                'デマンド超過Ｋの表示
                If (lblAlm2.BackColor = Loc_ALARMCOL_BACKNORMAL) Then
                    lblAlm2.ForeColor = Loc_ALARMCOL_FOREALARM_K
                    lblAlm2.BackColor = Loc_ALARMCOL_BACKALARM

                    Call DoBlinkDemandValonAlarm(Loc_BlinkSelect)

                Else
                    lblAlm2.ForeColor = Loc_ALARM2COL_FORE
                    lblAlm2.BackColor = Loc_ALARMCOL_BACKNORMAL

                    Call DoBlinkDemandValonAlarm(0)

                End If

                ' Moving to this level puts lblAlm1's background back to normal so a lower alarm
                ' does not stay lit mid-blink; its fore colour is not reset here.
                lblAlm1.BackColor = Loc_ALARMCOL_BACKNORMAL
                lblAlm2.Refresh()

            Case C_KEIHOU_GENKAI
                '警報Ｇの表示
                If (lblAlm3.BackColor = Loc_ALARMCOL_BACKNORMAL) Then
                    lblAlm3.ForeColor = Loc_ALARMCOL_FOREALARM_G
                    ' This level uses Loc_ALARMCOL_BACKALARM_GK rather than
                    ' Loc_ALARMCOL_BACKALARM.
                    lblAlm3.BackColor = Loc_ALARMCOL_BACKALARM_GK

                    Call DoBlinkDemandValonAlarm(Loc_BlinkSelect)

                Else
                    lblAlm3.ForeColor = Loc_ALARM3COL_FORE
                    lblAlm3.BackColor = Loc_ALARMCOL_BACKNORMAL

                    Call DoBlinkDemandValonAlarm(0)

                End If

                ' Both lower alarm labels get their normal background back when this level is
                ' shown.
                lblAlm1.BackColor = Loc_ALARMCOL_BACKNORMAL
                lblAlm2.BackColor = Loc_ALARMCOL_BACKNORMAL
                lblAlm3.Refresh()

            ' Any other selection restores all three labels and the demand value to their normal
            ' colours.
            Case Else
                lblAlm1.ForeColor = Loc_ALARM1COL_FORE
                lblAlm2.ForeColor = Loc_ALARM2COL_FORE
                lblAlm3.ForeColor = Loc_ALARM3COL_FORE

                lblAlm1.BackColor = Loc_ALARMCOL_BACKNORMAL
                lblAlm2.BackColor = Loc_ALARMCOL_BACKNORMAL
                lblAlm3.BackColor = Loc_ALARMCOL_BACKNORMAL

                Call DoBlinkDemandValonAlarm(0)

                lblAlm1.Refresh()
                lblAlm2.Refresh()
                lblAlm3.Refresh()

        End Select

    End Sub
    ''' <summary>
    ''' An alarm colour goes on lblDMDVal only when its background is currently normal, so on a
    ''' change of level the new colours appear only after a 0 call restores normal; since the blink
    ''' alternates level and 0, that happens within one tick. Any value other than the three levels
    ''' restores normal colours unless they are already set.
    ''' </summary>
    Private Sub DoBlinkDemandValonAlarm(ByVal intALARM As Integer)

        Select Case intALARM
            Case C_KEIHOU_CHUUI
                If (lblDMDVal.BackColor = Loc_DEMANDVAL_BACKNORMAL) Then
                    lblDMDVal.ForeColor = Loc_DEMANDVAL_FOREALARM_C
                    lblDMDVal.BackColor = Loc_DEMANDVAL_BACKALARM_C
                End If

            Case C_KEIHOU_KEIKAI
                If (lblDMDVal.BackColor = Loc_DEMANDVAL_BACKNORMAL) Then
                    lblDMDVal.ForeColor = Loc_DEMANDVAL_FOREALARM_K
                    lblDMDVal.BackColor = Loc_DEMANDVAL_BACKALARM_K
                End If

            Case C_KEIHOU_GENKAI
                If (lblDMDVal.BackColor = Loc_DEMANDVAL_BACKNORMAL) Then
                    lblDMDVal.ForeColor = Loc_DEMANDVAL_FOREALARM_G
                    lblDMDVal.BackColor = Loc_DEMANDVAL_BACKALARM_G
                End If

            Case Else
                If (lblDMDVal.BackColor = Loc_DEMANDVAL_BACKNORMAL) Then

                Else
                    lblDMDVal.ForeColor = Loc_DEMANDVAL_FORENORMAL
                    lblDMDVal.BackColor = Loc_DEMANDVAL_BACKNORMAL
                End If
        End Select


    End Sub


    ''' <summary>
    ''' Each Sending or Receiving flag is latched into a countdown of C_PILOT_SNDRCV_DEFCNT and
    ''' cleared, and the lamp stays lit while its count is above 0. The decrement comes before the
    ''' latch, so a new flag gets the full count: a count of N keeps the lamp lit for N blink ticks.
    ''' </summary>
    Private Sub DoPilotSNDRCV()
        '送信データ

        If (Loc_PILOT_RCV_BLINKCNT > 0) Then
            Loc_PILOT_RCV_BLINKCNT = Loc_PILOT_RCV_BLINKCNT - 1
        End If
        If (Loc_PILOT_Receiving <> 0) Then
            Loc_PILOT_Receiving = 0
            Loc_PILOT_RCV_BLINKCNT = C_PILOT_SNDRCV_DEFCNT
        End If
        If (Loc_PILOT_SND_BLINKCNT > 0) Then
            Loc_PILOT_SND_BLINKCNT = Loc_PILOT_SND_BLINKCNT - 1
        End If
        If (Loc_PILOT_Sending <> 0) Then
            Loc_PILOT_Sending = 0
            Loc_PILOT_SND_BLINKCNT = C_PILOT_SNDRCV_DEFCNT
        End If

        ' A serial open error forces both lamps white, while the counts above keep updating.
        If (Loc_PILOT_SERIALOPENERR <> 0) Then
            lblPilotRCV.ForeColor = Drawing.Color.White
            lblPilotSND.ForeColor = Drawing.Color.White
        Else
            If (Loc_PILOT_RCV_BLINKCNT > 0) Then
                lblPilotRCV.ForeColor = Loc_PILOT_COLOR_RCV_ON
            Else
                ' The off colour is assigned only when different, avoiding a needless property set
                ' on every tick.
                If (lblPilotRCV.ForeColor = Loc_PILOT_COLOR_RCV_OF) Then
                Else
                    lblPilotRCV.ForeColor = Loc_PILOT_COLOR_RCV_OF
                End If
            End If

            If (Loc_PILOT_SND_BLINKCNT > 0) Then
                lblPilotSND.ForeColor = Loc_PILOT_COLOR_SND_ON
            Else
                If (lblPilotSND.ForeColor = Loc_PILOT_COLOR_SND_OF) Then
                Else
                    lblPilotSND.ForeColor = Loc_PILOT_COLOR_SND_OF
                End If
            End If
        End If

    End Sub


    Private Sub tmrBeLinksSEND_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBeLinksSEND.Tick
        Loc_BeLinksSendTimerCNT = Loc_BeLinksSendTimerCNT + 1
        ' The counter forces a send event every C_TMRBeLinksSEND_RTNCNT ticks even with an empty
        ' queue; on other ticks the event is posted only while DoRetQueueCntBeLinksCMDREQ reports
        ' at least one queued request.
        If (Loc_BeLinksSendTimerCNT >= C_TMRBeLinksSEND_RTNCNT) Then
            Loc_BeLinksSendTimerCNT = 0
        Else
            If (DoRetQueueCntBeLinksCMDREQ() < 1) Then
                Exit Sub
            End If
        End If

        If (txtEventBeLinksSND.Text <> C_EVENT) Then
            txtEventBeLinksSND.Text = C_EVENT
        End If

    End Sub

    Private Sub tmrTCP_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTCP.Tick
        ' Posts a TCP receive check each 100 ms tick once txtEventTCP_TextChanged has cleared the
        ' previous one to an empty string.
        If (txtEventTCP.Text <> "") Then
        Else

            txtEventTCP.Text = C_EVENT

        End If

    End Sub

    Private Sub txtEventTCP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEventTCP.TextChanged
        'イベントチェック(Rcv)

        If (txtEventTCP.Text = "") Then
            '処理なし
        Else
            'イベントなら受信処理
            If (txtEventTCP.Text = C_EVENT) Then
                ' The box keeps C_EVENT while DoTCP_DataReceive runs, so tmrTCP cannot post
                ' another event until it is cleared afterwards; clearing raises TextChanged again,
                ' which lands in the empty branch and does nothing.
                Call DoTCP_DataReceive()
                txtEventTCP.Text = ""
            Else
                ' Any text other than C_EVENT is discarded without a receive.
                txtEventTCP.Text = ""
            End If
        End If

    End Sub

#End Region

End Class

' Declares the main form's state: display colors for normal and alarm levels, pilot-lamp flags and
' counters, a byte buffer for received data, two theme palettes, polling counters and the last
' demand values kept for display. These fields are initialized before the constructor body runs,
' so every default color and counter is in place when InitializeComponent builds the controls.
' Dispose releases the designer's component container before handing off to the base form.
Imports Microsoft.VisualBasic.FileIO

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "宣言"

    'Windows フォーム デザイナーで必要です。

    '画面の設定や色の変更など定数定義

    Private Loc_DEMANDVAL_FORENORMAL As Color = Color.White
    ''' <summary>
    ''' Each alarm level has a matching foreground here and background below, suffixed _C, _K and
    ''' _G, so a level's text and fill should be changed as a pair.
    ''' </summary>
    Private Loc_DEMANDVAL_FOREALARM_C As Color = Color.Black
    Private Loc_DEMANDVAL_FOREALARM_K As Color = Color.Black
    Private Loc_DEMANDVAL_FOREALARM_G As Color = Color.White
    Private Loc_DEMANDVAL_BACKNORMAL As Color = Color.Black
    Private Loc_DEMANDVAL_BACKALARM_C As Color = Color.YellowGreen
    Private Loc_DEMANDVAL_BACKALARM_K As Color = Color.Yellow
    Private Loc_DEMANDVAL_BACKALARM_G As Color = Color.Red
    'パイロットランプ色----
    Private Loc_PILOT_COLOR_SND_ON As Color = Color.LimeGreen       '点灯色
    Private Loc_PILOT_COLOR_SND_OF As Color = Color.DimGray        '消色
    Private Loc_PILOT_COLOR_RCV_ON As Color = Color.Yellow  '点灯色
    Private Loc_PILOT_COLOR_RCV_OF As Color = Color.DimGray        '消色
    Private Loc_PILOT_Receiving As Integer = 0  'パイロットランプ-受信用点滅フラグ(0=消,1=付)
    Private Loc_PILOT_Sending As Integer = 0        'パイロットランプ-送信用点滅フラグ(0=消,1=付)
    Private Loc_PILOT_SERIALOPENERR As Integer = 0  'TCP同期コネスラを閉じた場合はランプOFF(0=ON,1=OFF)
    Private Loc_PILOT_SND_BLINKCNT As Integer = 0 'パイロットランプ-送信タイマー時間カウント用
    Private Loc_PILOT_RCV_BLINKCNT As Integer = 0 'パイロットランプ-受信タイマー時間カウント用
    'パイロットランプ色----

    '受信用バッファ定義
    Private Loc_lByte As List(Of Byte) = New List(Of Byte)

#Region "色変更用テーマ定数定義（ＲＧＢ）"
    Private Loc_FORMCOL_BACK As Color = Color.Gray
    Private Loc_PNLMAINCOL_BACK As Color = Color.Gray
    Private Loc_PNLCONTROL_BACK As Color = Color.Gray
    ''' <summary>
    ''' These panel colors copy Loc_PNLCONTROL_BACK once, when the form is constructed; Color is a
    ''' structure, so assigning a new value to Loc_PNLCONTROL_BACK later does not change them.
    ''' Initializers run in declaration order, so the source field must stay declared above these
    ''' lines.
    ''' </summary>
    Private Loc_PNL30MIN_BACK As Color = Loc_PNLCONTROL_BACK
    Private Loc_PNL3SEC_BACK As Color = Loc_PNLCONTROL_BACK
    Private Loc_PNL10SEC_BACK As Color = Loc_PNLCONTROL_BACK
    Private Loc_PNLKOKISTS_BACK As Color = Loc_PNLCONTROL_BACK

    ''' <summary>
    ''' The second palette mirrors the first field for field, so a new panel color needs an entry in
    ''' both sets.
    ''' </summary>
    Private Loc_FORMCOL_BACK2 As Color = Color.FromArgb(14, 14, 44)
    Private Loc_PNLMAINCOL_BACK2 As Color = Color.FromArgb(14, 14, 64)
    Private Loc_PNLCONTROL_BACK2 As Color = Color.Gray
    Private Loc_PNL30MIN_BACK2 As Color = Loc_PNLCONTROL_BACK2
    Private Loc_PNL3SEC_BACK2 As Color = Loc_PNLCONTROL_BACK2
    Private Loc_PNL10SEC_BACK2 As Color = Loc_PNLCONTROL_BACK2
    Private Loc_PNLKOKISTS_BACK2 As Color = Loc_PNLCONTROL_BACK2

    Private Loc_ALARMCOL_FOREALARM_C As Color = Color.Black
    Private Loc_ALARMCOL_FOREALARM_K As Color = Color.Black
    Private Loc_ALARMCOL_FOREALARM_G As Color = Color.Black
    Private Loc_ALARMCOL_BACKNORMAL As Color = Color.FromArgb(40, 40, 40)
    Private Loc_ALARMCOL_BACKALARM As Color = Color.Yellow
    Private Loc_ALARMCOL_BACKALARM_GK As Color = Color.Yellow
    Private Loc_ALARM1COL_FORE As Color = Color.FromArgb(120, 120, 120)
    Private Loc_ALARM2COL_FORE As Color = Color.FromArgb(120, 120, 0)
    Private Loc_ALARM3COL_FORE As Color = Color.FromArgb(160, 0, 0)

    Private Loc_CONNECTCOL_BACKNORMAL As Color = Color.LightGreen
    Private Loc_CONNECTCOL_FORENORMAL As Color = Color.FromArgb(0, 0, 140)
    Private Loc_CONNECTCOL_BACKOF As Color = Color.Black
    Private Loc_CONNECTCOL_FOREOF As Color = Color.Red
    Private Loc_CONNECTCOL_BACKON As Color = Color.Yellow
    Private Loc_CONNECTCOL_FOREON As Color = Color.Red
#End Region

    Private Loc_BlinkSelect As Integer = 0
    Private Loc_BlinkSelectLast As Integer = 0
    Private Loc_SystemCnt As Integer = 0
    Private Loc_SystemAutoUpdateCnt As Integer = 0
    Private Loc_BeLinksSendCycleCnt As Integer = 0
    ''' <summary>
    ''' Requested page numbering starts at 1, not 0, and the upper bound is taken from C_REQPAGEMAX
    ''' at construction.
    ''' </summary>
    Private Loc_BeLinksReqPage As Integer = 1   '(teiHENSU no KAISHI PAGE)
    Private Loc_BeLinksReqPageMax As Integer = C_REQPAGEMAX   '(WORK)
    Private Loc_SystemAutoConDisConCnt As Integer = 0
    Private Loc_BeLinksSendTimerCNT As Integer = 0
    Private Loc_TCPOPEN_REQUESTFlag As Integer = 0

    Private Loc_Connecting_Msg As String = "接続"
    Private Loc_NotConnect_Msg As String = "未接続"

    'フォントの定義
    Private pf9 As New Font("MS GOTHIC", 9)

    Private LoctmrBeLinksRECVCnt As Integer = 0    '通信繰返処理用カウント

    Private Loc_OverFlow As Integer = 0

    '---------------------------------------------------------
    '画面表示用電力量の伝文型からのストア
    Private Loc_dblDMDMax As Double = 0     '---最大需要
    Private Loc_dblCHUUI As Double = 0      '---注意値
    Private Loc_dblKEIKAI As Double = 0     '---警戒値
    Private Loc_dblGENKAI As Double = 0     '---厳禁値
    Private Loc_dblDMDVal As Double = 0     '---現需要値
    Private Loc_dblYSDMDVal As Double = 0   '---予測需要値
    '---------------------------------------------------------
#End Region

    ''' <summary>
    ''' The field initializers above have already run when this body starts, so InitializeComponent
    ''' sees the default colors and font.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' AndAlso skips the container when it was never created, and when disposing is False,
            ' so managed objects are not touched on that path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed even if releasing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

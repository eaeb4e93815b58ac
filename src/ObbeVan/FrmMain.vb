' Declares the state of the main form: WithEvents controls and context-menu items, a TCP client
' with its network stream and a receive-text field, two graph view objects, and integer and string
' constants for sizes, alarm levels, counts and a marker. No methods appear here, so every member
' only holds state or a fixed value. Option Explicit On makes every variable need a declaration
' before it is used.
Option Explicit On

Imports System.Net.Sockets

Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events, and each field stays Nothing
    ''' until a control is assigned to it.
    ''' </summary>
    Friend WithEvents chkMenu As System.Windows.Forms.CheckBox
    Friend WithEvents chkValue As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlarmGRP As System.Windows.Forms.CheckBox
    Friend WithEvents txtCONNECTSTS As System.Windows.Forms.TextBox
    Friend WithEvents lblDMDVal As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblRealDemand As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 時刻合わせToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 警報条件設定ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 警報制御ONOFF設定ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 警報制御率設定ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 基本設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 通信選択ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents COMポート設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TCPIP設定ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 接続ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 切断ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlPilot As System.Windows.Forms.Panel
    Friend WithEvents lblPilotSND As System.Windows.Forms.Label
    Friend WithEvents lblPilotRCV As System.Windows.Forms.Label
    Friend WithEvents chkValue2 As System.Windows.Forms.CheckBox

#Region "Constant"
    Const DispLogMax As Integer = 9000     '20150323 変更
    '背景pictureBox
    Private Const C_BACKPIC_X As Integer = 1008
    Private Const C_BACKPIC_Y As Integer = 650
    'コントロールパネル
    Private Const C_CONTROLPANEL_X As Integer = 76
    ''' <summary>
    ''' Both heights share the single X of 76, and YL exceeds YS by 105.
    ''' </summary>
    Private Const C_CONTROLPANEL_YS As Integer = 120
    Private Const C_CONTROLPANEL_YL As Integer = 225
    'Form
    Private Const Form_X As Integer = 1016
    Private Const Form_Y As Integer = 720

    Private Const Panel_X As Integer = 1008
    Private Const Panel_Y As Integer = 640



    Private Const C_PILOT_SNDRCV_DEFCNT As Integer = 1

#End Region
#Region "TCP/IP Variable"
    ''' <summary>
    ''' Both start as Nothing; a NetworkStream comes from GetStream on a connected TcpClient, so
    ''' objTcpClient must connect before objNetStream can be set.
    ''' </summary>
    Private objNetStream As NetworkStream
    Private objTcpClient As TcpClient
    ''' <summary>
    ''' As a form-level field, Loc_Rcv keeps its text between calls.
    ''' </summary>
    Private Loc_Rcv As String
#End Region
#Region "Module Field"
    ' Const Define
    Private Const C_Me As String = "DemandSurvei"

    ''' <summary>
    ''' Public, so other code can read them as FrmMain.GC_START_MSG and FrmMain.GC_END_MSG.
    ''' </summary>
    Public Const GC_START_MSG As String = "Start."
    Public Const GC_END_MSG As String = "End."

#End Region
#Region "Module Variable"
    ' 最小時・秒丸めグラフ処理用オブジェクト
    Private clsGraph As clsGraphView
    ''' <summary>
    ''' Both start as Nothing and must be created before any member is called on them.
    ''' </summary>
    Private clsGraphProgress As clsGraphProgressView

#End Region
#Region "form Color"
#End Region
#Region "form Color2"

#End Region
#Region "Alarm Color"

#End Region
#Region "Connect Color"

#End Region
#Region "Blink Switch Alarm"

    ''' <summary>
    ''' The levels rise 1, 2, 3 in order, so comparing them as integers ranks them.
    ''' </summary>
    Private Const C_KEIHOU_CHUUI As Integer = 1     '注意
    Private Const C_KEIHOU_KEIKAI As Integer = 2    '警戒 
    Private Const C_KEIHOU_GENKAI As Integer = 3    '限界
#End Region
#Region "System Counter"
    Private Const C_REQPAGEMAX As Integer = 9
#End Region
#Region "System Status"
#End Region
#Region "TimerSend Count"

    ''' <summary>
    ''' This count and C_TCPOPENREQ_CNT are both 30, but as separate constants either can change
    ''' alone.
    ''' </summary>
    Private Const C_TMRBeLinksSEND_RTNCNT As Integer = 30
#End Region
#Region "Timer TCP/IP Open Request Flag"
    Private Const C_TCPOPENREQ_CNT As Integer = 30
#End Region
#Region "TCP/IP COM ToolStripStatusReport"
    ''' <summary>
    ''' Being a Const String, it can serve as a Select Case label or in equality tests.
    ''' </summary>
    Private Const C_EVENT As String = "#EVENT#"
#End Region

    'デバッグライト表示用

End Class

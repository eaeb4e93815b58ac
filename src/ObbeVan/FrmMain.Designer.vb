Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSplitButton3 = New System.Windows.Forms.ToolStripSplitButton()
        Me.デマンドデータ取得ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.エコデータ取得既存スキップToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.エコデータ取得ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.生データ表示デマンドToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.生データ表示空調機ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.温度データ取得ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.生データ表示温度ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.履歴ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.電源履歴ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.デマンド履歴ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.通信履歴ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.変更設定履歴ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSplitButton4 = New System.Windows.Forms.ToolStripSplitButton()
        Me.CH毎比較グラフToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSplitButton2 = New System.Windows.Forms.ToolStripSplitButton()
        Me.親機時刻設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.空調機制御ONOFF設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.季節別制御設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.季節別制御設定簡易版ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.警報制御ONOFF設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.警報制御率設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.警報条件設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.順序制御設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.季節帯設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.季節別時間帯設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.季節別時間帯設定簡易版ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.子機設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.曜日制御実行設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.曜日制御データ設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.子機数設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.通信選択ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.COM設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TCPIP設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.メール基本設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.メール宛先設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.通信基本設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.表示基本設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.マスタデータ登録ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ロケーションマスタ登録ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.グループマスタ登録ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CHマスタ登録ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.マルチＧＲＰ設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlPicture = New System.Windows.Forms.Panel()
        Me.pnlPilot = New System.Windows.Forms.Panel()
        Me.lblPilotSND = New System.Windows.Forms.Label()
        Me.lblPilotRCV = New System.Windows.Forms.Label()
        Me.pnlOpePanel = New System.Windows.Forms.Panel()
        Me.pnlDEBUG = New System.Windows.Forms.Panel()
        Me.lblDBGTTL03 = New System.Windows.Forms.Label()
        Me.lblDBGTTL02 = New System.Windows.Forms.Label()
        Me.lblDBGTTL01 = New System.Windows.Forms.Label()
        Me.lblDispDebug4 = New System.Windows.Forms.Label()
        Me.lblDispDebug3 = New System.Windows.Forms.Label()
        Me.lblDispDebug2 = New System.Windows.Forms.Label()
        Me.lblDispDebug1 = New System.Windows.Forms.Label()
        Me.BtnSend = New System.Windows.Forms.Button()
        Me.txtSend = New System.Windows.Forms.TextBox()
        Me.txtPortNo = New System.Windows.Forms.TextBox()
        Me.txtIPAdr = New System.Windows.Forms.TextBox()
        Me.lblTitle3 = New System.Windows.Forms.Label()
        Me.cmbTCPRS232C = New System.Windows.Forms.ComboBox()
        Me.txtBaudRate = New System.Windows.Forms.TextBox()
        Me.lblTitle2 = New System.Windows.Forms.Label()
        Me.lblTitle1 = New System.Windows.Forms.Label()
        Me.txtRSComm = New System.Windows.Forms.TextBox()
        Me.lblRealDemand = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.pnl30Min = New System.Windows.Forms.Panel()
        Me.txtLimitGENKAI = New System.Windows.Forms.TextBox()
        Me.txtLimitKEIKAI = New System.Windows.Forms.TextBox()
        Me.txtLimitCHUUI = New System.Windows.Forms.TextBox()
        Me.lblAlm3 = New System.Windows.Forms.Label()
        Me.lblAlm2 = New System.Windows.Forms.Label()
        Me.lblAlm1 = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblDMDVal = New System.Windows.Forms.Label()
        Me.pnl10Sec = New System.Windows.Forms.Panel()
        Me.txtZan = New System.Windows.Forms.TextBox()
        Me.lblTitle04 = New System.Windows.Forms.Label()
        Me.txtYSVal = New System.Windows.Forms.TextBox()
        Me.txtDMVal = New System.Windows.Forms.TextBox()
        Me.lblTitle02 = New System.Windows.Forms.Label()
        Me.lblTitle01 = New System.Windows.Forms.Label()
        Me.txtCONNECTSTS = New System.Windows.Forms.TextBox()
        Me.picProgress = New System.Windows.Forms.PictureBox()
        Me.picGraph = New System.Windows.Forms.PictureBox()
        Me.pnlControlSub = New System.Windows.Forms.Panel()
        Me.btnDISP2 = New System.Windows.Forms.Button()
        Me.BtnRSClose2 = New System.Windows.Forms.Button()
        Me.BtnRSOpen2 = New System.Windows.Forms.Button()
        Me.BtnExit2 = New System.Windows.Forms.Button()
        Me.picBack = New System.Windows.Forms.PictureBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblStsLeft = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblSpace = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStsRight = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tmrTCP = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBlink = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSystem = New System.Windows.Forms.Timer(Me.components)
        Me.txtEventSystem = New System.Windows.Forms.TextBox()
        Me.tmrBeLinksRECV = New System.Windows.Forms.Timer(Me.components)
        Me.txtEventBeLinksRCV = New System.Windows.Forms.TextBox()
        Me.tmrBeLinksSEND = New System.Windows.Forms.Timer(Me.components)
        Me.txtEventBeLinksSND = New System.Windows.Forms.TextBox()
        Me.tmrOneTime = New System.Windows.Forms.Timer(Me.components)
        Me.txtDataUpdate = New System.Windows.Forms.TextBox()
        Me.SerialPortBeLinks = New System.IO.Ports.SerialPort(Me.components)
        Me.pnlControl = New System.Windows.Forms.Panel()
        Me.chkValue2 = New System.Windows.Forms.CheckBox()
        Me.chkMenu = New System.Windows.Forms.CheckBox()
        Me.chkValue = New System.Windows.Forms.CheckBox()
        Me.chkAlarmGRP = New System.Windows.Forms.CheckBox()
        Me.chkGraph = New System.Windows.Forms.CheckBox()
        Me.btnDISP = New System.Windows.Forms.Button()
        Me.BtnRSClose = New System.Windows.Forms.Button()
        Me.BtnRSOpen = New System.Windows.Forms.Button()
        Me.BtnExit = New System.Windows.Forms.Button()
        Me.txtEVENTCheckConDiscon = New System.Windows.Forms.TextBox()
        Me.txtEventTCP = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.時刻合わせToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.警報条件設定ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.警報制御ONOFF設定ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.警報制御率設定ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.基本設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.通信選択ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.COMポート設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TCPIP設定ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.接続ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.切断ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlPicture.SuspendLayout()
        Me.pnlPilot.SuspendLayout()
        Me.pnlOpePanel.SuspendLayout()
        Me.pnlDEBUG.SuspendLayout()
        Me.pnl30Min.SuspendLayout()
        Me.pnl10Sec.SuspendLayout()
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlControlSub.SuspendLayout()
        CType(Me.picBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.pnlControl.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.Green
        Me.ToolStrip1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripButton8, Me.ToolStripSplitButton3, Me.ToolStripSplitButton4, Me.ToolStripButton9, Me.ToolStripSplitButton2, Me.ToolStripSplitButton1, Me.ToolStripButton4, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1156, 45)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripButton5.ForeColor = System.Drawing.Color.Aqua
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(137, 42)
        Me.ToolStripButton5.Text = "空調機制御ON/OFF"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripButton6.ForeColor = System.Drawing.Color.Aqua
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(125, 42)
        Me.ToolStripButton6.Text = "通常制御率設定"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripButton7.ForeColor = System.Drawing.Color.Aqua
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(125, 42)
        Me.ToolStripButton7.Text = "警報制御ON/OFF"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripButton8.ForeColor = System.Drawing.Color.Aqua
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(125, 42)
        Me.ToolStripButton8.Text = "警報制御率設定"
        '
        'ToolStripSplitButton3
        '
        Me.ToolStripSplitButton3.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripSplitButton3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ToolStripSplitButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.デマンドデータ取得ToolStripMenuItem, Me.エコデータ取得既存スキップToolStripMenuItem, Me.エコデータ取得ToolStripMenuItem, Me.生データ表示デマンドToolStripMenuItem, Me.生データ表示空調機ToolStripMenuItem, Me.温度データ取得ToolStripMenuItem, Me.生データ表示温度ToolStripMenuItem, Me.履歴ToolStripMenuItem})
        Me.ToolStripSplitButton3.ForeColor = System.Drawing.Color.Aqua
        Me.ToolStripSplitButton3.Image = CType(resources.GetObject("ToolStripSplitButton3.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton3.Name = "ToolStripSplitButton3"
        Me.ToolStripSplitButton3.Size = New System.Drawing.Size(106, 42)
        Me.ToolStripSplitButton3.Text = "データ"
        '
        'デマンドデータ取得ToolStripMenuItem
        '
        Me.デマンドデータ取得ToolStripMenuItem.Name = "デマンドデータ取得ToolStripMenuItem"
        Me.デマンドデータ取得ToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.デマンドデータ取得ToolStripMenuItem.Text = "デマンドデータ取得"
        '
        'エコデータ取得既存スキップToolStripMenuItem
        '
        Me.エコデータ取得既存スキップToolStripMenuItem.Name = "エコデータ取得既存スキップToolStripMenuItem"
        Me.エコデータ取得既存スキップToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.エコデータ取得既存スキップToolStripMenuItem.Text = "エコデータ取得(既存スキップ)"
        '
        'エコデータ取得ToolStripMenuItem
        '
        Me.エコデータ取得ToolStripMenuItem.Name = "エコデータ取得ToolStripMenuItem"
        Me.エコデータ取得ToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.エコデータ取得ToolStripMenuItem.Text = "エコデータ取得"
        '
        '生データ表示デマンドToolStripMenuItem
        '
        Me.生データ表示デマンドToolStripMenuItem.Name = "生データ表示デマンドToolStripMenuItem"
        Me.生データ表示デマンドToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.生データ表示デマンドToolStripMenuItem.Text = "生データ表示(デマンド)"
        '
        '生データ表示空調機ToolStripMenuItem
        '
        Me.生データ表示空調機ToolStripMenuItem.Name = "生データ表示空調機ToolStripMenuItem"
        Me.生データ表示空調機ToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.生データ表示空調機ToolStripMenuItem.Text = "生データ表示(空調機)"
        '
        '温度データ取得ToolStripMenuItem
        '
        Me.温度データ取得ToolStripMenuItem.Name = "温度データ取得ToolStripMenuItem"
        Me.温度データ取得ToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.温度データ取得ToolStripMenuItem.Text = "温度データ取得"
        '
        '生データ表示温度ToolStripMenuItem
        '
        Me.生データ表示温度ToolStripMenuItem.Name = "生データ表示温度ToolStripMenuItem"
        Me.生データ表示温度ToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.生データ表示温度ToolStripMenuItem.Text = "温度データ表示"
        '
        '履歴ToolStripMenuItem
        '
        Me.履歴ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.電源履歴ToolStripMenuItem, Me.デマンド履歴ToolStripMenuItem, Me.通信履歴ToolStripMenuItem, Me.変更設定履歴ToolStripMenuItem})
        Me.履歴ToolStripMenuItem.Name = "履歴ToolStripMenuItem"
        Me.履歴ToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.履歴ToolStripMenuItem.Text = "履歴"
        '
        '電源履歴ToolStripMenuItem
        '
        Me.電源履歴ToolStripMenuItem.Name = "電源履歴ToolStripMenuItem"
        Me.電源履歴ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.電源履歴ToolStripMenuItem.Text = "電源履歴"
        '
        'デマンド履歴ToolStripMenuItem
        '
        Me.デマンド履歴ToolStripMenuItem.Name = "デマンド履歴ToolStripMenuItem"
        Me.デマンド履歴ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.デマンド履歴ToolStripMenuItem.Text = "デマンド警報履歴"
        '
        '通信履歴ToolStripMenuItem
        '
        Me.通信履歴ToolStripMenuItem.Name = "通信履歴ToolStripMenuItem"
        Me.通信履歴ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.通信履歴ToolStripMenuItem.Text = "通信エラー履歴"
        '
        '変更設定履歴ToolStripMenuItem
        '
        Me.変更設定履歴ToolStripMenuItem.Name = "変更設定履歴ToolStripMenuItem"
        Me.変更設定履歴ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.変更設定履歴ToolStripMenuItem.Text = "変更設定履歴"
        '
        'ToolStripSplitButton4
        '
        Me.ToolStripSplitButton4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CH毎比較グラフToolStripMenuItem})
        Me.ToolStripSplitButton4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolStripSplitButton4.Image = CType(resources.GetObject("ToolStripSplitButton4.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton4.Name = "ToolStripSplitButton4"
        Me.ToolStripSplitButton4.Size = New System.Drawing.Size(106, 42)
        Me.ToolStripSplitButton4.Text = "グラフ"
        '
        'CH毎比較グラフToolStripMenuItem
        '
        Me.CH毎比較グラフToolStripMenuItem.Name = "CH毎比較グラフToolStripMenuItem"
        Me.CH毎比較グラフToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.CH毎比較グラフToolStripMenuItem.Text = "CH毎比較グラフ"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(128, 42)
        Me.ToolStripButton9.Text = "アナライズ"
        '
        'ToolStripSplitButton2
        '
        Me.ToolStripSplitButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStripSplitButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.親機時刻設定ToolStripMenuItem, Me.空調機制御ONOFF設定ToolStripMenuItem, Me.季節別制御設定ToolStripMenuItem, Me.季節別制御設定簡易版ToolStripMenuItem, Me.警報制御ONOFF設定ToolStripMenuItem, Me.警報制御率設定ToolStripMenuItem, Me.警報条件設定ToolStripMenuItem, Me.順序制御設定ToolStripMenuItem, Me.季節帯設定ToolStripMenuItem, Me.季節別時間帯設定ToolStripMenuItem, Me.季節別時間帯設定簡易版ToolStripMenuItem, Me.子機設定ToolStripMenuItem, Me.曜日制御実行設定ToolStripMenuItem, Me.曜日制御データ設定ToolStripMenuItem})
        Me.ToolStripSplitButton2.ForeColor = System.Drawing.Color.Aqua
        Me.ToolStripSplitButton2.Image = CType(resources.GetObject("ToolStripSplitButton2.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton2.Name = "ToolStripSplitButton2"
        Me.ToolStripSplitButton2.Size = New System.Drawing.Size(89, 42)
        Me.ToolStripSplitButton2.Text = "設定"
        '
        '親機時刻設定ToolStripMenuItem
        '
        Me.親機時刻設定ToolStripMenuItem.Name = "親機時刻設定ToolStripMenuItem"
        Me.親機時刻設定ToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.親機時刻設定ToolStripMenuItem.Text = "親機時刻設定"
        '
        '空調機制御ONOFF設定ToolStripMenuItem
        '
        Me.空調機制御ONOFF設定ToolStripMenuItem.Name = "空調機制御ONOFF設定ToolStripMenuItem"
        Me.空調機制御ONOFF設定ToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.空調機制御ONOFF設定ToolStripMenuItem.Text = "空調機制御ON/OFF設定"
        '
        '季節別制御設定ToolStripMenuItem
        '
        Me.季節別制御設定ToolStripMenuItem.Name = "季節別制御設定ToolStripMenuItem"
        Me.季節別制御設定ToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.季節別制御設定ToolStripMenuItem.Text = "季節別制御設定/通常設定"
        '
        '季節別制御設定簡易版ToolStripMenuItem
        '
        Me.季節別制御設定簡易版ToolStripMenuItem.Name = "季節別制御設定簡易版ToolStripMenuItem"
        Me.季節別制御設定簡易版ToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.季節別制御設定簡易版ToolStripMenuItem.Text = "季節別制御設定(簡易版)"
        '
        '警報制御ONOFF設定ToolStripMenuItem
        '
        Me.警報制御ONOFF設定ToolStripMenuItem.Name = "警報制御ONOFF設定ToolStripMenuItem"
        Me.警報制御ONOFF設定ToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.警報制御ONOFF設定ToolStripMenuItem.Text = "警報制御ON/OFF設定"
        '
        '警報制御率設定ToolStripMenuItem
        '
        Me.警報制御率設定ToolStripMenuItem.Name = "警報制御率設定ToolStripMenuItem"
        Me.警報制御率設定ToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.警報制御率設定ToolStripMenuItem.Text = "警報制御率設定"
        '
        '警報条件設定ToolStripMenuItem
        '
        Me.警報条件設定ToolStripMenuItem.Name = "警報条件設定ToolStripMenuItem"
        Me.警報条件設定ToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.警報条件設定ToolStripMenuItem.Text = "警報条件設定"
        '
        '順序制御設定ToolStripMenuItem
        '
        Me.順序制御設定ToolStripMenuItem.Name = "順序制御設定ToolStripMenuItem"
        Me.順序制御設定ToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.順序制御設定ToolStripMenuItem.Text = "順序制御設定"
        '
        '季節帯設定ToolStripMenuItem
        '
        Me.季節帯設定ToolStripMenuItem.Name = "季節帯設定ToolStripMenuItem"
        Me.季節帯設定ToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.季節帯設定ToolStripMenuItem.Text = "季節帯設定"
        '
        '季節別時間帯設定ToolStripMenuItem
        '
        Me.季節別時間帯設定ToolStripMenuItem.Name = "季節別時間帯設定ToolStripMenuItem"
        Me.季節別時間帯設定ToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.季節別時間帯設定ToolStripMenuItem.Text = "季節別時間帯設定"
        '
        '季節別時間帯設定簡易版ToolStripMenuItem
        '
        Me.季節別時間帯設定簡易版ToolStripMenuItem.Name = "季節別時間帯設定簡易版ToolStripMenuItem"
        Me.季節別時間帯設定簡易版ToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.季節別時間帯設定簡易版ToolStripMenuItem.Text = "季節別時間帯設定(簡易版)"
        '
        '子機設定ToolStripMenuItem
        '
        Me.子機設定ToolStripMenuItem.Name = "子機設定ToolStripMenuItem"
        Me.子機設定ToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.子機設定ToolStripMenuItem.Text = "子機設定変更"
        '
        '曜日制御実行設定ToolStripMenuItem
        '
        Me.曜日制御実行設定ToolStripMenuItem.Name = "曜日制御実行設定ToolStripMenuItem"
        Me.曜日制御実行設定ToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.曜日制御実行設定ToolStripMenuItem.Text = "曜日制御実行設定"
        '
        '曜日制御データ設定ToolStripMenuItem
        '
        Me.曜日制御データ設定ToolStripMenuItem.Name = "曜日制御データ設定ToolStripMenuItem"
        Me.曜日制御データ設定ToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.曜日制御データ設定ToolStripMenuItem.Text = "曜日制御データ設定"
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.子機数設定ToolStripMenuItem, Me.通信選択ToolStripMenuItem, Me.COM設定ToolStripMenuItem, Me.TCPIP設定ToolStripMenuItem, Me.メール基本設定ToolStripMenuItem, Me.メール宛先設定ToolStripMenuItem, Me.通信基本設定ToolStripMenuItem, Me.表示基本設定ToolStripMenuItem, Me.マスタデータ登録ToolStripMenuItem, Me.マルチＧＲＰ設定ToolStripMenuItem})
        Me.ToolStripSplitButton1.ForeColor = System.Drawing.Color.Aqua
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(123, 42)
        Me.ToolStripSplitButton1.Text = "基本設定"
        '
        '子機数設定ToolStripMenuItem
        '
        Me.子機数設定ToolStripMenuItem.Name = "子機数設定ToolStripMenuItem"
        Me.子機数設定ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.子機数設定ToolStripMenuItem.Text = "基本設定"
        '
        '通信選択ToolStripMenuItem
        '
        Me.通信選択ToolStripMenuItem.Name = "通信選択ToolStripMenuItem"
        Me.通信選択ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.通信選択ToolStripMenuItem.Text = "通信選択"
        '
        'COM設定ToolStripMenuItem
        '
        Me.COM設定ToolStripMenuItem.Name = "COM設定ToolStripMenuItem"
        Me.COM設定ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.COM設定ToolStripMenuItem.Text = "COMポート設定"
        '
        'TCPIP設定ToolStripMenuItem
        '
        Me.TCPIP設定ToolStripMenuItem.Name = "TCPIP設定ToolStripMenuItem"
        Me.TCPIP設定ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.TCPIP設定ToolStripMenuItem.Text = "TCP/IP設定"
        '
        'メール基本設定ToolStripMenuItem
        '
        Me.メール基本設定ToolStripMenuItem.Name = "メール基本設定ToolStripMenuItem"
        Me.メール基本設定ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.メール基本設定ToolStripMenuItem.Text = "メール基本設定"
        '
        'メール宛先設定ToolStripMenuItem
        '
        Me.メール宛先設定ToolStripMenuItem.Name = "メール宛先設定ToolStripMenuItem"
        Me.メール宛先設定ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.メール宛先設定ToolStripMenuItem.Text = "メール宛先設定"
        '
        '通信基本設定ToolStripMenuItem
        '
        Me.通信基本設定ToolStripMenuItem.Name = "通信基本設定ToolStripMenuItem"
        Me.通信基本設定ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.通信基本設定ToolStripMenuItem.Text = "通信基本設定"
        '
        '表示基本設定ToolStripMenuItem
        '
        Me.表示基本設定ToolStripMenuItem.Name = "表示基本設定ToolStripMenuItem"
        Me.表示基本設定ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.表示基本設定ToolStripMenuItem.Text = "表示基本設定"
        '
        'マスタデータ登録ToolStripMenuItem
        '
        Me.マスタデータ登録ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ロケーションマスタ登録ToolStripMenuItem, Me.グループマスタ登録ToolStripMenuItem, Me.CHマスタ登録ToolStripMenuItem})
        Me.マスタデータ登録ToolStripMenuItem.Name = "マスタデータ登録ToolStripMenuItem"
        Me.マスタデータ登録ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.マスタデータ登録ToolStripMenuItem.Text = "マスタデータ登録"
        '
        'ロケーションマスタ登録ToolStripMenuItem
        '
        Me.ロケーションマスタ登録ToolStripMenuItem.Name = "ロケーションマスタ登録ToolStripMenuItem"
        Me.ロケーションマスタ登録ToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.ロケーションマスタ登録ToolStripMenuItem.Text = "ロケーションマスタ登録"
        '
        'グループマスタ登録ToolStripMenuItem
        '
        Me.グループマスタ登録ToolStripMenuItem.Name = "グループマスタ登録ToolStripMenuItem"
        Me.グループマスタ登録ToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.グループマスタ登録ToolStripMenuItem.Text = "グループマスタ登録"
        '
        'CHマスタ登録ToolStripMenuItem
        '
        Me.CHマスタ登録ToolStripMenuItem.Name = "CHマスタ登録ToolStripMenuItem"
        Me.CHマスタ登録ToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.CHマスタ登録ToolStripMenuItem.Text = "CHマスタ登録"
        '
        'マルチＧＲＰ設定ToolStripMenuItem
        '
        Me.マルチＧＲＰ設定ToolStripMenuItem.Name = "マルチＧＲＰ設定ToolStripMenuItem"
        Me.マルチＧＲＰ設定ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.マルチＧＲＰ設定ToolStripMenuItem.Text = "マルチGRP設定"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(36, 42)
        Me.ToolStripButton4.Text = "メール送信テスト"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton2.Text = "接続"
        Me.ToolStripButton2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton3.Text = "切断"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton1.Text = "終了"
        Me.ToolStripButton1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Gray
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.pnlPicture)
        Me.pnlMain.Location = New System.Drawing.Point(3, 44)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(932, 658)
        Me.pnlMain.TabIndex = 1
        '
        'pnlPicture
        '
        Me.pnlPicture.BackColor = System.Drawing.Color.Brown
        Me.pnlPicture.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPicture.Controls.Add(Me.pnlPilot)
        Me.pnlPicture.Controls.Add(Me.pnlOpePanel)
        Me.pnlPicture.Controls.Add(Me.lblRealDemand)
        Me.pnlPicture.Controls.Add(Me.lblTime)
        Me.pnlPicture.Controls.Add(Me.pnl30Min)
        Me.pnlPicture.Controls.Add(Me.lblDate)
        Me.pnlPicture.Controls.Add(Me.lblDMDVal)
        Me.pnlPicture.Controls.Add(Me.pnl10Sec)
        Me.pnlPicture.Controls.Add(Me.txtCONNECTSTS)
        Me.pnlPicture.Controls.Add(Me.picProgress)
        Me.pnlPicture.Controls.Add(Me.picGraph)
        Me.pnlPicture.Controls.Add(Me.pnlControlSub)
        Me.pnlPicture.Controls.Add(Me.picBack)
        Me.pnlPicture.Location = New System.Drawing.Point(-1, -3)
        Me.pnlPicture.Name = "pnlPicture"
        Me.pnlPicture.Size = New System.Drawing.Size(C_BACKPIC_X, C_BACKPIC_Y)
        Me.pnlPicture.TabIndex = 55
        '
        'pnlPilot
        '
        Me.pnlPilot.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlPilot.Controls.Add(Me.lblPilotSND)
        Me.pnlPilot.Controls.Add(Me.lblPilotRCV)
        Me.pnlPilot.Location = New System.Drawing.Point(857, 309)
        Me.pnlPilot.Name = "pnlPilot"
        Me.pnlPilot.Size = New System.Drawing.Size(37, 18)
        Me.pnlPilot.TabIndex = 62
        '
        'lblPilotSND
        '
        Me.lblPilotSND.AutoSize = True
        Me.lblPilotSND.ForeColor = System.Drawing.Color.LimeGreen
        Me.lblPilotSND.Location = New System.Drawing.Point(19, 4)
        Me.lblPilotSND.Name = "lblPilotSND"
        Me.lblPilotSND.Size = New System.Drawing.Size(17, 12)
        Me.lblPilotSND.TabIndex = 1
        Me.lblPilotSND.Text = "●"
        '
        'lblPilotRCV
        '
        Me.lblPilotRCV.AutoSize = True
        Me.lblPilotRCV.ForeColor = System.Drawing.Color.Yellow
        Me.lblPilotRCV.Location = New System.Drawing.Point(3, 4)
        Me.lblPilotRCV.Name = "lblPilotRCV"
        Me.lblPilotRCV.Size = New System.Drawing.Size(17, 12)
        Me.lblPilotRCV.TabIndex = 0
        Me.lblPilotRCV.Text = "●"
        '
        'pnlOpePanel
        '
        Me.pnlOpePanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlOpePanel.Controls.Add(Me.pnlDEBUG)
        Me.pnlOpePanel.Controls.Add(Me.BtnSend)
        Me.pnlOpePanel.Controls.Add(Me.txtSend)
        Me.pnlOpePanel.Controls.Add(Me.txtPortNo)
        Me.pnlOpePanel.Controls.Add(Me.txtIPAdr)
        Me.pnlOpePanel.Controls.Add(Me.lblTitle3)
        Me.pnlOpePanel.Controls.Add(Me.cmbTCPRS232C)
        Me.pnlOpePanel.Controls.Add(Me.txtBaudRate)
        Me.pnlOpePanel.Controls.Add(Me.lblTitle2)
        Me.pnlOpePanel.Controls.Add(Me.lblTitle1)
        Me.pnlOpePanel.Controls.Add(Me.txtRSComm)
        Me.pnlOpePanel.Location = New System.Drawing.Point(420, 373)
        Me.pnlOpePanel.Name = "pnlOpePanel"
        Me.pnlOpePanel.Size = New System.Drawing.Size(200, 176)
        Me.pnlOpePanel.TabIndex = 2
        '
        'pnlDEBUG
        '
        Me.pnlDEBUG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDEBUG.Controls.Add(Me.lblDBGTTL03)
        Me.pnlDEBUG.Controls.Add(Me.lblDBGTTL02)
        Me.pnlDEBUG.Controls.Add(Me.lblDBGTTL01)
        Me.pnlDEBUG.Controls.Add(Me.lblDispDebug4)
        Me.pnlDEBUG.Controls.Add(Me.lblDispDebug3)
        Me.pnlDEBUG.Controls.Add(Me.lblDispDebug2)
        Me.pnlDEBUG.Controls.Add(Me.lblDispDebug1)
        Me.pnlDEBUG.Location = New System.Drawing.Point(5, 90)
        Me.pnlDEBUG.Name = "pnlDEBUG"
        Me.pnlDEBUG.Size = New System.Drawing.Size(188, 79)
        Me.pnlDEBUG.TabIndex = 58
        '
        'lblDBGTTL03
        '
        Me.lblDBGTTL03.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDBGTTL03.Location = New System.Drawing.Point(111, 28)
        Me.lblDBGTTL03.Name = "lblDBGTTL03"
        Me.lblDBGTTL03.Size = New System.Drawing.Size(64, 12)
        Me.lblDBGTTL03.TabIndex = 51
        Me.lblDBGTTL03.Text = "G_DMWatchS"
        Me.lblDBGTTL03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDBGTTL02
        '
        Me.lblDBGTTL02.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDBGTTL02.Location = New System.Drawing.Point(6, 28)
        Me.lblDBGTTL02.Name = "lblDBGTTL02"
        Me.lblDBGTTL02.Size = New System.Drawing.Size(59, 12)
        Me.lblDBGTTL02.TabIndex = 50
        Me.lblDBGTTL02.Text = "G_DMWatch"
        Me.lblDBGTTL02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDBGTTL01
        '
        Me.lblDBGTTL01.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDBGTTL01.Location = New System.Drawing.Point(68, 28)
        Me.lblDBGTTL01.Name = "lblDBGTTL01"
        Me.lblDBGTTL01.Size = New System.Drawing.Size(40, 12)
        Me.lblDBGTTL01.TabIndex = 49
        Me.lblDBGTTL01.Text = "Total"
        Me.lblDBGTTL01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDispDebug4
        '
        Me.lblDispDebug4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDispDebug4.Location = New System.Drawing.Point(53, 57)
        Me.lblDispDebug4.Name = "lblDispDebug4"
        Me.lblDispDebug4.Size = New System.Drawing.Size(123, 12)
        Me.lblDispDebug4.TabIndex = 48
        Me.lblDispDebug4.Text = "99999999"
        Me.lblDispDebug4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDispDebug3
        '
        Me.lblDispDebug3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDispDebug3.Location = New System.Drawing.Point(5, 42)
        Me.lblDispDebug3.Name = "lblDispDebug3"
        Me.lblDispDebug3.Size = New System.Drawing.Size(134, 12)
        Me.lblDispDebug3.TabIndex = 47
        Me.lblDispDebug3.Text = "99999999"
        Me.lblDispDebug3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDispDebug2
        '
        Me.lblDispDebug2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDispDebug2.Location = New System.Drawing.Point(94, 6)
        Me.lblDispDebug2.Name = "lblDispDebug2"
        Me.lblDispDebug2.Size = New System.Drawing.Size(83, 12)
        Me.lblDispDebug2.TabIndex = 46
        Me.lblDispDebug2.Text = "99999999"
        Me.lblDispDebug2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDispDebug1
        '
        Me.lblDispDebug1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDispDebug1.Location = New System.Drawing.Point(5, 6)
        Me.lblDispDebug1.Name = "lblDispDebug1"
        Me.lblDispDebug1.Size = New System.Drawing.Size(83, 12)
        Me.lblDispDebug1.TabIndex = 45
        Me.lblDispDebug1.Text = "99999999"
        Me.lblDispDebug1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnSend
        '
        Me.BtnSend.BackColor = System.Drawing.Color.Silver
        Me.BtnSend.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnSend.Location = New System.Drawing.Point(148, 65)
        Me.BtnSend.Name = "BtnSend"
        Me.BtnSend.Size = New System.Drawing.Size(46, 23)
        Me.BtnSend.TabIndex = 57
        Me.BtnSend.Text = "送信"
        Me.BtnSend.UseVisualStyleBackColor = False
        '
        'txtSend
        '
        Me.txtSend.BackColor = System.Drawing.Color.Silver
        Me.txtSend.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSend.Location = New System.Drawing.Point(3, 66)
        Me.txtSend.Name = "txtSend"
        Me.txtSend.Size = New System.Drawing.Size(146, 20)
        Me.txtSend.TabIndex = 56
        '
        'txtPortNo
        '
        Me.txtPortNo.BackColor = System.Drawing.Color.Silver
        Me.txtPortNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPortNo.ForeColor = System.Drawing.Color.Gray
        Me.txtPortNo.Location = New System.Drawing.Point(142, 25)
        Me.txtPortNo.Name = "txtPortNo"
        Me.txtPortNo.Size = New System.Drawing.Size(51, 19)
        Me.txtPortNo.TabIndex = 55
        Me.txtPortNo.Text = "50000"
        Me.txtPortNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIPAdr
        '
        Me.txtIPAdr.BackColor = System.Drawing.Color.Silver
        Me.txtIPAdr.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIPAdr.ForeColor = System.Drawing.Color.Gray
        Me.txtIPAdr.Location = New System.Drawing.Point(46, 25)
        Me.txtIPAdr.Name = "txtIPAdr"
        Me.txtIPAdr.Size = New System.Drawing.Size(96, 19)
        Me.txtIPAdr.TabIndex = 54
        Me.txtIPAdr.Text = "192.168.1.200"
        '
        'lblTitle3
        '
        Me.lblTitle3.AutoSize = True
        Me.lblTitle3.ForeColor = System.Drawing.Color.White
        Me.lblTitle3.Location = New System.Drawing.Point(2, 27)
        Me.lblTitle3.Name = "lblTitle3"
        Me.lblTitle3.Size = New System.Drawing.Size(41, 12)
        Me.lblTitle3.TabIndex = 53
        Me.lblTitle3.Text = "TCP/IP"
        '
        'cmbTCPRS232C
        '
        Me.cmbTCPRS232C.BackColor = System.Drawing.Color.Silver
        Me.cmbTCPRS232C.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTCPRS232C.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTCPRS232C.ForeColor = System.Drawing.Color.Gray
        Me.cmbTCPRS232C.FormattingEnabled = True
        Me.cmbTCPRS232C.Location = New System.Drawing.Point(3, 3)
        Me.cmbTCPRS232C.Name = "cmbTCPRS232C"
        Me.cmbTCPRS232C.Size = New System.Drawing.Size(189, 20)
        Me.cmbTCPRS232C.TabIndex = 52
        '
        'txtBaudRate
        '
        Me.txtBaudRate.BackColor = System.Drawing.Color.Silver
        Me.txtBaudRate.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBaudRate.ForeColor = System.Drawing.Color.Gray
        Me.txtBaudRate.Location = New System.Drawing.Point(148, 46)
        Me.txtBaudRate.Name = "txtBaudRate"
        Me.txtBaudRate.Size = New System.Drawing.Size(45, 19)
        Me.txtBaudRate.TabIndex = 51
        Me.txtBaudRate.Text = "38400"
        Me.txtBaudRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTitle2
        '
        Me.lblTitle2.AutoSize = True
        Me.lblTitle2.ForeColor = System.Drawing.Color.White
        Me.lblTitle2.Location = New System.Drawing.Point(92, 50)
        Me.lblTitle2.Name = "lblTitle2"
        Me.lblTitle2.Size = New System.Drawing.Size(53, 12)
        Me.lblTitle2.TabIndex = 50
        Me.lblTitle2.Text = "BaudRate"
        '
        'lblTitle1
        '
        Me.lblTitle1.AutoSize = True
        Me.lblTitle1.ForeColor = System.Drawing.Color.White
        Me.lblTitle1.Location = New System.Drawing.Point(5, 48)
        Me.lblTitle1.Name = "lblTitle1"
        Me.lblTitle1.Size = New System.Drawing.Size(23, 12)
        Me.lblTitle1.TabIndex = 49
        Me.lblTitle1.Text = "COM"
        '
        'txtRSComm
        '
        Me.txtRSComm.BackColor = System.Drawing.Color.Silver
        Me.txtRSComm.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRSComm.ForeColor = System.Drawing.Color.Gray
        Me.txtRSComm.Location = New System.Drawing.Point(32, 44)
        Me.txtRSComm.Name = "txtRSComm"
        Me.txtRSComm.Size = New System.Drawing.Size(46, 19)
        Me.txtRSComm.TabIndex = 48
        Me.txtRSComm.Text = "COM6"
        '
        'lblRealDemand
        '
        Me.lblRealDemand.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRealDemand.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRealDemand.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblRealDemand.Location = New System.Drawing.Point(704, 373)
        Me.lblRealDemand.Name = "lblRealDemand"
        Me.lblRealDemand.Size = New System.Drawing.Size(108, 16)
        Me.lblRealDemand.TabIndex = 61
        Me.lblRealDemand.Text = "実デマンド"
        Me.lblRealDemand.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTime.Location = New System.Drawing.Point(673, 306)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(77, 23)
        Me.lblTime.TabIndex = 60
        Me.lblTime.Text = "16:37:00"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnl30Min
        '
        Me.pnl30Min.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl30Min.Controls.Add(Me.txtLimitGENKAI)
        Me.pnl30Min.Controls.Add(Me.txtLimitKEIKAI)
        Me.pnl30Min.Controls.Add(Me.txtLimitCHUUI)
        Me.pnl30Min.Controls.Add(Me.lblAlm3)
        Me.pnl30Min.Controls.Add(Me.lblAlm2)
        Me.pnl30Min.Controls.Add(Me.lblAlm1)
        Me.pnl30Min.Location = New System.Drawing.Point(59, 373)
        Me.pnl30Min.Name = "pnl30Min"
        Me.pnl30Min.Size = New System.Drawing.Size(140, 160)
        Me.pnl30Min.TabIndex = 57
        Me.pnl30Min.Tag = ""
        '
        'txtLimitGENKAI
        '
        Me.txtLimitGENKAI.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtLimitGENKAI.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtLimitGENKAI.ForeColor = System.Drawing.Color.Silver
        Me.txtLimitGENKAI.Location = New System.Drawing.Point(3, 132)
        Me.txtLimitGENKAI.Name = "txtLimitGENKAI"
        Me.txtLimitGENKAI.ReadOnly = True
        Me.txtLimitGENKAI.Size = New System.Drawing.Size(130, 23)
        Me.txtLimitGENKAI.TabIndex = 48
        Me.txtLimitGENKAI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimitKEIKAI
        '
        Me.txtLimitKEIKAI.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtLimitKEIKAI.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtLimitKEIKAI.ForeColor = System.Drawing.Color.Silver
        Me.txtLimitKEIKAI.Location = New System.Drawing.Point(3, 85)
        Me.txtLimitKEIKAI.Name = "txtLimitKEIKAI"
        Me.txtLimitKEIKAI.ReadOnly = True
        Me.txtLimitKEIKAI.Size = New System.Drawing.Size(130, 23)
        Me.txtLimitKEIKAI.TabIndex = 47
        Me.txtLimitKEIKAI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimitCHUUI
        '
        Me.txtLimitCHUUI.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtLimitCHUUI.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtLimitCHUUI.ForeColor = System.Drawing.Color.Silver
        Me.txtLimitCHUUI.Location = New System.Drawing.Point(3, 38)
        Me.txtLimitCHUUI.Name = "txtLimitCHUUI"
        Me.txtLimitCHUUI.ReadOnly = True
        Me.txtLimitCHUUI.Size = New System.Drawing.Size(130, 23)
        Me.txtLimitCHUUI.TabIndex = 46
        Me.txtLimitCHUUI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblAlm3
        '
        Me.lblAlm3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAlm3.ForeColor = System.Drawing.Color.White
        Me.lblAlm3.Location = New System.Drawing.Point(3, 108)
        Me.lblAlm3.Name = "lblAlm3"
        Me.lblAlm3.Size = New System.Drawing.Size(129, 22)
        Me.lblAlm3.TabIndex = 37
        Me.lblAlm3.Text = "限界　警報"
        Me.lblAlm3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAlm2
        '
        Me.lblAlm2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAlm2.ForeColor = System.Drawing.Color.White
        Me.lblAlm2.Location = New System.Drawing.Point(3, 61)
        Me.lblAlm2.Name = "lblAlm2"
        Me.lblAlm2.Size = New System.Drawing.Size(129, 22)
        Me.lblAlm2.TabIndex = 36
        Me.lblAlm2.Text = "警戒　警報"
        Me.lblAlm2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAlm1
        '
        Me.lblAlm1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAlm1.ForeColor = System.Drawing.Color.White
        Me.lblAlm1.Location = New System.Drawing.Point(3, 14)
        Me.lblAlm1.Name = "lblAlm1"
        Me.lblAlm1.Size = New System.Drawing.Size(129, 22)
        Me.lblAlm1.TabIndex = 35
        Me.lblAlm1.Text = "注意　警報"
        Me.lblAlm1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDate.Location = New System.Drawing.Point(575, 307)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(91, 23)
        Me.lblDate.TabIndex = 59
        Me.lblDate.Text = " 2017/11/06"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDMDVal
        '
        Me.lblDMDVal.BackColor = System.Drawing.Color.Transparent
        Me.lblDMDVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDMDVal.Font = New System.Drawing.Font("メイリオ", 27.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDMDVal.ForeColor = System.Drawing.Color.White
        Me.lblDMDVal.Location = New System.Drawing.Point(626, 391)
        Me.lblDMDVal.Name = "lblDMDVal"
        Me.lblDMDVal.Size = New System.Drawing.Size(268, 44)
        Me.lblDMDVal.TabIndex = 58
        Me.lblDMDVal.Text = "999999999"
        Me.lblDMDVal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnl10Sec
        '
        Me.pnl10Sec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl10Sec.Controls.Add(Me.txtZan)
        Me.pnl10Sec.Controls.Add(Me.lblTitle04)
        Me.pnl10Sec.Controls.Add(Me.txtYSVal)
        Me.pnl10Sec.Controls.Add(Me.txtDMVal)
        Me.pnl10Sec.Controls.Add(Me.lblTitle02)
        Me.pnl10Sec.Controls.Add(Me.lblTitle01)
        Me.pnl10Sec.Location = New System.Drawing.Point(697, 439)
        Me.pnl10Sec.Name = "pnl10Sec"
        Me.pnl10Sec.Size = New System.Drawing.Size(129, 99)
        Me.pnl10Sec.TabIndex = 52
        Me.pnl10Sec.Visible = False
        '
        'txtZan
        '
        Me.txtZan.BackColor = System.Drawing.Color.Black
        Me.txtZan.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtZan.ForeColor = System.Drawing.Color.Silver
        Me.txtZan.Location = New System.Drawing.Point(16, 69)
        Me.txtZan.Name = "txtZan"
        Me.txtZan.Size = New System.Drawing.Size(99, 20)
        Me.txtZan.TabIndex = 41
        Me.txtZan.Text = "99999998"
        Me.txtZan.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTitle04
        '
        Me.lblTitle04.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitle04.Location = New System.Drawing.Point(10, 51)
        Me.lblTitle04.Name = "lblTitle04"
        Me.lblTitle04.Size = New System.Drawing.Size(108, 16)
        Me.lblTitle04.TabIndex = 27
        Me.lblTitle04.Text = "残時間"
        Me.lblTitle04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtYSVal
        '
        Me.txtYSVal.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtYSVal.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtYSVal.ForeColor = System.Drawing.Color.White
        Me.txtYSVal.Location = New System.Drawing.Point(18, 22)
        Me.txtYSVal.Name = "txtYSVal"
        Me.txtYSVal.Size = New System.Drawing.Size(91, 20)
        Me.txtYSVal.TabIndex = 23
        Me.txtYSVal.Text = "999999999"
        Me.txtYSVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDMVal
        '
        Me.txtDMVal.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtDMVal.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDMVal.ForeColor = System.Drawing.Color.White
        Me.txtDMVal.Location = New System.Drawing.Point(3, 130)
        Me.txtDMVal.Name = "txtDMVal"
        Me.txtDMVal.Size = New System.Drawing.Size(122, 26)
        Me.txtDMVal.TabIndex = 22
        Me.txtDMVal.Text = "999999999"
        Me.txtDMVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTitle02
        '
        Me.lblTitle02.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitle02.Location = New System.Drawing.Point(7, 5)
        Me.lblTitle02.Name = "lblTitle02"
        Me.lblTitle02.Size = New System.Drawing.Size(108, 13)
        Me.lblTitle02.TabIndex = 21
        Me.lblTitle02.Text = "予測デマンド"
        Me.lblTitle02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle01
        '
        Me.lblTitle01.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitle01.Location = New System.Drawing.Point(10, 114)
        Me.lblTitle01.Name = "lblTitle01"
        Me.lblTitle01.Size = New System.Drawing.Size(108, 13)
        Me.lblTitle01.TabIndex = 20
        Me.lblTitle01.Text = "実デマンド"
        Me.lblTitle01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCONNECTSTS
        '
        Me.txtCONNECTSTS.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCONNECTSTS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCONNECTSTS.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCONNECTSTS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCONNECTSTS.Location = New System.Drawing.Point(666, 11)
        Me.txtCONNECTSTS.Name = "txtCONNECTSTS"
        Me.txtCONNECTSTS.ReadOnly = True
        Me.txtCONNECTSTS.Size = New System.Drawing.Size(70, 18)
        Me.txtCONNECTSTS.TabIndex = 57
        Me.txtCONNECTSTS.Text = "未接続"
        Me.txtCONNECTSTS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'picProgress
        '
        Me.picProgress.BackColor = System.Drawing.Color.Cyan
        Me.picProgress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picProgress.Location = New System.Drawing.Point(285, 307)
        Me.picProgress.Name = "picProgress"
        Me.picProgress.Size = New System.Drawing.Size(170, 271)
        Me.picProgress.TabIndex = 56
        Me.picProgress.TabStop = False
        '
        'picGraph
        '
        Me.picGraph.BackColor = System.Drawing.Color.Black
        Me.picGraph.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGraph.Location = New System.Drawing.Point(4, 4)
        Me.picGraph.Name = "picGraph"
        Me.picGraph.Size = New System.Drawing.Size(226, 103)
        Me.picGraph.TabIndex = 54
        Me.picGraph.TabStop = False
        Me.picGraph.Visible = False
        '
        'pnlControlSub
        '
        Me.pnlControlSub.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlControlSub.Controls.Add(Me.btnDISP2)
        Me.pnlControlSub.Controls.Add(Me.BtnRSClose2)
        Me.pnlControlSub.Controls.Add(Me.BtnRSOpen2)
        Me.pnlControlSub.Controls.Add(Me.BtnExit2)
        Me.pnlControlSub.Location = New System.Drawing.Point(4, 332)
        Me.pnlControlSub.Name = "pnlControlSub"
        Me.pnlControlSub.Size = New System.Drawing.Size(182, 35)
        Me.pnlControlSub.TabIndex = 56
        Me.pnlControlSub.Visible = False
        '
        'btnDISP2
        '
        Me.btnDISP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDISP2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDISP2.ForeColor = System.Drawing.Color.White
        Me.btnDISP2.Location = New System.Drawing.Point(151, 4)
        Me.btnDISP2.Name = "btnDISP2"
        Me.btnDISP2.Size = New System.Drawing.Size(26, 23)
        Me.btnDISP2.TabIndex = 53
        Me.btnDISP2.Text = "-"
        Me.btnDISP2.UseVisualStyleBackColor = False
        '
        'BtnRSClose2
        '
        Me.BtnRSClose2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnRSClose2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnRSClose2.ForeColor = System.Drawing.Color.Yellow
        Me.BtnRSClose2.Location = New System.Drawing.Point(51, 1)
        Me.BtnRSClose2.Name = "BtnRSClose2"
        Me.BtnRSClose2.Size = New System.Drawing.Size(50, 28)
        Me.BtnRSClose2.TabIndex = 50
        Me.BtnRSClose2.Text = "切断"
        Me.BtnRSClose2.UseVisualStyleBackColor = False
        '
        'BtnRSOpen2
        '
        Me.BtnRSOpen2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnRSOpen2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnRSOpen2.ForeColor = System.Drawing.Color.Yellow
        Me.BtnRSOpen2.Location = New System.Drawing.Point(1, 1)
        Me.BtnRSOpen2.Name = "BtnRSOpen2"
        Me.BtnRSOpen2.Size = New System.Drawing.Size(50, 28)
        Me.BtnRSOpen2.TabIndex = 49
        Me.BtnRSOpen2.Text = "接続"
        Me.BtnRSOpen2.UseVisualStyleBackColor = False
        '
        'BtnExit2
        '
        Me.BtnExit2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnExit2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnExit2.ForeColor = System.Drawing.Color.White
        Me.BtnExit2.Location = New System.Drawing.Point(101, 1)
        Me.BtnExit2.Name = "BtnExit2"
        Me.BtnExit2.Size = New System.Drawing.Size(50, 28)
        Me.BtnExit2.TabIndex = 48
        Me.BtnExit2.Text = "終了"
        Me.BtnExit2.UseVisualStyleBackColor = False
        '
        'picBack
        '
        Me.picBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.picBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picBack.InitialImage = Nothing
        Me.picBack.Location = New System.Drawing.Point(0, 1)
        Me.picBack.Name = "picBack"
        Me.picBack.Size = New System.Drawing.Size(C_BACKPIC_X, C_BACKPIC_Y)
        Me.picBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBack.TabIndex = 55
        Me.picBack.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStsLeft, Me.lblSpace, Me.lblStsRight})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 594)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 15, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1156, 22)
        Me.StatusStrip1.TabIndex = 30
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStsLeft
        '
        Me.lblStsLeft.Enabled = False
        Me.lblStsLeft.ForeColor = System.Drawing.Color.White
        Me.lblStsLeft.Name = "lblStsLeft"
        Me.lblStsLeft.Size = New System.Drawing.Size(66, 17)
        Me.lblStsLeft.Text = "デマンド監視"
        '
        'lblSpace
        '
        Me.lblSpace.ForeColor = System.Drawing.Color.White
        Me.lblSpace.IsLink = True
        Me.lblSpace.Name = "lblSpace"
        Me.lblSpace.Size = New System.Drawing.Size(1074, 17)
        Me.lblSpace.Spring = True
        '
        'lblStsRight
        '
        Me.lblStsRight.ForeColor = System.Drawing.Color.White
        Me.lblStsRight.Name = "lblStsRight"
        Me.lblStsRight.Size = New System.Drawing.Size(0, 17)
        '
        'txtEventSystem
        '
        Me.txtEventSystem.Location = New System.Drawing.Point(7, 38)
        Me.txtEventSystem.Name = "txtEventSystem"
        Me.txtEventSystem.Size = New System.Drawing.Size(17, 19)
        Me.txtEventSystem.TabIndex = 31
        Me.txtEventSystem.Visible = False
        '
        'txtEventBeLinksRCV
        '
        Me.txtEventBeLinksRCV.Location = New System.Drawing.Point(25, 38)
        Me.txtEventBeLinksRCV.Name = "txtEventBeLinksRCV"
        Me.txtEventBeLinksRCV.Size = New System.Drawing.Size(17, 19)
        Me.txtEventBeLinksRCV.TabIndex = 32
        Me.txtEventBeLinksRCV.Visible = False
        '
        'txtEventBeLinksSND
        '
        Me.txtEventBeLinksSND.Location = New System.Drawing.Point(43, 38)
        Me.txtEventBeLinksSND.Name = "txtEventBeLinksSND"
        Me.txtEventBeLinksSND.Size = New System.Drawing.Size(17, 19)
        Me.txtEventBeLinksSND.TabIndex = 33
        Me.txtEventBeLinksSND.Visible = False
        '
        'txtDataUpdate
        '
        Me.txtDataUpdate.Location = New System.Drawing.Point(63, 38)
        Me.txtDataUpdate.Name = "txtDataUpdate"
        Me.txtDataUpdate.Size = New System.Drawing.Size(15, 19)
        Me.txtDataUpdate.TabIndex = 34
        Me.txtDataUpdate.Visible = False
        '
        'SerialPortBeLinks
        '
        Me.SerialPortBeLinks.BaudRate = 38400
        Me.SerialPortBeLinks.DtrEnable = True
        Me.SerialPortBeLinks.RtsEnable = True
        '
        'pnlControl
        '
        Me.pnlControl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlControl.Controls.Add(Me.chkValue2)
        Me.pnlControl.Controls.Add(Me.chkMenu)
        Me.pnlControl.Controls.Add(Me.chkValue)
        Me.pnlControl.Controls.Add(Me.chkAlarmGRP)
        Me.pnlControl.Controls.Add(Me.chkGraph)
        Me.pnlControl.Controls.Add(Me.btnDISP)
        Me.pnlControl.Controls.Add(Me.BtnRSClose)
        Me.pnlControl.Controls.Add(Me.BtnRSOpen)
        Me.pnlControl.Controls.Add(Me.BtnExit)
        Me.pnlControl.Location = New System.Drawing.Point(2, 64)
        Me.pnlControl.Name = "pnlControl"
        Me.pnlControl.Size = New System.Drawing.Size(C_CONTROLPANEL_X, 253)
        Me.pnlControl.TabIndex = 42
        '
        'chkValue2
        '
        Me.chkValue2.AutoSize = True
        Me.chkValue2.ForeColor = System.Drawing.Color.White
        Me.chkValue2.Location = New System.Drawing.Point(5, 180)
        Me.chkValue2.Name = "chkValue2"
        Me.chkValue2.Size = New System.Drawing.Size(60, 16)
        Me.chkValue2.TabIndex = 62
        Me.chkValue2.Text = "Value2"
        Me.chkValue2.UseVisualStyleBackColor = True
        '
        'chkMenu
        '
        Me.chkMenu.AutoSize = True
        Me.chkMenu.ForeColor = System.Drawing.Color.White
        Me.chkMenu.Location = New System.Drawing.Point(5, 220)
        Me.chkMenu.Name = "chkMenu"
        Me.chkMenu.Size = New System.Drawing.Size(48, 16)
        Me.chkMenu.TabIndex = 61
        Me.chkMenu.Text = "Menu"
        Me.chkMenu.UseVisualStyleBackColor = True
        '
        'chkValue
        '
        Me.chkValue.AutoSize = True
        Me.chkValue.ForeColor = System.Drawing.Color.White
        Me.chkValue.Location = New System.Drawing.Point(5, 160)
        Me.chkValue.Name = "chkValue"
        Me.chkValue.Size = New System.Drawing.Size(54, 16)
        Me.chkValue.TabIndex = 60
        Me.chkValue.Text = "Value"
        Me.chkValue.UseVisualStyleBackColor = True
        '
        'chkAlarmGRP
        '
        Me.chkAlarmGRP.AutoSize = True
        Me.chkAlarmGRP.ForeColor = System.Drawing.Color.White
        Me.chkAlarmGRP.Location = New System.Drawing.Point(5, 140)
        Me.chkAlarmGRP.Name = "chkAlarmGRP"
        Me.chkAlarmGRP.Size = New System.Drawing.Size(54, 16)
        Me.chkAlarmGRP.TabIndex = 59
        Me.chkAlarmGRP.Text = "Alarm"
        Me.chkAlarmGRP.UseVisualStyleBackColor = True
        '
        'chkGraph
        '
        Me.chkGraph.AutoSize = True
        Me.chkGraph.ForeColor = System.Drawing.Color.White
        Me.chkGraph.Location = New System.Drawing.Point(5, 200)
        Me.chkGraph.Name = "chkGraph"
        Me.chkGraph.Size = New System.Drawing.Size(54, 16)
        Me.chkGraph.TabIndex = 58
        Me.chkGraph.Text = "Graph"
        Me.chkGraph.UseVisualStyleBackColor = True
        '
        'btnDISP
        '
        Me.btnDISP.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDISP.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDISP.ForeColor = System.Drawing.Color.White
        Me.btnDISP.Location = New System.Drawing.Point(2, 84)
        Me.btnDISP.Name = "btnDISP"
        Me.btnDISP.Size = New System.Drawing.Size(68, 22)
        Me.btnDISP.TabIndex = 53
        Me.btnDISP.Text = "-"
        Me.btnDISP.UseVisualStyleBackColor = False
        '
        'BtnRSClose
        '
        Me.BtnRSClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnRSClose.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnRSClose.ForeColor = System.Drawing.Color.Yellow
        Me.BtnRSClose.Location = New System.Drawing.Point(2, 28)
        Me.BtnRSClose.Name = "BtnRSClose"
        Me.BtnRSClose.Size = New System.Drawing.Size(68, 29)
        Me.BtnRSClose.TabIndex = 50
        Me.BtnRSClose.Text = "切断"
        Me.BtnRSClose.UseVisualStyleBackColor = False
        '
        'BtnRSOpen
        '
        Me.BtnRSOpen.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnRSOpen.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnRSOpen.ForeColor = System.Drawing.Color.Yellow
        Me.BtnRSOpen.Location = New System.Drawing.Point(2, 0)
        Me.BtnRSOpen.Name = "BtnRSOpen"
        Me.BtnRSOpen.Size = New System.Drawing.Size(68, 29)
        Me.BtnRSOpen.TabIndex = 49
        Me.BtnRSOpen.Text = "接続"
        Me.BtnRSOpen.UseVisualStyleBackColor = False
        '
        'BtnExit
        '
        Me.BtnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnExit.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnExit.ForeColor = System.Drawing.Color.White
        Me.BtnExit.Location = New System.Drawing.Point(2, 56)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(68, 29)
        Me.BtnExit.TabIndex = 48
        Me.BtnExit.Text = "終了"
        Me.BtnExit.UseVisualStyleBackColor = False
        '
        'txtEVENTCheckConDiscon
        '
        Me.txtEVENTCheckConDiscon.Location = New System.Drawing.Point(84, 38)
        Me.txtEVENTCheckConDiscon.Name = "txtEVENTCheckConDiscon"
        Me.txtEVENTCheckConDiscon.Size = New System.Drawing.Size(15, 19)
        Me.txtEVENTCheckConDiscon.TabIndex = 44
        Me.txtEVENTCheckConDiscon.Visible = False
        '
        'txtEventTCP
        '
        Me.txtEventTCP.Location = New System.Drawing.Point(101, 38)
        Me.txtEventTCP.Name = "txtEventTCP"
        Me.txtEventTCP.Size = New System.Drawing.Size(14, 19)
        Me.txtEventTCP.TabIndex = 46
        Me.txtEventTCP.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.時刻合わせToolStripMenuItem, Me.警報条件設定ToolStripMenuItem1, Me.警報制御ONOFF設定ToolStripMenuItem1, Me.警報制御率設定ToolStripMenuItem1, Me.ToolStripSeparator1, Me.基本設定ToolStripMenuItem, Me.通信選択ToolStripMenuItem1, Me.COMポート設定ToolStripMenuItem, Me.TCPIP設定ToolStripMenuItem1, Me.ToolStripSeparator2, Me.接続ToolStripMenuItem, Me.切断ToolStripMenuItem, Me.終了ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(191, 258)
        '
        '時刻合わせToolStripMenuItem
        '
        Me.時刻合わせToolStripMenuItem.Name = "時刻合わせToolStripMenuItem"
        Me.時刻合わせToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.時刻合わせToolStripMenuItem.Text = "時刻合わせ"
        '
        '警報条件設定ToolStripMenuItem1
        '
        Me.警報条件設定ToolStripMenuItem1.Name = "警報条件設定ToolStripMenuItem1"
        Me.警報条件設定ToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.警報条件設定ToolStripMenuItem1.Text = "警報条件設定"
        '
        '警報制御ONOFF設定ToolStripMenuItem1
        '
        Me.警報制御ONOFF設定ToolStripMenuItem1.Name = "警報制御ONOFF設定ToolStripMenuItem1"
        Me.警報制御ONOFF設定ToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.警報制御ONOFF設定ToolStripMenuItem1.Text = "警報制御ON/OFF設定"
        '
        '警報制御率設定ToolStripMenuItem1
        '
        Me.警報制御率設定ToolStripMenuItem1.Name = "警報制御率設定ToolStripMenuItem1"
        Me.警報制御率設定ToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.警報制御率設定ToolStripMenuItem1.Text = "警報制御率設定"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(187, 6)
        '
        '基本設定ToolStripMenuItem
        '
        Me.基本設定ToolStripMenuItem.Name = "基本設定ToolStripMenuItem"
        Me.基本設定ToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.基本設定ToolStripMenuItem.Text = "基本設定"
        '
        '通信選択ToolStripMenuItem1
        '
        Me.通信選択ToolStripMenuItem1.Name = "通信選択ToolStripMenuItem1"
        Me.通信選択ToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.通信選択ToolStripMenuItem1.Text = "通信選択"
        '
        'COMポート設定ToolStripMenuItem
        '
        Me.COMポート設定ToolStripMenuItem.Name = "COMポート設定ToolStripMenuItem"
        Me.COMポート設定ToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.COMポート設定ToolStripMenuItem.Text = "COMポート設定"
        '
        'TCPIP設定ToolStripMenuItem1
        '
        Me.TCPIP設定ToolStripMenuItem1.Name = "TCPIP設定ToolStripMenuItem1"
        Me.TCPIP設定ToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.TCPIP設定ToolStripMenuItem1.Text = "TCP/IP設定"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(187, 6)
        '
        '接続ToolStripMenuItem
        '
        Me.接続ToolStripMenuItem.Name = "接続ToolStripMenuItem"
        Me.接続ToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.接続ToolStripMenuItem.Text = "接続"
        '
        '切断ToolStripMenuItem
        '
        Me.切断ToolStripMenuItem.Name = "切断ToolStripMenuItem"
        Me.切断ToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.切断ToolStripMenuItem.Text = "切断"
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.終了ToolStripMenuItem.Text = "終了"
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1156, 616)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.txtEventTCP)
        Me.Controls.Add(Me.txtEVENTCheckConDiscon)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.txtDataUpdate)
        Me.Controls.Add(Me.txtEventBeLinksSND)
        Me.Controls.Add(Me.txtEventBeLinksRCV)
        Me.Controls.Add(Me.txtEventSystem)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.pnlMain)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmMain"
        Me.Text = "ObbeVan"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlPicture.ResumeLayout(False)
        Me.pnlPicture.PerformLayout()
        Me.pnlPilot.ResumeLayout(False)
        Me.pnlPilot.PerformLayout()
        Me.pnlOpePanel.ResumeLayout(False)
        Me.pnlOpePanel.PerformLayout()
        Me.pnlDEBUG.ResumeLayout(False)
        Me.pnl30Min.ResumeLayout(False)
        Me.pnl30Min.PerformLayout()
        Me.pnl10Sec.ResumeLayout(False)
        Me.pnl10Sec.PerformLayout()
        CType(Me.picProgress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGraph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlControlSub.ResumeLayout(False)
        CType(Me.picBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.pnlControl.ResumeLayout(False)
        Me.pnlControl.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBaseInfSet1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnTryMusicGENKAI = New System.Windows.Forms.Button()
        Me.btnTryMusicKEIKAI = New System.Windows.Forms.Button()
        Me.btnTryMusicCHUUI = New System.Windows.Forms.Button()
        Me.lblHintGENKAI = New System.Windows.Forms.Label()
        Me.lblHintKEIKAI = New System.Windows.Forms.Label()
        Me.lblHintCHUUI = New System.Windows.Forms.Label()
        Me.btnRefGENKAI = New System.Windows.Forms.Button()
        Me.lblGENKAI = New System.Windows.Forms.Label()
        Me.txtGENKAI = New System.Windows.Forms.TextBox()
        Me.btnRefKEIKAI = New System.Windows.Forms.Button()
        Me.lblKEIKAI = New System.Windows.Forms.Label()
        Me.txtKEIKAI = New System.Windows.Forms.TextBox()
        Me.btnRefCHUUI = New System.Windows.Forms.Button()
        Me.lblCHUUI = New System.Windows.Forms.Label()
        Me.txtCHUUI = New System.Windows.Forms.TextBox()
        Me.cmbAutoConnect = New System.Windows.Forms.ComboBox()
        Me.lbl07 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lbl01 = New System.Windows.Forms.Label()
        Me.txtDMDKEIYAKU = New System.Windows.Forms.TextBox()
        Me.lbl02 = New System.Windows.Forms.Label()
        Me.tmrWaitPlayEnd = New System.Windows.Forms.Timer(Me.components)
        Me.pnlMain.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.lbl02)
        Me.pnlMain.Controls.Add(Me.txtDMDKEIYAKU)
        Me.pnlMain.Controls.Add(Me.lbl01)
        Me.pnlMain.Controls.Add(Me.GroupBox1)
        Me.pnlMain.Controls.Add(Me.cmbAutoConnect)
        Me.pnlMain.Controls.Add(Me.lbl07)
        Me.pnlMain.Location = New System.Drawing.Point(1, 4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(512, 313)
        Me.pnlMain.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnTryMusicGENKAI)
        Me.GroupBox1.Controls.Add(Me.btnTryMusicKEIKAI)
        Me.GroupBox1.Controls.Add(Me.btnTryMusicCHUUI)
        Me.GroupBox1.Controls.Add(Me.lblHintGENKAI)
        Me.GroupBox1.Controls.Add(Me.lblHintKEIKAI)
        Me.GroupBox1.Controls.Add(Me.lblHintCHUUI)
        Me.GroupBox1.Controls.Add(Me.btnRefGENKAI)
        Me.GroupBox1.Controls.Add(Me.lblGENKAI)
        Me.GroupBox1.Controls.Add(Me.txtGENKAI)
        Me.GroupBox1.Controls.Add(Me.btnRefKEIKAI)
        Me.GroupBox1.Controls.Add(Me.lblKEIKAI)
        Me.GroupBox1.Controls.Add(Me.txtKEIKAI)
        Me.GroupBox1.Controls.Add(Me.btnRefCHUUI)
        Me.GroupBox1.Controls.Add(Me.lblCHUUI)
        Me.GroupBox1.Controls.Add(Me.txtCHUUI)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(497, 189)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "警報時音声ファイル設定"
        '
        'btnTryMusicGENKAI
        '
        Me.btnTryMusicGENKAI.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnTryMusicGENKAI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTryMusicGENKAI.ForeColor = System.Drawing.Color.Silver
        Me.btnTryMusicGENKAI.Location = New System.Drawing.Point(445, 140)
        Me.btnTryMusicGENKAI.Name = "btnTryMusicGENKAI"
        Me.btnTryMusicGENKAI.Size = New System.Drawing.Size(46, 27)
        Me.btnTryMusicGENKAI.TabIndex = 8
        Me.btnTryMusicGENKAI.Text = "試聴"
        Me.btnTryMusicGENKAI.UseVisualStyleBackColor = False
        '
        'btnTryMusicKEIKAI
        '
        Me.btnTryMusicKEIKAI.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnTryMusicKEIKAI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTryMusicKEIKAI.ForeColor = System.Drawing.Color.Silver
        Me.btnTryMusicKEIKAI.Location = New System.Drawing.Point(445, 89)
        Me.btnTryMusicKEIKAI.Name = "btnTryMusicKEIKAI"
        Me.btnTryMusicKEIKAI.Size = New System.Drawing.Size(46, 27)
        Me.btnTryMusicKEIKAI.TabIndex = 5
        Me.btnTryMusicKEIKAI.Text = "試聴"
        Me.btnTryMusicKEIKAI.UseVisualStyleBackColor = False
        '
        'btnTryMusicCHUUI
        '
        Me.btnTryMusicCHUUI.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnTryMusicCHUUI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTryMusicCHUUI.ForeColor = System.Drawing.Color.Silver
        Me.btnTryMusicCHUUI.Location = New System.Drawing.Point(445, 38)
        Me.btnTryMusicCHUUI.Name = "btnTryMusicCHUUI"
        Me.btnTryMusicCHUUI.Size = New System.Drawing.Size(46, 27)
        Me.btnTryMusicCHUUI.TabIndex = 2
        Me.btnTryMusicCHUUI.Text = "試聴"
        Me.btnTryMusicCHUUI.UseVisualStyleBackColor = False
        '
        'lblHintGENKAI
        '
        Me.lblHintGENKAI.AutoSize = True
        Me.lblHintGENKAI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblHintGENKAI.ForeColor = System.Drawing.Color.Black
        Me.lblHintGENKAI.Location = New System.Drawing.Point(63, 167)
        Me.lblHintGENKAI.Name = "lblHintGENKAI"
        Me.lblHintGENKAI.Size = New System.Drawing.Size(179, 12)
        Me.lblHintGENKAI.TabIndex = 30
        Me.lblHintGENKAI.Text = "ドラッグアンドドロップで指定できます。"
        Me.lblHintGENKAI.Visible = False
        '
        'lblHintKEIKAI
        '
        Me.lblHintKEIKAI.AutoSize = True
        Me.lblHintKEIKAI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblHintKEIKAI.ForeColor = System.Drawing.Color.Black
        Me.lblHintKEIKAI.Location = New System.Drawing.Point(64, 115)
        Me.lblHintKEIKAI.Name = "lblHintKEIKAI"
        Me.lblHintKEIKAI.Size = New System.Drawing.Size(179, 12)
        Me.lblHintKEIKAI.TabIndex = 29
        Me.lblHintKEIKAI.Text = "ドラッグアンドドロップで指定できます。"
        Me.lblHintKEIKAI.Visible = False
        '
        'lblHintCHUUI
        '
        Me.lblHintCHUUI.AutoSize = True
        Me.lblHintCHUUI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblHintCHUUI.ForeColor = System.Drawing.Color.Black
        Me.lblHintCHUUI.Location = New System.Drawing.Point(64, 64)
        Me.lblHintCHUUI.Name = "lblHintCHUUI"
        Me.lblHintCHUUI.Size = New System.Drawing.Size(179, 12)
        Me.lblHintCHUUI.TabIndex = 28
        Me.lblHintCHUUI.Text = "ドラッグアンドドロップで指定できます。"
        Me.lblHintCHUUI.Visible = False
        '
        'btnRefGENKAI
        '
        Me.btnRefGENKAI.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnRefGENKAI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRefGENKAI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnRefGENKAI.Location = New System.Drawing.Point(401, 140)
        Me.btnRefGENKAI.Name = "btnRefGENKAI"
        Me.btnRefGENKAI.Size = New System.Drawing.Size(42, 27)
        Me.btnRefGENKAI.TabIndex = 7
        Me.btnRefGENKAI.Text = "参照"
        Me.btnRefGENKAI.UseVisualStyleBackColor = False
        '
        'lblGENKAI
        '
        Me.lblGENKAI.AutoSize = True
        Me.lblGENKAI.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGENKAI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblGENKAI.Location = New System.Drawing.Point(10, 145)
        Me.lblGENKAI.Name = "lblGENKAI"
        Me.lblGENKAI.Size = New System.Drawing.Size(42, 16)
        Me.lblGENKAI.TabIndex = 27
        Me.lblGENKAI.Text = "限界"
        '
        'txtGENKAI
        '
        Me.txtGENKAI.AllowDrop = True
        Me.txtGENKAI.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtGENKAI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtGENKAI.Location = New System.Drawing.Point(56, 140)
        Me.txtGENKAI.MaxLength = 30
        Me.txtGENKAI.Name = "txtGENKAI"
        Me.txtGENKAI.Size = New System.Drawing.Size(346, 26)
        Me.txtGENKAI.TabIndex = 6
        Me.txtGENKAI.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'btnRefKEIKAI
        '
        Me.btnRefKEIKAI.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnRefKEIKAI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRefKEIKAI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnRefKEIKAI.Location = New System.Drawing.Point(401, 89)
        Me.btnRefKEIKAI.Name = "btnRefKEIKAI"
        Me.btnRefKEIKAI.Size = New System.Drawing.Size(42, 27)
        Me.btnRefKEIKAI.TabIndex = 4
        Me.btnRefKEIKAI.Text = "参照"
        Me.btnRefKEIKAI.UseVisualStyleBackColor = False
        '
        'lblKEIKAI
        '
        Me.lblKEIKAI.AutoSize = True
        Me.lblKEIKAI.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKEIKAI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblKEIKAI.Location = New System.Drawing.Point(10, 94)
        Me.lblKEIKAI.Name = "lblKEIKAI"
        Me.lblKEIKAI.Size = New System.Drawing.Size(42, 16)
        Me.lblKEIKAI.TabIndex = 24
        Me.lblKEIKAI.Text = "警戒"
        '
        'txtKEIKAI
        '
        Me.txtKEIKAI.AllowDrop = True
        Me.txtKEIKAI.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKEIKAI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtKEIKAI.Location = New System.Drawing.Point(56, 89)
        Me.txtKEIKAI.MaxLength = 30
        Me.txtKEIKAI.Name = "txtKEIKAI"
        Me.txtKEIKAI.Size = New System.Drawing.Size(346, 26)
        Me.txtKEIKAI.TabIndex = 3
        Me.txtKEIKAI.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'btnRefCHUUI
        '
        Me.btnRefCHUUI.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnRefCHUUI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRefCHUUI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnRefCHUUI.Location = New System.Drawing.Point(401, 38)
        Me.btnRefCHUUI.Name = "btnRefCHUUI"
        Me.btnRefCHUUI.Size = New System.Drawing.Size(42, 27)
        Me.btnRefCHUUI.TabIndex = 1
        Me.btnRefCHUUI.Text = "参照"
        Me.btnRefCHUUI.UseVisualStyleBackColor = False
        '
        'lblCHUUI
        '
        Me.lblCHUUI.AutoSize = True
        Me.lblCHUUI.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCHUUI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCHUUI.Location = New System.Drawing.Point(10, 43)
        Me.lblCHUUI.Name = "lblCHUUI"
        Me.lblCHUUI.Size = New System.Drawing.Size(42, 16)
        Me.lblCHUUI.TabIndex = 21
        Me.lblCHUUI.Text = "注意"
        '
        'txtCHUUI
        '
        Me.txtCHUUI.AllowDrop = True
        Me.txtCHUUI.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCHUUI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCHUUI.Location = New System.Drawing.Point(56, 38)
        Me.txtCHUUI.MaxLength = 30
        Me.txtCHUUI.Name = "txtCHUUI"
        Me.txtCHUUI.Size = New System.Drawing.Size(346, 26)
        Me.txtCHUUI.TabIndex = 0
        Me.txtCHUUI.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'cmbAutoConnect
        '
        Me.cmbAutoConnect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAutoConnect.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbAutoConnect.FormattingEnabled = True
        Me.cmbAutoConnect.Location = New System.Drawing.Point(288, 264)
        Me.cmbAutoConnect.Name = "cmbAutoConnect"
        Me.cmbAutoConnect.Size = New System.Drawing.Size(117, 35)
        Me.cmbAutoConnect.TabIndex = 10
        '
        'lbl07
        '
        Me.lbl07.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl07.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl07.Location = New System.Drawing.Point(90, 267)
        Me.lbl07.Name = "lbl07"
        Me.lbl07.Size = New System.Drawing.Size(177, 27)
        Me.lbl07.TabIndex = 35
        Me.lbl07.Text = "起動時接続"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(2, 318)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 35)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(393, 318)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(118, 35)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "登録"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'lbl01
        '
        Me.lbl01.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl01.Location = New System.Drawing.Point(90, 223)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(192, 27)
        Me.lbl01.TabIndex = 37
        Me.lbl01.Text = "契約デマンド"
        '
        'txtDMDKEIYAKU
        '
        Me.txtDMDKEIYAKU.AllowDrop = True
        Me.txtDMDKEIYAKU.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDMDKEIYAKU.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtDMDKEIYAKU.Location = New System.Drawing.Point(286, 223)
        Me.txtDMDKEIYAKU.MaxLength = 30
        Me.txtDMDKEIYAKU.Name = "txtDMDKEIYAKU"
        Me.txtDMDKEIYAKU.Size = New System.Drawing.Size(120, 31)
        Me.txtDMDKEIYAKU.TabIndex = 9
        Me.txtDMDKEIYAKU.Text = "99999999"
        Me.txtDMDKEIYAKU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl02
        '
        Me.lbl02.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl02.Location = New System.Drawing.Point(408, 225)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(45, 27)
        Me.lbl02.TabIndex = 39
        Me.lbl02.Text = "kW"
        '
        'tmrWaitPlayEnd
        '
        Me.tmrWaitPlayEnd.Interval = 1000
        '
        'FrmBaseInfSet1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(514, 354)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "FrmBaseInfSet1"
        Me.Text = "基本設定"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cmbAutoConnect As System.Windows.Forms.ComboBox
    Friend WithEvents lbl07 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblHintGENKAI As System.Windows.Forms.Label
    Friend WithEvents lblHintKEIKAI As System.Windows.Forms.Label
    Friend WithEvents lblHintCHUUI As System.Windows.Forms.Label
    Friend WithEvents btnRefGENKAI As System.Windows.Forms.Button
    Friend WithEvents lblGENKAI As System.Windows.Forms.Label
    Friend WithEvents txtGENKAI As System.Windows.Forms.TextBox
    Friend WithEvents btnRefKEIKAI As System.Windows.Forms.Button
    Friend WithEvents lblKEIKAI As System.Windows.Forms.Label
    Friend WithEvents txtKEIKAI As System.Windows.Forms.TextBox
    Friend WithEvents btnRefCHUUI As System.Windows.Forms.Button
    Friend WithEvents lblCHUUI As System.Windows.Forms.Label
    Friend WithEvents txtCHUUI As System.Windows.Forms.TextBox
    Friend WithEvents btnTryMusicCHUUI As System.Windows.Forms.Button
    Friend WithEvents btnTryMusicGENKAI As System.Windows.Forms.Button
    Friend WithEvents btnTryMusicKEIKAI As System.Windows.Forms.Button
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents txtDMDKEIYAKU As System.Windows.Forms.TextBox
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents tmrWaitPlayEnd As System.Windows.Forms.Timer
End Class

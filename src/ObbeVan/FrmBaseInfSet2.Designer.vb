<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBaseInfSet2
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.CmbParity = New System.Windows.Forms.ComboBox()
        Me.txtStopBit = New System.Windows.Forms.TextBox()
        Me.lblStopBits = New System.Windows.Forms.Label()
        Me.lblParity = New System.Windows.Forms.Label()
        Me.txtDataLen = New System.Windows.Forms.TextBox()
        Me.lblDataLen = New System.Windows.Forms.Label()
        Me.lblComSpeed = New System.Windows.Forms.Label()
        Me.lblComPort = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.txtMsNo = New System.Windows.Forms.TextBox()
        Me.lblMNo = New System.Windows.Forms.Label()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(3, 413)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 35)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(228, 413)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(118, 35)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "登録"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.CmbParity)
        Me.pnlMain.Controls.Add(Me.txtStopBit)
        Me.pnlMain.Controls.Add(Me.lblStopBits)
        Me.pnlMain.Controls.Add(Me.lblParity)
        Me.pnlMain.Controls.Add(Me.txtDataLen)
        Me.pnlMain.Controls.Add(Me.lblDataLen)
        Me.pnlMain.Controls.Add(Me.lblComSpeed)
        Me.pnlMain.Controls.Add(Me.lblComPort)
        Me.pnlMain.Controls.Add(Me.ListBox2)
        Me.pnlMain.Controls.Add(Me.ListBox1)
        Me.pnlMain.Controls.Add(Me.txtMsNo)
        Me.pnlMain.Controls.Add(Me.lblMNo)
        Me.pnlMain.Location = New System.Drawing.Point(-1, 0)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(347, 412)
        Me.pnlMain.TabIndex = 31
        '
        'CmbParity
        '
        Me.CmbParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbParity.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmbParity.FormattingEnabled = True
        Me.CmbParity.Location = New System.Drawing.Point(193, 324)
        Me.CmbParity.Name = "CmbParity"
        Me.CmbParity.Size = New System.Drawing.Size(139, 32)
        Me.CmbParity.TabIndex = 4
        '
        'txtStopBit
        '
        Me.txtStopBit.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtStopBit.Location = New System.Drawing.Point(193, 358)
        Me.txtStopBit.MaxLength = 2
        Me.txtStopBit.Multiline = True
        Me.txtStopBit.Name = "txtStopBit"
        Me.txtStopBit.Size = New System.Drawing.Size(38, 31)
        Me.txtStopBit.TabIndex = 5
        Me.txtStopBit.Text = "1"
        Me.txtStopBit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStopBits
        '
        Me.lblStopBits.AutoSize = True
        Me.lblStopBits.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStopBits.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblStopBits.Location = New System.Drawing.Point(9, 361)
        Me.lblStopBits.Name = "lblStopBits"
        Me.lblStopBits.Size = New System.Drawing.Size(185, 24)
        Me.lblStopBits.TabIndex = 31
        Me.lblStopBits.Text = "ストップビット"
        '
        'lblParity
        '
        Me.lblParity.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblParity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblParity.Location = New System.Drawing.Point(9, 328)
        Me.lblParity.Name = "lblParity"
        Me.lblParity.Size = New System.Drawing.Size(183, 24)
        Me.lblParity.TabIndex = 30
        Me.lblParity.Text = "パリティ"
        '
        'txtDataLen
        '
        Me.txtDataLen.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDataLen.Location = New System.Drawing.Point(193, 291)
        Me.txtDataLen.MaxLength = 2
        Me.txtDataLen.Multiline = True
        Me.txtDataLen.Name = "txtDataLen"
        Me.txtDataLen.Size = New System.Drawing.Size(38, 31)
        Me.txtDataLen.TabIndex = 3
        Me.txtDataLen.Text = "8"
        Me.txtDataLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDataLen
        '
        Me.lblDataLen.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDataLen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDataLen.Location = New System.Drawing.Point(9, 294)
        Me.lblDataLen.Name = "lblDataLen"
        Me.lblDataLen.Size = New System.Drawing.Size(183, 24)
        Me.lblDataLen.TabIndex = 29
        Me.lblDataLen.Text = "データ長"
        '
        'lblComSpeed
        '
        Me.lblComSpeed.AutoSize = True
        Me.lblComSpeed.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblComSpeed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblComSpeed.Location = New System.Drawing.Point(199, 70)
        Me.lblComSpeed.Name = "lblComSpeed"
        Me.lblComSpeed.Size = New System.Drawing.Size(110, 24)
        Me.lblComSpeed.TabIndex = 28
        Me.lblComSpeed.Text = "通信速度"
        '
        'lblComPort
        '
        Me.lblComPort.AutoSize = True
        Me.lblComPort.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblComPort.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblComPort.Location = New System.Drawing.Point(9, 70)
        Me.lblComPort.Name = "lblComPort"
        Me.lblComPort.Size = New System.Drawing.Size(135, 24)
        Me.lblComPort.TabIndex = 27
        Me.lblComPort.Text = "通信ポート"
        '
        'ListBox2
        '
        Me.ListBox2.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 24
        Me.ListBox2.Location = New System.Drawing.Point(193, 101)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(122, 172)
        Me.ListBox2.TabIndex = 2
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 24
        Me.ListBox1.Location = New System.Drawing.Point(13, 101)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(118, 172)
        Me.ListBox1.Sorted = True
        Me.ListBox1.TabIndex = 1
        '
        'txtMsNo
        '
        Me.txtMsNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMsNo.Location = New System.Drawing.Point(192, 16)
        Me.txtMsNo.MaxLength = 2
        Me.txtMsNo.Multiline = True
        Me.txtMsNo.Name = "txtMsNo"
        Me.txtMsNo.Size = New System.Drawing.Size(38, 33)
        Me.txtMsNo.TabIndex = 0
        Me.txtMsNo.Text = "01"
        Me.txtMsNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMNo
        '
        Me.lblMNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblMNo.Location = New System.Drawing.Point(11, 19)
        Me.lblMNo.Name = "lblMNo"
        Me.lblMNo.Size = New System.Drawing.Size(151, 24)
        Me.lblMNo.TabIndex = 19
        Me.lblMNo.Text = "装置番号"
        '
        'FrmBaseInfSet2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(347, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlMain)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmBaseInfSet2"
        Me.Text = "COM設定"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents CmbParity As System.Windows.Forms.ComboBox
    Friend WithEvents txtStopBit As System.Windows.Forms.TextBox
    Friend WithEvents lblStopBits As System.Windows.Forms.Label
    Friend WithEvents lblParity As System.Windows.Forms.Label
    Friend WithEvents txtDataLen As System.Windows.Forms.TextBox
    Friend WithEvents lblDataLen As System.Windows.Forms.Label
    Friend WithEvents lblComSpeed As System.Windows.Forms.Label
    Friend WithEvents lblComPort As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents txtMsNo As System.Windows.Forms.TextBox
    Friend WithEvents lblMNo As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEcoRead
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.lblCH = New System.Windows.Forms.Label()
        Me.nudCHFrom = New System.Windows.Forms.NumericUpDown()
        Me.lblCHTo = New System.Windows.Forms.Label()
        Me.nudCHTo = New System.Windows.Forms.NumericUpDown()
        Me.prgRead = New System.Windows.Forms.ProgressBar()
        Me.lstResult = New System.Windows.Forms.ListBox()
        Me.pnlMain.SuspendLayout()
        CType(Me.nudCHFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCHTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(3, 413)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 35)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(339, 413)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(118, 35)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "開始"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.lblDate)
        Me.pnlMain.Controls.Add(Me.dtpFrom)
        Me.pnlMain.Controls.Add(Me.lblDateTo)
        Me.pnlMain.Controls.Add(Me.dtpTo)
        Me.pnlMain.Controls.Add(Me.lblCH)
        Me.pnlMain.Controls.Add(Me.nudCHFrom)
        Me.pnlMain.Controls.Add(Me.lblCHTo)
        Me.pnlMain.Controls.Add(Me.nudCHTo)
        Me.pnlMain.Controls.Add(Me.prgRead)
        Me.pnlMain.Controls.Add(Me.lstResult)
        Me.pnlMain.Location = New System.Drawing.Point(3, 3)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(454, 400)
        Me.pnlMain.TabIndex = 0
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDate.Location = New System.Drawing.Point(11, 19)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(80, 20)
        Me.lblDate.Text = "取得日"
        '
        'dtpFrom
        '
        Me.dtpFrom.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFrom.Location = New System.Drawing.Point(95, 16)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(140, 23)
        Me.dtpFrom.TabIndex = 0
        '
        'lblDateTo
        '
        Me.lblDateTo.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDateTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDateTo.Location = New System.Drawing.Point(245, 19)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(30, 20)
        Me.lblDateTo.Text = "〜"
        '
        'dtpTo
        '
        Me.dtpTo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpTo.Location = New System.Drawing.Point(285, 16)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(140, 23)
        Me.dtpTo.TabIndex = 1
        '
        'lblCH
        '
        Me.lblCH.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblCH.Location = New System.Drawing.Point(11, 59)
        Me.lblCH.Name = "lblCH"
        Me.lblCH.Size = New System.Drawing.Size(80, 20)
        Me.lblCH.Text = "CH"
        '
        'nudCHFrom
        '
        Me.nudCHFrom.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.nudCHFrom.Location = New System.Drawing.Point(95, 56)
        Me.nudCHFrom.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudCHFrom.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCHFrom.Name = "nudCHFrom"
        Me.nudCHFrom.Size = New System.Drawing.Size(60, 23)
        Me.nudCHFrom.TabIndex = 2
        Me.nudCHFrom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblCHTo
        '
        Me.lblCHTo.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCHTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblCHTo.Location = New System.Drawing.Point(165, 59)
        Me.lblCHTo.Name = "lblCHTo"
        Me.lblCHTo.Size = New System.Drawing.Size(30, 20)
        Me.lblCHTo.Text = "〜"
        '
        'nudCHTo
        '
        Me.nudCHTo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.nudCHTo.Location = New System.Drawing.Point(205, 56)
        Me.nudCHTo.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudCHTo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCHTo.Name = "nudCHTo"
        Me.nudCHTo.Size = New System.Drawing.Size(60, 23)
        Me.nudCHTo.TabIndex = 3
        Me.nudCHTo.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'prgRead
        '
        Me.prgRead.Location = New System.Drawing.Point(11, 98)
        Me.prgRead.Name = "prgRead"
        Me.prgRead.Size = New System.Drawing.Size(428, 20)
        '
        'lstResult
        '
        Me.lstResult.BackColor = System.Drawing.Color.White
        Me.lstResult.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.lstResult.Location = New System.Drawing.Point(11, 128)
        Me.lstResult.Name = "lstResult"
        Me.lstResult.Size = New System.Drawing.Size(428, 260)
        Me.lstResult.TabIndex = 4
        '
        'FrmEcoRead
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(460, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlMain)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmEcoRead"
        Me.Text = "エコデータ取得"
        Me.pnlMain.ResumeLayout(False)
        CType(Me.nudCHFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCHTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblCH As System.Windows.Forms.Label
    Friend WithEvents nudCHFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCHTo As System.Windows.Forms.Label
    Friend WithEvents nudCHTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents prgRead As System.Windows.Forms.ProgressBar
    Friend WithEvents lstResult As System.Windows.Forms.ListBox
End Class

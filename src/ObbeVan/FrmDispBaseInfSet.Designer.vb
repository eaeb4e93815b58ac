<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDispBaseInfSet
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.chkCommScreenView = New System.Windows.Forms.CheckBox()
        Me.lblMaxLine = New System.Windows.Forms.Label()
        Me.txtMaxLine = New System.Windows.Forms.TextBox()
        Me.chkTempOption = New System.Windows.Forms.CheckBox()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.lblDemandMax = New System.Windows.Forms.Label()
        Me.txtDemandMax = New System.Windows.Forms.TextBox()
        Me.lblGraphScale = New System.Windows.Forms.Label()
        Me.txtGraphScale = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlMain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.chkCommScreenView)
        Me.pnlMain.Controls.Add(Me.lblMaxLine)
        Me.pnlMain.Controls.Add(Me.txtMaxLine)
        Me.pnlMain.Controls.Add(Me.chkTempOption)
        Me.pnlMain.Controls.Add(Me.lblLanguage)
        Me.pnlMain.Controls.Add(Me.cmbLanguage)
        Me.pnlMain.Controls.Add(Me.lblDemandMax)
        Me.pnlMain.Controls.Add(Me.txtDemandMax)
        Me.pnlMain.Controls.Add(Me.lblGraphScale)
        Me.pnlMain.Controls.Add(Me.txtGraphScale)
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(440, 260)
        '
        'chkCommScreenView
        '
        Me.chkCommScreenView.Location = New System.Drawing.Point(12, 12)
        Me.chkCommScreenView.Name = "chkCommScreenView"
        Me.chkCommScreenView.Size = New System.Drawing.Size(400, 30)
        Me.chkCommScreenView.TabIndex = 0
        Me.chkCommScreenView.Text = "通信画面を表示する"
        '
        'lblMaxLine
        '
        Me.lblMaxLine.Location = New System.Drawing.Point(12, 55)
        Me.lblMaxLine.Name = "lblMaxLine"
        Me.lblMaxLine.Size = New System.Drawing.Size(290, 24)
        Me.lblMaxLine.Text = "通信画面の行数(10～5000)"
        '
        'txtMaxLine
        '
        Me.txtMaxLine.Location = New System.Drawing.Point(310, 52)
        Me.txtMaxLine.MaxLength = 4
        Me.txtMaxLine.Name = "txtMaxLine"
        Me.txtMaxLine.Size = New System.Drawing.Size(110, 28)
        Me.txtMaxLine.TabIndex = 1
        Me.txtMaxLine.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTempOption
        '
        Me.chkTempOption.Location = New System.Drawing.Point(12, 92)
        Me.chkTempOption.Name = "chkTempOption"
        Me.chkTempOption.Size = New System.Drawing.Size(400, 30)
        Me.chkTempOption.TabIndex = 2
        Me.chkTempOption.Text = "温度メニューを表示する"
        '
        'lblLanguage
        '
        Me.lblLanguage.Location = New System.Drawing.Point(12, 135)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(290, 24)
        Me.lblLanguage.Text = "言語"
        '
        'cmbLanguage
        '
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.Location = New System.Drawing.Point(310, 132)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(110, 28)
        Me.cmbLanguage.TabIndex = 3
        '
        'lblDemandMax
        '
        Me.lblDemandMax.Location = New System.Drawing.Point(12, 175)
        Me.lblDemandMax.Name = "lblDemandMax"
        Me.lblDemandMax.Size = New System.Drawing.Size(290, 24)
        Me.lblDemandMax.Text = "グラフ最大値(kW)"
        '
        'txtDemandMax
        '
        Me.txtDemandMax.Location = New System.Drawing.Point(310, 172)
        Me.txtDemandMax.MaxLength = 6
        Me.txtDemandMax.Name = "txtDemandMax"
        Me.txtDemandMax.Size = New System.Drawing.Size(110, 28)
        Me.txtDemandMax.TabIndex = 4
        Me.txtDemandMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGraphScale
        '
        Me.lblGraphScale.Location = New System.Drawing.Point(12, 215)
        Me.lblGraphScale.Name = "lblGraphScale"
        Me.lblGraphScale.Size = New System.Drawing.Size(290, 24)
        Me.lblGraphScale.Text = "グラフ目盛(kW 50～500)"
        '
        'txtGraphScale
        '
        Me.txtGraphScale.Location = New System.Drawing.Point(310, 212)
        Me.txtGraphScale.MaxLength = 3
        Me.txtGraphScale.Name = "txtGraphScale"
        Me.txtGraphScale.Size = New System.Drawing.Size(110, 28)
        Me.txtGraphScale.TabIndex = 5
        Me.txtGraphScale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(3, 265)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 35)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(322, 265)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(118, 35)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "登録"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'FrmDispBaseInfSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(440, 303)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlMain)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDispBaseInfSet"
        Me.Text = "表示基本設定"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents chkCommScreenView As System.Windows.Forms.CheckBox
    Friend WithEvents lblMaxLine As System.Windows.Forms.Label
    Friend WithEvents txtMaxLine As System.Windows.Forms.TextBox
    Friend WithEvents chkTempOption As System.Windows.Forms.CheckBox
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lblDemandMax As System.Windows.Forms.Label
    Friend WithEvents txtDemandMax As System.Windows.Forms.TextBox
    Friend WithEvents lblGraphScale As System.Windows.Forms.Label
    Friend WithEvents txtGraphScale As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class

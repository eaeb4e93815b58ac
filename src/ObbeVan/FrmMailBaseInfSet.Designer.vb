<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMailBaseInfSet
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.lblSMTPServer = New System.Windows.Forms.Label()
        Me.txtSMTPServer = New System.Windows.Forms.TextBox()
        Me.lblSMTPPort = New System.Windows.Forms.Label()
        Me.txtSMTPPort = New System.Windows.Forms.TextBox()
        Me.lblMailFrom = New System.Windows.Forms.Label()
        Me.txtMailFrom = New System.Windows.Forms.TextBox()
        Me.lblSMTPUser = New System.Windows.Forms.Label()
        Me.txtSMTPUser = New System.Windows.Forms.TextBox()
        Me.lblSMTPPassword = New System.Windows.Forms.Label()
        Me.txtSMTPPassword = New System.Windows.Forms.TextBox()
        Me.chkMailSendOption = New System.Windows.Forms.CheckBox()
        Me.chkMonthlyMail = New System.Windows.Forms.CheckBox()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(3, 253)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 35)
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(379, 253)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(118, 35)
        Me.btnOK.Text = "登録"
        Me.btnOK.UseVisualStyleBackColor = False
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.lblSMTPServer)
        Me.pnlMain.Controls.Add(Me.txtSMTPServer)
        Me.pnlMain.Controls.Add(Me.lblSMTPPort)
        Me.pnlMain.Controls.Add(Me.txtSMTPPort)
        Me.pnlMain.Controls.Add(Me.lblMailFrom)
        Me.pnlMain.Controls.Add(Me.txtMailFrom)
        Me.pnlMain.Controls.Add(Me.lblSMTPUser)
        Me.pnlMain.Controls.Add(Me.txtSMTPUser)
        Me.pnlMain.Controls.Add(Me.lblSMTPPassword)
        Me.pnlMain.Controls.Add(Me.txtSMTPPassword)
        Me.pnlMain.Controls.Add(Me.chkMailSendOption)
        Me.pnlMain.Controls.Add(Me.chkMonthlyMail)
        Me.pnlMain.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlMain.Location = New System.Drawing.Point(-1, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(500, 252)
        Me.lblSMTPServer.AutoSize = True
        Me.lblSMTPServer.Location = New System.Drawing.Point(12, 15)
        Me.lblSMTPServer.Name = "lblSMTPServer"
        Me.lblSMTPServer.Text = "SMTPサーバ"
        Me.txtSMTPServer.ForeColor = System.Drawing.Color.Black
        Me.txtSMTPServer.Location = New System.Drawing.Point(180, 12)
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.Size = New System.Drawing.Size(300, 23)
        Me.txtSMTPServer.TabIndex = 0
        Me.lblSMTPPort.AutoSize = True
        Me.lblSMTPPort.Location = New System.Drawing.Point(12, 49)
        Me.lblSMTPPort.Name = "lblSMTPPort"
        Me.lblSMTPPort.Text = "ポート"
        Me.txtSMTPPort.ForeColor = System.Drawing.Color.Black
        Me.txtSMTPPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSMTPPort.Location = New System.Drawing.Point(180, 46)
        Me.txtSMTPPort.Name = "txtSMTPPort"
        Me.txtSMTPPort.Size = New System.Drawing.Size(80, 23)
        Me.txtSMTPPort.TabIndex = 1
        Me.lblMailFrom.AutoSize = True
        Me.lblMailFrom.Location = New System.Drawing.Point(12, 83)
        Me.lblMailFrom.Name = "lblMailFrom"
        Me.lblMailFrom.Text = "送信元アドレス"
        Me.txtMailFrom.ForeColor = System.Drawing.Color.Black
        Me.txtMailFrom.Location = New System.Drawing.Point(180, 80)
        Me.txtMailFrom.Name = "txtMailFrom"
        Me.txtMailFrom.Size = New System.Drawing.Size(300, 23)
        Me.txtMailFrom.TabIndex = 2
        Me.lblSMTPUser.AutoSize = True
        Me.lblSMTPUser.Location = New System.Drawing.Point(12, 117)
        Me.lblSMTPUser.Name = "lblSMTPUser"
        Me.lblSMTPUser.Text = "ユーザー(認証)"
        Me.txtSMTPUser.ForeColor = System.Drawing.Color.Black
        Me.txtSMTPUser.Location = New System.Drawing.Point(180, 114)
        Me.txtSMTPUser.Name = "txtSMTPUser"
        Me.txtSMTPUser.Size = New System.Drawing.Size(300, 23)
        Me.txtSMTPUser.TabIndex = 3
        Me.lblSMTPPassword.AutoSize = True
        Me.lblSMTPPassword.Location = New System.Drawing.Point(12, 151)
        Me.lblSMTPPassword.Name = "lblSMTPPassword"
        Me.lblSMTPPassword.Text = "パスワード"
        Me.txtSMTPPassword.ForeColor = System.Drawing.Color.Black
        Me.txtSMTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSMTPPassword.Location = New System.Drawing.Point(180, 148)
        Me.txtSMTPPassword.Name = "txtSMTPPassword"
        Me.txtSMTPPassword.Size = New System.Drawing.Size(300, 23)
        Me.txtSMTPPassword.TabIndex = 4
        Me.chkMailSendOption.AutoSize = True
        Me.chkMailSendOption.Location = New System.Drawing.Point(12, 186)
        Me.chkMailSendOption.Name = "chkMailSendOption"
        Me.chkMailSendOption.TabIndex = 5
        Me.chkMailSendOption.Text = "SSL/TLSで送信する"
        Me.chkMonthlyMail.AutoSize = True
        Me.chkMonthlyMail.Location = New System.Drawing.Point(12, 216)
        Me.chkMonthlyMail.Name = "chkMonthlyMail"
        Me.chkMonthlyMail.TabIndex = 6
        Me.chkMonthlyMail.Text = "月次の分析メールを送る"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(500, 290)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlMain)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMailBaseInfSet"
        Me.Text = "メール基本設定"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblSMTPServer As System.Windows.Forms.Label
    Friend WithEvents txtSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents lblSMTPPort As System.Windows.Forms.Label
    Friend WithEvents txtSMTPPort As System.Windows.Forms.TextBox
    Friend WithEvents lblMailFrom As System.Windows.Forms.Label
    Friend WithEvents txtMailFrom As System.Windows.Forms.TextBox
    Friend WithEvents lblSMTPUser As System.Windows.Forms.Label
    Friend WithEvents txtSMTPUser As System.Windows.Forms.TextBox
    Friend WithEvents lblSMTPPassword As System.Windows.Forms.Label
    Friend WithEvents txtSMTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents chkMailSendOption As System.Windows.Forms.CheckBox
    Friend WithEvents chkMonthlyMail As System.Windows.Forms.CheckBox
End Class

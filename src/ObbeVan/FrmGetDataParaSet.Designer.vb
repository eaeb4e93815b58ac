<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGetDataParaSet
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
        Me.chkLastDayAutoRecv = New System.Windows.Forms.CheckBox()
        Me.txtLastDayHOUR = New System.Windows.Forms.TextBox()
        Me.lblColon1 = New System.Windows.Forms.Label()
        Me.txtLastDayMINU = New System.Windows.Forms.TextBox()
        Me.chkLastMonthAutoRecv = New System.Windows.Forms.CheckBox()
        Me.lblAutoConnect = New System.Windows.Forms.Label()
        Me.txtAutoConnectHOUR = New System.Windows.Forms.TextBox()
        Me.lblColon2 = New System.Windows.Forms.Label()
        Me.txtAutoConnectMINU = New System.Windows.Forms.TextBox()
        Me.lblAutoDisConn = New System.Windows.Forms.Label()
        Me.txtAutoDisConnHOUR = New System.Windows.Forms.TextBox()
        Me.lblColon3 = New System.Windows.Forms.Label()
        Me.txtAutoDisConnMINU = New System.Windows.Forms.TextBox()
        Me.lblRIKIRITU = New System.Windows.Forms.Label()
        Me.txtRIKIRITU = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlMain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.chkLastDayAutoRecv)
        Me.pnlMain.Controls.Add(Me.txtLastDayHOUR)
        Me.pnlMain.Controls.Add(Me.lblColon1)
        Me.pnlMain.Controls.Add(Me.txtLastDayMINU)
        Me.pnlMain.Controls.Add(Me.chkLastMonthAutoRecv)
        Me.pnlMain.Controls.Add(Me.lblAutoConnect)
        Me.pnlMain.Controls.Add(Me.txtAutoConnectHOUR)
        Me.pnlMain.Controls.Add(Me.lblColon2)
        Me.pnlMain.Controls.Add(Me.txtAutoConnectMINU)
        Me.pnlMain.Controls.Add(Me.lblAutoDisConn)
        Me.pnlMain.Controls.Add(Me.txtAutoDisConnHOUR)
        Me.pnlMain.Controls.Add(Me.lblColon3)
        Me.pnlMain.Controls.Add(Me.txtAutoDisConnMINU)
        Me.pnlMain.Controls.Add(Me.lblRIKIRITU)
        Me.pnlMain.Controls.Add(Me.txtRIKIRITU)
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(440, 215)
        '
        'chkLastDayAutoRecv
        '
        Me.chkLastDayAutoRecv.Location = New System.Drawing.Point(12, 12)
        Me.chkLastDayAutoRecv.Name = "chkLastDayAutoRecv"
        Me.chkLastDayAutoRecv.Size = New System.Drawing.Size(290, 30)
        Me.chkLastDayAutoRecv.TabIndex = 0
        Me.chkLastDayAutoRecv.Text = "前日データ自動取得"
        '
        'txtLastDayHOUR
        '
        Me.txtLastDayHOUR.Location = New System.Drawing.Point(310, 12)
        Me.txtLastDayHOUR.MaxLength = 2
        Me.txtLastDayHOUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLastDayHOUR.Name = "txtLastDayHOUR"
        Me.txtLastDayHOUR.Size = New System.Drawing.Size(50, 28)
        Me.txtLastDayHOUR.TabIndex = 1
        '
        'lblColon1
        '
        Me.lblColon1.Location = New System.Drawing.Point(362, 15)
        Me.lblColon1.Name = "lblColon1"
        Me.lblColon1.Size = New System.Drawing.Size(16, 24)
        Me.lblColon1.Text = ":"
        '
        'txtLastDayMINU
        '
        Me.txtLastDayMINU.Location = New System.Drawing.Point(378, 12)
        Me.txtLastDayMINU.MaxLength = 2
        Me.txtLastDayMINU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLastDayMINU.Name = "txtLastDayMINU"
        Me.txtLastDayMINU.Size = New System.Drawing.Size(50, 28)
        Me.txtLastDayMINU.TabIndex = 2
        '
        'chkLastMonthAutoRecv
        '
        Me.chkLastMonthAutoRecv.Location = New System.Drawing.Point(12, 52)
        Me.chkLastMonthAutoRecv.Name = "chkLastMonthAutoRecv"
        Me.chkLastMonthAutoRecv.Size = New System.Drawing.Size(400, 30)
        Me.chkLastMonthAutoRecv.TabIndex = 3
        Me.chkLastMonthAutoRecv.Text = "前月データ自動取得"
        '
        'lblAutoConnect
        '
        Me.lblAutoConnect.Location = New System.Drawing.Point(12, 95)
        Me.lblAutoConnect.Name = "lblAutoConnect"
        Me.lblAutoConnect.Size = New System.Drawing.Size(290, 24)
        Me.lblAutoConnect.Text = "自動接続時刻"
        '
        'txtAutoConnectHOUR
        '
        Me.txtAutoConnectHOUR.Location = New System.Drawing.Point(310, 92)
        Me.txtAutoConnectHOUR.MaxLength = 2
        Me.txtAutoConnectHOUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAutoConnectHOUR.Name = "txtAutoConnectHOUR"
        Me.txtAutoConnectHOUR.Size = New System.Drawing.Size(50, 28)
        Me.txtAutoConnectHOUR.TabIndex = 4
        '
        'lblColon2
        '
        Me.lblColon2.Location = New System.Drawing.Point(362, 95)
        Me.lblColon2.Name = "lblColon2"
        Me.lblColon2.Size = New System.Drawing.Size(16, 24)
        Me.lblColon2.Text = ":"
        '
        'txtAutoConnectMINU
        '
        Me.txtAutoConnectMINU.Location = New System.Drawing.Point(378, 92)
        Me.txtAutoConnectMINU.MaxLength = 2
        Me.txtAutoConnectMINU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAutoConnectMINU.Name = "txtAutoConnectMINU"
        Me.txtAutoConnectMINU.Size = New System.Drawing.Size(50, 28)
        Me.txtAutoConnectMINU.TabIndex = 5
        '
        'lblAutoDisConn
        '
        Me.lblAutoDisConn.Location = New System.Drawing.Point(12, 135)
        Me.lblAutoDisConn.Name = "lblAutoDisConn"
        Me.lblAutoDisConn.Size = New System.Drawing.Size(290, 24)
        Me.lblAutoDisConn.Text = "自動切断時刻"
        '
        'txtAutoDisConnHOUR
        '
        Me.txtAutoDisConnHOUR.Location = New System.Drawing.Point(310, 132)
        Me.txtAutoDisConnHOUR.MaxLength = 2
        Me.txtAutoDisConnHOUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAutoDisConnHOUR.Name = "txtAutoDisConnHOUR"
        Me.txtAutoDisConnHOUR.Size = New System.Drawing.Size(50, 28)
        Me.txtAutoDisConnHOUR.TabIndex = 6
        '
        'lblColon3
        '
        Me.lblColon3.Location = New System.Drawing.Point(362, 135)
        Me.lblColon3.Name = "lblColon3"
        Me.lblColon3.Size = New System.Drawing.Size(16, 24)
        Me.lblColon3.Text = ":"
        '
        'txtAutoDisConnMINU
        '
        Me.txtAutoDisConnMINU.Location = New System.Drawing.Point(378, 132)
        Me.txtAutoDisConnMINU.MaxLength = 2
        Me.txtAutoDisConnMINU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAutoDisConnMINU.Name = "txtAutoDisConnMINU"
        Me.txtAutoDisConnMINU.Size = New System.Drawing.Size(50, 28)
        Me.txtAutoDisConnMINU.TabIndex = 7
        '
        'lblRIKIRITU
        '
        Me.lblRIKIRITU.Location = New System.Drawing.Point(12, 175)
        Me.lblRIKIRITU.Name = "lblRIKIRITU"
        Me.lblRIKIRITU.Size = New System.Drawing.Size(290, 24)
        Me.lblRIKIRITU.Text = "力率(%)"
        '
        'txtRIKIRITU
        '
        Me.txtRIKIRITU.Location = New System.Drawing.Point(310, 172)
        Me.txtRIKIRITU.MaxLength = 3
        Me.txtRIKIRITU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRIKIRITU.Name = "txtRIKIRITU"
        Me.txtRIKIRITU.Size = New System.Drawing.Size(50, 28)
        Me.txtRIKIRITU.TabIndex = 8
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(322, 220)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(118, 35)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "登録"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(3, 220)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 35)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'FrmGetDataParaSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(440, 258)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGetDataParaSet"
        Me.Text = "通信基本設定"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents chkLastDayAutoRecv As System.Windows.Forms.CheckBox
    Friend WithEvents txtLastDayHOUR As System.Windows.Forms.TextBox
    Friend WithEvents lblColon1 As System.Windows.Forms.Label
    Friend WithEvents txtLastDayMINU As System.Windows.Forms.TextBox
    Friend WithEvents chkLastMonthAutoRecv As System.Windows.Forms.CheckBox
    Friend WithEvents lblAutoConnect As System.Windows.Forms.Label
    Friend WithEvents txtAutoConnectHOUR As System.Windows.Forms.TextBox
    Friend WithEvents lblColon2 As System.Windows.Forms.Label
    Friend WithEvents txtAutoConnectMINU As System.Windows.Forms.TextBox
    Friend WithEvents lblAutoDisConn As System.Windows.Forms.Label
    Friend WithEvents txtAutoDisConnHOUR As System.Windows.Forms.TextBox
    Friend WithEvents lblColon3 As System.Windows.Forms.Label
    Friend WithEvents txtAutoDisConnMINU As System.Windows.Forms.TextBox
    Friend WithEvents lblRIKIRITU As System.Windows.Forms.Label
    Friend WithEvents txtRIKIRITU As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

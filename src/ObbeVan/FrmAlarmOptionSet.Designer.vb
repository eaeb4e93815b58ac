<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAlarmOptionSet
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
        Me.lblHeadTitle = New System.Windows.Forms.Label()
        Me.lblHeadKW = New System.Windows.Forms.Label()
        Me.lblHeadMM = New System.Windows.Forms.Label()
        Me.lblAlarm1 = New System.Windows.Forms.Label()
        Me.txtALARM1_TITLE = New System.Windows.Forms.TextBox()
        Me.txtCHUUIKW = New System.Windows.Forms.TextBox()
        Me.txtCHUUIEXEMM = New System.Windows.Forms.TextBox()
        Me.lblAlarm2 = New System.Windows.Forms.Label()
        Me.txtALARM2_TITLE = New System.Windows.Forms.TextBox()
        Me.txtKEIKAIKW = New System.Windows.Forms.TextBox()
        Me.txtKEIKAIEXEMM = New System.Windows.Forms.TextBox()
        Me.lblAlarm3 = New System.Windows.Forms.Label()
        Me.txtALARM3_TITLE = New System.Windows.Forms.TextBox()
        Me.txtGENKAIKW = New System.Windows.Forms.TextBox()
        Me.txtGENKAISTOPMM = New System.Windows.Forms.TextBox()
        Me.lblKEIHOUENDMM = New System.Windows.Forms.Label()
        Me.txtKEIHOUENDMM = New System.Windows.Forms.TextBox()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.chkOYAKIALARMMAIL = New System.Windows.Forms.CheckBox()
        Me.chkPCALARMMAIL = New System.Windows.Forms.CheckBox()
        Me.lblOYATITLE = New System.Windows.Forms.Label()
        Me.txtOYATITLE = New System.Windows.Forms.TextBox()
        Me.lblPCTITLE = New System.Windows.Forms.Label()
        Me.txtPCTITLE = New System.Windows.Forms.TextBox()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(3, 373)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 35)
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(429, 373)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(118, 35)
        Me.btnOK.Text = "登録"
        Me.btnOK.UseVisualStyleBackColor = False
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.lblHeadTitle)
        Me.pnlMain.Controls.Add(Me.lblHeadKW)
        Me.pnlMain.Controls.Add(Me.lblHeadMM)
        Me.pnlMain.Controls.Add(Me.lblAlarm1)
        Me.pnlMain.Controls.Add(Me.txtALARM1_TITLE)
        Me.pnlMain.Controls.Add(Me.txtCHUUIKW)
        Me.pnlMain.Controls.Add(Me.txtCHUUIEXEMM)
        Me.pnlMain.Controls.Add(Me.lblAlarm2)
        Me.pnlMain.Controls.Add(Me.txtALARM2_TITLE)
        Me.pnlMain.Controls.Add(Me.txtKEIKAIKW)
        Me.pnlMain.Controls.Add(Me.txtKEIKAIEXEMM)
        Me.pnlMain.Controls.Add(Me.lblAlarm3)
        Me.pnlMain.Controls.Add(Me.txtALARM3_TITLE)
        Me.pnlMain.Controls.Add(Me.txtGENKAIKW)
        Me.pnlMain.Controls.Add(Me.txtGENKAISTOPMM)
        Me.pnlMain.Controls.Add(Me.lblKEIHOUENDMM)
        Me.pnlMain.Controls.Add(Me.txtKEIHOUENDMM)
        Me.pnlMain.Controls.Add(Me.lblNote)
        Me.pnlMain.Controls.Add(Me.chkOYAKIALARMMAIL)
        Me.pnlMain.Controls.Add(Me.chkPCALARMMAIL)
        Me.pnlMain.Controls.Add(Me.lblOYATITLE)
        Me.pnlMain.Controls.Add(Me.txtOYATITLE)
        Me.pnlMain.Controls.Add(Me.lblPCTITLE)
        Me.pnlMain.Controls.Add(Me.txtPCTITLE)
        Me.pnlMain.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlMain.Location = New System.Drawing.Point(-1, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(550, 372)
        Me.lblHeadTitle.AutoSize = True
        Me.lblHeadTitle.Location = New System.Drawing.Point(100, 12)
        Me.lblHeadTitle.Name = "lblHeadTitle"
        Me.lblHeadTitle.Text = "名称"
        Me.lblHeadKW.AutoSize = True
        Me.lblHeadKW.Location = New System.Drawing.Point(230, 12)
        Me.lblHeadKW.Name = "lblHeadKW"
        Me.lblHeadKW.Text = "警報値(kW)"
        Me.lblHeadMM.AutoSize = True
        Me.lblHeadMM.Location = New System.Drawing.Point(370, 12)
        Me.lblHeadMM.Name = "lblHeadMM"
        Me.lblHeadMM.Text = "継続(分)"
        Me.lblAlarm1.AutoSize = True
        Me.lblAlarm1.Location = New System.Drawing.Point(12, 43)
        Me.lblAlarm1.Name = "lblAlarm1"
        Me.lblAlarm1.Text = "警報1"
        Me.txtALARM1_TITLE.ForeColor = System.Drawing.Color.Black
        Me.txtALARM1_TITLE.Location = New System.Drawing.Point(100, 40)
        Me.txtALARM1_TITLE.Name = "txtALARM1_TITLE"
        Me.txtALARM1_TITLE.Size = New System.Drawing.Size(110, 23)
        Me.txtALARM1_TITLE.TabIndex = 0
        Me.txtCHUUIKW.ForeColor = System.Drawing.Color.Black
        Me.txtCHUUIKW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCHUUIKW.Location = New System.Drawing.Point(230, 40)
        Me.txtCHUUIKW.Name = "txtCHUUIKW"
        Me.txtCHUUIKW.Size = New System.Drawing.Size(110, 23)
        Me.txtCHUUIKW.TabIndex = 1
        Me.txtCHUUIEXEMM.ForeColor = System.Drawing.Color.Black
        Me.txtCHUUIEXEMM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCHUUIEXEMM.Location = New System.Drawing.Point(370, 40)
        Me.txtCHUUIEXEMM.Name = "txtCHUUIEXEMM"
        Me.txtCHUUIEXEMM.Size = New System.Drawing.Size(60, 23)
        Me.txtCHUUIEXEMM.TabIndex = 2
        Me.lblAlarm2.AutoSize = True
        Me.lblAlarm2.Location = New System.Drawing.Point(12, 77)
        Me.lblAlarm2.Name = "lblAlarm2"
        Me.lblAlarm2.Text = "警報2"
        Me.txtALARM2_TITLE.ForeColor = System.Drawing.Color.Black
        Me.txtALARM2_TITLE.Location = New System.Drawing.Point(100, 74)
        Me.txtALARM2_TITLE.Name = "txtALARM2_TITLE"
        Me.txtALARM2_TITLE.Size = New System.Drawing.Size(110, 23)
        Me.txtALARM2_TITLE.TabIndex = 3
        Me.txtKEIKAIKW.ForeColor = System.Drawing.Color.Black
        Me.txtKEIKAIKW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtKEIKAIKW.Location = New System.Drawing.Point(230, 74)
        Me.txtKEIKAIKW.Name = "txtKEIKAIKW"
        Me.txtKEIKAIKW.Size = New System.Drawing.Size(110, 23)
        Me.txtKEIKAIKW.TabIndex = 4
        Me.txtKEIKAIEXEMM.ForeColor = System.Drawing.Color.Black
        Me.txtKEIKAIEXEMM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtKEIKAIEXEMM.Location = New System.Drawing.Point(370, 74)
        Me.txtKEIKAIEXEMM.Name = "txtKEIKAIEXEMM"
        Me.txtKEIKAIEXEMM.Size = New System.Drawing.Size(60, 23)
        Me.txtKEIKAIEXEMM.TabIndex = 5
        Me.lblAlarm3.AutoSize = True
        Me.lblAlarm3.Location = New System.Drawing.Point(12, 111)
        Me.lblAlarm3.Name = "lblAlarm3"
        Me.lblAlarm3.Text = "警報3"
        Me.txtALARM3_TITLE.ForeColor = System.Drawing.Color.Black
        Me.txtALARM3_TITLE.Location = New System.Drawing.Point(100, 108)
        Me.txtALARM3_TITLE.Name = "txtALARM3_TITLE"
        Me.txtALARM3_TITLE.Size = New System.Drawing.Size(110, 23)
        Me.txtALARM3_TITLE.TabIndex = 6
        Me.txtGENKAIKW.ForeColor = System.Drawing.Color.Black
        Me.txtGENKAIKW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGENKAIKW.Location = New System.Drawing.Point(230, 108)
        Me.txtGENKAIKW.Name = "txtGENKAIKW"
        Me.txtGENKAIKW.Size = New System.Drawing.Size(110, 23)
        Me.txtGENKAIKW.TabIndex = 7
        Me.txtGENKAISTOPMM.ForeColor = System.Drawing.Color.Black
        Me.txtGENKAISTOPMM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGENKAISTOPMM.Location = New System.Drawing.Point(370, 108)
        Me.txtGENKAISTOPMM.Name = "txtGENKAISTOPMM"
        Me.txtGENKAISTOPMM.Size = New System.Drawing.Size(60, 23)
        Me.txtGENKAISTOPMM.TabIndex = 8
        Me.lblKEIHOUENDMM.AutoSize = True
        Me.lblKEIHOUENDMM.Location = New System.Drawing.Point(230, 146)
        Me.lblKEIHOUENDMM.Name = "lblKEIHOUENDMM"
        Me.lblKEIHOUENDMM.Text = "警報終了(分)"
        Me.txtKEIHOUENDMM.ForeColor = System.Drawing.Color.Black
        Me.txtKEIHOUENDMM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtKEIHOUENDMM.Location = New System.Drawing.Point(370, 143)
        Me.txtKEIHOUENDMM.Name = "txtKEIHOUENDMM"
        Me.txtKEIHOUENDMM.Size = New System.Drawing.Size(60, 23)
        Me.txtKEIHOUENDMM.TabIndex = 9
        Me.lblNote.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNote.Location = New System.Drawing.Point(12, 176)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(530, 54)
        Me.lblNote.Text = "デマンド値・予測値の大きい方が警報値以上のまま継続分数たつと、その警報を出します。注意の警報値未満のまま警報終了分数たつと、警報が終わります。警報値0はその警報なし。"
        Me.chkOYAKIALARMMAIL.AutoSize = True
        Me.chkOYAKIALARMMAIL.Location = New System.Drawing.Point(12, 236)
        Me.chkOYAKIALARMMAIL.Name = "chkOYAKIALARMMAIL"
        Me.chkOYAKIALARMMAIL.TabIndex = 10
        Me.chkOYAKIALARMMAIL.Text = "親機の警報を表示し、メールする"
        Me.chkPCALARMMAIL.AutoSize = True
        Me.chkPCALARMMAIL.Location = New System.Drawing.Point(12, 266)
        Me.chkPCALARMMAIL.Name = "chkPCALARMMAIL"
        Me.chkPCALARMMAIL.TabIndex = 11
        Me.chkPCALARMMAIL.Text = "PCで警報をチェックし、メールする"
        Me.lblOYATITLE.AutoSize = True
        Me.lblOYATITLE.Location = New System.Drawing.Point(12, 303)
        Me.lblOYATITLE.Name = "lblOYATITLE"
        Me.lblOYATITLE.Text = "メール件名(親機名)"
        Me.txtOYATITLE.ForeColor = System.Drawing.Color.Black
        Me.txtOYATITLE.Location = New System.Drawing.Point(230, 300)
        Me.txtOYATITLE.Name = "txtOYATITLE"
        Me.txtOYATITLE.Size = New System.Drawing.Size(300, 23)
        Me.txtOYATITLE.TabIndex = 12
        Me.lblPCTITLE.AutoSize = True
        Me.lblPCTITLE.Location = New System.Drawing.Point(12, 337)
        Me.lblPCTITLE.Name = "lblPCTITLE"
        Me.lblPCTITLE.Text = "メール件名(PC名)"
        Me.txtPCTITLE.ForeColor = System.Drawing.Color.Black
        Me.txtPCTITLE.Location = New System.Drawing.Point(230, 334)
        Me.txtPCTITLE.Name = "txtPCTITLE"
        Me.txtPCTITLE.Size = New System.Drawing.Size(300, 23)
        Me.txtPCTITLE.TabIndex = 13
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(550, 410)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlMain)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAlarmOptionSet"
        Me.Text = "警報条件設定"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblHeadTitle As System.Windows.Forms.Label
    Friend WithEvents lblHeadKW As System.Windows.Forms.Label
    Friend WithEvents lblHeadMM As System.Windows.Forms.Label
    Friend WithEvents lblAlarm1 As System.Windows.Forms.Label
    Friend WithEvents txtALARM1_TITLE As System.Windows.Forms.TextBox
    Friend WithEvents txtCHUUIKW As System.Windows.Forms.TextBox
    Friend WithEvents txtCHUUIEXEMM As System.Windows.Forms.TextBox
    Friend WithEvents lblAlarm2 As System.Windows.Forms.Label
    Friend WithEvents txtALARM2_TITLE As System.Windows.Forms.TextBox
    Friend WithEvents txtKEIKAIKW As System.Windows.Forms.TextBox
    Friend WithEvents txtKEIKAIEXEMM As System.Windows.Forms.TextBox
    Friend WithEvents lblAlarm3 As System.Windows.Forms.Label
    Friend WithEvents txtALARM3_TITLE As System.Windows.Forms.TextBox
    Friend WithEvents txtGENKAIKW As System.Windows.Forms.TextBox
    Friend WithEvents txtGENKAISTOPMM As System.Windows.Forms.TextBox
    Friend WithEvents lblKEIHOUENDMM As System.Windows.Forms.Label
    Friend WithEvents txtKEIHOUENDMM As System.Windows.Forms.TextBox
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents chkOYAKIALARMMAIL As System.Windows.Forms.CheckBox
    Friend WithEvents chkPCALARMMAIL As System.Windows.Forms.CheckBox
    Friend WithEvents lblOYATITLE As System.Windows.Forms.Label
    Friend WithEvents txtOYATITLE As System.Windows.Forms.TextBox
    Friend WithEvents lblPCTITLE As System.Windows.Forms.Label
    Friend WithEvents txtPCTITLE As System.Windows.Forms.TextBox
End Class

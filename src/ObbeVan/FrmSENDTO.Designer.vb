<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSENDTO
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
        Me.lblAddress1 = New System.Windows.Forms.Label()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.lblAddress2 = New System.Windows.Forms.Label()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.lblAddress3 = New System.Windows.Forms.Label()
        Me.txtAddress3 = New System.Windows.Forms.TextBox()
        Me.lblAddress4 = New System.Windows.Forms.Label()
        Me.txtAddress4 = New System.Windows.Forms.TextBox()
        Me.lblAddress5 = New System.Windows.Forms.Label()
        Me.txtAddress5 = New System.Windows.Forms.TextBox()
        Me.lblAddress6 = New System.Windows.Forms.Label()
        Me.txtAddress6 = New System.Windows.Forms.TextBox()
        Me.lblAddress7 = New System.Windows.Forms.Label()
        Me.txtAddress7 = New System.Windows.Forms.TextBox()
        Me.lblAddress8 = New System.Windows.Forms.Label()
        Me.txtAddress8 = New System.Windows.Forms.TextBox()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(3, 287)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 35)
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(369, 287)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(118, 35)
        Me.btnOK.Text = "登録"
        Me.btnOK.UseVisualStyleBackColor = False
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.lblAddress1)
        Me.pnlMain.Controls.Add(Me.txtAddress1)
        Me.pnlMain.Controls.Add(Me.lblAddress2)
        Me.pnlMain.Controls.Add(Me.txtAddress2)
        Me.pnlMain.Controls.Add(Me.lblAddress3)
        Me.pnlMain.Controls.Add(Me.txtAddress3)
        Me.pnlMain.Controls.Add(Me.lblAddress4)
        Me.pnlMain.Controls.Add(Me.txtAddress4)
        Me.pnlMain.Controls.Add(Me.lblAddress5)
        Me.pnlMain.Controls.Add(Me.txtAddress5)
        Me.pnlMain.Controls.Add(Me.lblAddress6)
        Me.pnlMain.Controls.Add(Me.txtAddress6)
        Me.pnlMain.Controls.Add(Me.lblAddress7)
        Me.pnlMain.Controls.Add(Me.txtAddress7)
        Me.pnlMain.Controls.Add(Me.lblAddress8)
        Me.pnlMain.Controls.Add(Me.txtAddress8)
        Me.pnlMain.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlMain.Location = New System.Drawing.Point(-1, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(490, 286)
        Me.lblAddress1.AutoSize = True
        Me.lblAddress1.Location = New System.Drawing.Point(12, 15)
        Me.lblAddress1.Name = "lblAddress1"
        Me.lblAddress1.Text = "宛先1"
        Me.txtAddress1.ForeColor = System.Drawing.Color.Black
        Me.txtAddress1.Location = New System.Drawing.Point(90, 12)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(380, 23)
        Me.txtAddress1.TabIndex = 0
        Me.lblAddress2.AutoSize = True
        Me.lblAddress2.Location = New System.Drawing.Point(12, 49)
        Me.lblAddress2.Name = "lblAddress2"
        Me.lblAddress2.Text = "宛先2"
        Me.txtAddress2.ForeColor = System.Drawing.Color.Black
        Me.txtAddress2.Location = New System.Drawing.Point(90, 46)
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(380, 23)
        Me.txtAddress2.TabIndex = 1
        Me.lblAddress3.AutoSize = True
        Me.lblAddress3.Location = New System.Drawing.Point(12, 83)
        Me.lblAddress3.Name = "lblAddress3"
        Me.lblAddress3.Text = "宛先3"
        Me.txtAddress3.ForeColor = System.Drawing.Color.Black
        Me.txtAddress3.Location = New System.Drawing.Point(90, 80)
        Me.txtAddress3.Name = "txtAddress3"
        Me.txtAddress3.Size = New System.Drawing.Size(380, 23)
        Me.txtAddress3.TabIndex = 2
        Me.lblAddress4.AutoSize = True
        Me.lblAddress4.Location = New System.Drawing.Point(12, 117)
        Me.lblAddress4.Name = "lblAddress4"
        Me.lblAddress4.Text = "宛先4"
        Me.txtAddress4.ForeColor = System.Drawing.Color.Black
        Me.txtAddress4.Location = New System.Drawing.Point(90, 114)
        Me.txtAddress4.Name = "txtAddress4"
        Me.txtAddress4.Size = New System.Drawing.Size(380, 23)
        Me.txtAddress4.TabIndex = 3
        Me.lblAddress5.AutoSize = True
        Me.lblAddress5.Location = New System.Drawing.Point(12, 151)
        Me.lblAddress5.Name = "lblAddress5"
        Me.lblAddress5.Text = "宛先5"
        Me.txtAddress5.ForeColor = System.Drawing.Color.Black
        Me.txtAddress5.Location = New System.Drawing.Point(90, 148)
        Me.txtAddress5.Name = "txtAddress5"
        Me.txtAddress5.Size = New System.Drawing.Size(380, 23)
        Me.txtAddress5.TabIndex = 4
        Me.lblAddress6.AutoSize = True
        Me.lblAddress6.Location = New System.Drawing.Point(12, 185)
        Me.lblAddress6.Name = "lblAddress6"
        Me.lblAddress6.Text = "宛先6"
        Me.txtAddress6.ForeColor = System.Drawing.Color.Black
        Me.txtAddress6.Location = New System.Drawing.Point(90, 182)
        Me.txtAddress6.Name = "txtAddress6"
        Me.txtAddress6.Size = New System.Drawing.Size(380, 23)
        Me.txtAddress6.TabIndex = 5
        Me.lblAddress7.AutoSize = True
        Me.lblAddress7.Location = New System.Drawing.Point(12, 219)
        Me.lblAddress7.Name = "lblAddress7"
        Me.lblAddress7.Text = "宛先7"
        Me.txtAddress7.ForeColor = System.Drawing.Color.Black
        Me.txtAddress7.Location = New System.Drawing.Point(90, 216)
        Me.txtAddress7.Name = "txtAddress7"
        Me.txtAddress7.Size = New System.Drawing.Size(380, 23)
        Me.txtAddress7.TabIndex = 6
        Me.lblAddress8.AutoSize = True
        Me.lblAddress8.Location = New System.Drawing.Point(12, 253)
        Me.lblAddress8.Name = "lblAddress8"
        Me.lblAddress8.Text = "宛先8"
        Me.txtAddress8.ForeColor = System.Drawing.Color.Black
        Me.txtAddress8.Location = New System.Drawing.Point(90, 250)
        Me.txtAddress8.Name = "txtAddress8"
        Me.txtAddress8.Size = New System.Drawing.Size(380, 23)
        Me.txtAddress8.TabIndex = 7
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(490, 324)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlMain)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSENDTO"
        Me.Text = "メール宛先設定"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblAddress1 As System.Windows.Forms.Label
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress2 As System.Windows.Forms.Label
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress3 As System.Windows.Forms.Label
    Friend WithEvents txtAddress3 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress4 As System.Windows.Forms.Label
    Friend WithEvents txtAddress4 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress5 As System.Windows.Forms.Label
    Friend WithEvents txtAddress5 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress6 As System.Windows.Forms.Label
    Friend WithEvents txtAddress6 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress7 As System.Windows.Forms.Label
    Friend WithEvents txtAddress7 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress8 As System.Windows.Forms.Label
    Friend WithEvents txtAddress8 As System.Windows.Forms.TextBox
End Class

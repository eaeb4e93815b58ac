<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEcoGraph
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
        Me.calSelect = New System.Windows.Forms.MonthCalendar()
        Me.rbDay = New System.Windows.Forms.RadioButton()
        Me.rbMonth = New System.Windows.Forms.RadioButton()
        Me.clbCH = New System.Windows.Forms.CheckedListBox()
        Me.picGraph = New System.Windows.Forms.PictureBox()
        CType(Me.picGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Navy
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(3, 473)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 35)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Red
        Me.btnOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.Location = New System.Drawing.Point(10, 425)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(230, 35)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "表示"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'calSelect
        '
        Me.calSelect.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.calSelect.Location = New System.Drawing.Point(10, 10)
        Me.calSelect.MaxSelectionCount = 1
        Me.calSelect.Name = "calSelect"
        Me.calSelect.TabIndex = 0
        '
        'rbDay
        '
        Me.rbDay.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbDay.ForeColor = System.Drawing.Color.White
        Me.rbDay.Location = New System.Drawing.Point(10, 205)
        Me.rbDay.Name = "rbDay"
        Me.rbDay.Size = New System.Drawing.Size(100, 24)
        Me.rbDay.TabIndex = 1
        Me.rbDay.Text = "日(30分)"
        '
        'rbMonth
        '
        Me.rbMonth.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbMonth.ForeColor = System.Drawing.Color.White
        Me.rbMonth.Location = New System.Drawing.Point(120, 205)
        Me.rbMonth.Name = "rbMonth"
        Me.rbMonth.Size = New System.Drawing.Size(100, 24)
        Me.rbMonth.TabIndex = 2
        Me.rbMonth.Text = "月(日)"
        '
        'clbCH
        '
        Me.clbCH.CheckOnClick = True
        Me.clbCH.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.clbCH.Location = New System.Drawing.Point(10, 235)
        Me.clbCH.Name = "clbCH"
        Me.clbCH.Size = New System.Drawing.Size(230, 180)
        Me.clbCH.TabIndex = 3
        '
        'picGraph
        '
        Me.picGraph.BackColor = System.Drawing.Color.Black
        Me.picGraph.Location = New System.Drawing.Point(250, 10)
        Me.picGraph.Name = "picGraph"
        Me.picGraph.Size = New System.Drawing.Size(700, 498)
        '
        'FrmEcoGraph
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(960, 515)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.calSelect)
        Me.Controls.Add(Me.rbDay)
        Me.Controls.Add(Me.rbMonth)
        Me.Controls.Add(Me.clbCH)
        Me.Controls.Add(Me.picGraph)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmEcoGraph"
        Me.Text = "CH毎比較グラフ"
        CType(Me.picGraph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents calSelect As System.Windows.Forms.MonthCalendar
    Friend WithEvents rbDay As System.Windows.Forms.RadioButton
    Friend WithEvents rbMonth As System.Windows.Forms.RadioButton
    Friend WithEvents clbCH As System.Windows.Forms.CheckedListBox
    Friend WithEvents picGraph As System.Windows.Forms.PictureBox
End Class

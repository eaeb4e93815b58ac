<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetMultiGRPInf
    Inherits System.Windows.Forms.Form

    'Form は、コンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSetMultiGRPInf))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSET = New System.Windows.Forms.Button()
        Me.btnInit = New System.Windows.Forms.Button()
        Me.txtIPADR = New System.Windows.Forms.TextBox()
        Me.cmbNo = New System.Windows.Forms.ComboBox()
        Me.lblTitle02 = New System.Windows.Forms.Label()
        Me.lblTitle01 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.NO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NOTE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LAUNCHERJOB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblTitle03 = New System.Windows.Forms.Label()
        Me.txtPortNo = New System.Windows.Forms.TextBox()
        Me.cmbCurrentFolderNo = New System.Windows.Forms.ComboBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Blue
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(32, 171)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(91, 35)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSET
        '
        Me.btnSET.BackColor = System.Drawing.Color.Red
        Me.btnSET.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSET.ForeColor = System.Drawing.Color.White
        Me.btnSET.Location = New System.Drawing.Point(441, 171)
        Me.btnSET.Name = "btnSET"
        Me.btnSET.Size = New System.Drawing.Size(109, 35)
        Me.btnSET.TabIndex = 18
        Me.btnSET.Text = "登録"
        Me.btnSET.UseVisualStyleBackColor = False
        '
        'btnInit
        '
        Me.btnInit.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnInit.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnInit.ForeColor = System.Drawing.Color.White
        Me.btnInit.Location = New System.Drawing.Point(454, 79)
        Me.btnInit.Name = "btnInit"
        Me.btnInit.Size = New System.Drawing.Size(78, 29)
        Me.btnInit.TabIndex = 17
        Me.btnInit.Text = "初期値"
        Me.btnInit.UseVisualStyleBackColor = False
        '
        'txtIPADR
        '
        Me.txtIPADR.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIPADR.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtIPADR.Location = New System.Drawing.Point(225, 77)
        Me.txtIPADR.MaxLength = 32
        Me.txtIPADR.Name = "txtIPADR"
        Me.txtIPADR.Size = New System.Drawing.Size(227, 34)
        Me.txtIPADR.TabIndex = 16
        Me.txtIPADR.Text = "192.168.001.200"
        '
        'cmbNo
        '
        Me.cmbNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbNo.FormattingEnabled = True
        Me.cmbNo.Location = New System.Drawing.Point(225, 37)
        Me.cmbNo.Name = "cmbNo"
        Me.cmbNo.Size = New System.Drawing.Size(79, 35)
        Me.cmbNo.TabIndex = 15
        '
        'lblTitle02
        '
        Me.lblTitle02.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle02.ForeColor = System.Drawing.Color.White
        Me.lblTitle02.Location = New System.Drawing.Point(25, 82)
        Me.lblTitle02.Name = "lblTitle02"
        Me.lblTitle02.Size = New System.Drawing.Size(194, 27)
        Me.lblTitle02.TabIndex = 13
        Me.lblTitle02.Text = "IPアドレス"
        '
        'lblTitle01
        '
        Me.lblTitle01.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle01.ForeColor = System.Drawing.Color.White
        Me.lblTitle01.Location = New System.Drawing.Point(25, 42)
        Me.lblTitle01.Name = "lblTitle01"
        Me.lblTitle01.Size = New System.Drawing.Size(192, 26)
        Me.lblTitle01.TabIndex = 12
        Me.lblTitle01.Text = "GRP No"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NO, Me.NOTE, Me.LAUNCHERJOB})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Location = New System.Drawing.Point(0, 211)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(570, 124)
        Me.DataGridView1.TabIndex = 54
        '
        'NO
        '
        Me.NO.HeaderText = "No"
        Me.NO.Name = "NO"
        Me.NO.Width = 60
        '
        'NOTE
        '
        Me.NOTE.HeaderText = "ＩＰアドレス"
        Me.NOTE.Name = "NOTE"
        Me.NOTE.Width = 200
        '
        'LAUNCHERJOB
        '
        Me.LAUNCHERJOB.HeaderText = "ポートＮｏ"
        Me.LAUNCHERJOB.Name = "LAUNCHERJOB"
        Me.LAUNCHERJOB.Width = 290
        '
        'lblTitle03
        '
        Me.lblTitle03.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle03.ForeColor = System.Drawing.Color.White
        Me.lblTitle03.Location = New System.Drawing.Point(25, 122)
        Me.lblTitle03.Name = "lblTitle03"
        Me.lblTitle03.Size = New System.Drawing.Size(160, 27)
        Me.lblTitle03.TabIndex = 55
        Me.lblTitle03.Text = "ポートNo"
        '
        'txtPortNo
        '
        Me.txtPortNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPortNo.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPortNo.Location = New System.Drawing.Point(225, 117)
        Me.txtPortNo.MaxLength = 6
        Me.txtPortNo.Name = "txtPortNo"
        Me.txtPortNo.Size = New System.Drawing.Size(89, 34)
        Me.txtPortNo.TabIndex = 56
        Me.txtPortNo.Text = "50000"
        Me.txtPortNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbCurrentFolderNo
        '
        Me.cmbCurrentFolderNo.FormattingEnabled = True
        Me.cmbCurrentFolderNo.Location = New System.Drawing.Point(511, 5)
        Me.cmbCurrentFolderNo.Name = "cmbCurrentFolderNo"
        Me.cmbCurrentFolderNo.Size = New System.Drawing.Size(49, 20)
        Me.cmbCurrentFolderNo.TabIndex = 57
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(419, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(85, 12)
        Me.lblTitle.TabIndex = 58
        Me.lblTitle.Text = "使用するGRPNo"
        '
        'FrmSetMultiGRPInf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(570, 357)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cmbCurrentFolderNo)
        Me.Controls.Add(Me.txtPortNo)
        Me.Controls.Add(Me.lblTitle03)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSET)
        Me.Controls.Add(Me.btnInit)
        Me.Controls.Add(Me.txtIPADR)
        Me.Controls.Add(Me.cmbNo)
        Me.Controls.Add(Me.lblTitle02)
        Me.Controls.Add(Me.lblTitle01)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmSetMultiGRPInf"
        Me.Text = "マルチGRP基本設定"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSET As System.Windows.Forms.Button
    Friend WithEvents btnInit As System.Windows.Forms.Button
    Friend WithEvents txtIPADR As System.Windows.Forms.TextBox
    Friend WithEvents cmbNo As System.Windows.Forms.ComboBox
    Friend WithEvents lblTitle02 As System.Windows.Forms.Label
    Friend WithEvents lblTitle01 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents lblTitle03 As System.Windows.Forms.Label
    Friend WithEvents txtPortNo As System.Windows.Forms.TextBox
    Friend WithEvents cmbCurrentFolderNo As System.Windows.Forms.ComboBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents NO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NOTE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LAUNCHERJOB As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

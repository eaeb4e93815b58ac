<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMasClient
    Inherits FrmMasChannel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        Me.colNo.HeaderText = "No"
        Me.colLocation.Visible = False
        Me.colGroup.Visible = False
        Me.lblNo.Text = "No"
        Me.lblLocation.Visible = False
        Me.cmbLocation.Visible = False
        Me.lblGroup.Visible = False
        Me.cmbGroup.Visible = False
        Me.pnlMain.Size = New System.Drawing.Size(560, 378)
        Me.btnOK.Location = New System.Drawing.Point(442, 383)
        Me.btnCancel.Location = New System.Drawing.Point(3, 383)
        '
        'FrmMasClient
        '
        Me.ClientSize = New System.Drawing.Size(560, 421)
        Me.Name = "FrmMasClient"
        Me.Text = "ロケーションマスタ登録"
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMasClient
    Inherits FrmMasChannel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        Me.colNo.HeaderText = "No"
        Me.lblNo.Text = "No"
        '
        'FrmMasClient
        '
        Me.Name = "FrmMasClient"
        Me.Text = "ロケーションマスタ登録"
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

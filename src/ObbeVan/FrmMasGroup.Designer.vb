<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMasGroup
    Inherits FrmMasChannel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        Me.colNo.HeaderText = "No"
        Me.lblNo.Text = "No"
        '
        'FrmMasGroup
        '
        Me.Name = "FrmMasGroup"
        Me.Text = "グループマスタ登録"
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

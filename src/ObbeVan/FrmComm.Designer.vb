<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmComm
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
        Me.lstDisp1 = New System.Windows.Forms.ListBox()
        Me.lstDisp2 = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'lstDisp1
        '
        Me.lstDisp1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDisp1.HorizontalScrollbar = True
        Me.lstDisp1.IntegralHeight = False
        Me.lstDisp1.Name = "lstDisp1"
        '
        'lstDisp2
        '
        Me.lstDisp2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstDisp2.HorizontalScrollbar = True
        Me.lstDisp2.IntegralHeight = False
        Me.lstDisp2.Name = "lstDisp2"
        Me.lstDisp2.Size = New System.Drawing.Size(480, 120)
        '
        'FrmComm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 360)
        Me.Controls.Add(Me.lstDisp1)
        Me.Controls.Add(Me.lstDisp2)
        Me.Name = "FrmComm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "通信状況"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstDisp1 As System.Windows.Forms.ListBox
    Friend WithEvents lstDisp2 As System.Windows.Forms.ListBox
End Class

''' <summary>
''' 親機時刻設定: パソコンの時刻を表示し、登録で親機の時計をその時刻に合わせる(JGOY コマンド)。
''' </summary>
Public Class FrmTimeSet

    Private Sub DoInitScreen()
        Call DoDispPCTime()
        ' Each timer tick redraws the PC clock, so the displayed time stays current while the form
        ' is open.
        tmrClock.Enabled = True
    End Sub
    Private Sub DoDispPCTime()
        lblPCTime.Text = Now.ToString("yyyy/MM/dd HH:mm:ss")
    End Sub
    Private Sub tmrClock_Tick(sender As Object, e As EventArgs) Handles tmrClock.Tick
        Call DoDispPCTime()
    End Sub

    Private Sub FrmTimeSet_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The timer is stopped first, so no tick updates the label of a form that is closing.
        tmrClock.Enabled = False
        '/// 送る直前のパソコンの時刻で親機の時計を合わせる
        DoSetQueueBeLinksCMDREQ(DoMakeCMD_JGOY(Now))
        ' The JGOY command is only queued. The send timer transmits it after this form has closed,
        ' and no reply is awaited here.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Stops the clock timer for the same reason as in OK.
        tmrClock.Enabled = False
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "Set Time to MasterDevice"
        lblPC.Text = "PC time"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

' 通信状況の表示画面 (DemandWatch.ini [SYSTEM] COMMSCREENVIEW<>0 のとき FrmMain が開く)
'  上: 送受信と状態 (DoDisp1)、下: デマンドの結果 (DoDisp2)。各 G_MaxLine_Listbox 行まで
Public Class FrmComm

    Private Sub FrmComm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        ' 画面の右下に置く
        Me.Left = SystemInformation.WorkingArea.Right - Me.Width
        Me.Top = SystemInformation.WorkingArea.Bottom - Me.Height
        Call DoSwitchingLanguage()
    End Sub

    Public Sub DoDisp1(ByVal sMsg As String)
        DoAddLine(lstDisp1, sMsg)
    End Sub

    Public Sub DoDisp2(ByVal sMsg As String)
        DoAddLine(lstDisp2, sMsg)
    End Sub

    ''' <summary>
    ''' Adds a timestamped line, then drops the oldest lines until at most G_MaxLine_Listbox remain.
    ''' With a limit of 10, the 11th line pushes out the first.
    ''' </summary>
    Private Sub DoAddLine(ByVal lst As ListBox, ByVal sMsg As String)
        lst.Items.Add(KSPTime2() & " " & sMsg)
        Do While lst.Items.Count > G_MaxLine_Listbox
            lst.Items.RemoveAt(0)
        Loop
        ' Scrolls so the newest line is visible.
        lst.TopIndex = lst.Items.Count - 1
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then Exit Sub
        Me.Text = "Comm Monitor"
    End Sub
End Class

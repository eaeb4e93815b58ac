''' <summary>
''' Main window for playing sounds interactively. The text box holds the file to play, either typed
''' in or filled from the file dialog, and the Start and Stop buttons call PlaySound and StopSound.
''' On load it shows the KSPMyAppDir folder, the current date and time, and the command-line
''' arguments gathered by ModMain.
''' </summary>
Public Class frmMain
    Dim Loc_FirstTime As Integer 'フォームを初めて表示する場合は非ゼロ
    Private Const C_MaxCmdCnt As Integer = 10
    Dim Loc_Cmd(C_MaxCmdCnt) As String

    Private Sub frmMain_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' Loc_FirstTime is 1 only from Load until the first activation, so every later activation
        ' returns here.
        If Loc_FirstTime = 0 Then Exit Sub
        Loc_FirstTime = 0
    End Sub

    Private Sub frmMain_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Loc_FirstTime = 1   'セッタプしたら1に初期化しておく
        Me.Top = 0      'フォームをディスプレイの左上に表示するため
        Me.Left = 0
        txtMsg.Text = ""
        txtMsg.Text = KSPMyAppDir()

        '最初にリストボックスにデータを追加する
        Dim Locdc As Date = Date.Now
        ListBox1.Items.Clear()
        ListBox1.HorizontalScrollbar = True     'Yコントロールを表示
        ListBox1.Items.Add(Locdc.ToString("yyyy/MM/dd"))
        ListBox1.Items.Add(Locdc.ToString("HH:mm:ss"))

        'コマンドラインを表示する
        DoDispCommandLine()

    End Sub

    Private Sub btnFileSelect_Click(sender As System.Object, e As System.EventArgs) Handles btnFileSelect.Click
        Dim loc_FileName As String = ModFileSelect.DoFileSelect()
        ' A cancelled dialog returns "", which leaves the previous text in place.
        If loc_FileName = "" Then Exit Sub
        txtMsg.Text = loc_FileName
    End Sub

    Private Sub btnStart_Click(sender As Object, e As System.EventArgs) Handles btnStart.Click
        Dim loc_WavFile As String
        Dim LocSoundFile As String
        LocSoundFile = txtMsg.Text.Trim()
        loc_WavFile = DoMakeFileFullPath(LocSoundFile)
        ' Paths of one character or less, including the empty result for a blank box, are not
        ' played.
        If loc_WavFile.Length > 1 Then
            PlaySound(loc_WavFile)
        End If
    End Sub

    Private Sub btnStop_Click(sender As Object, e As System.EventArgs) Handles btnStop.Click
        StopSound()
    End Sub

    Private Sub DoDispCommandLine()
        ListBox1.Items.Add("Arg Count=" & G_CmdCnt.ToString)
        ' Main shows this form only when there are no arguments, so the count here is 0 and the
        ' loop adds nothing.
        For LC As Integer = 1 To G_CmdCnt
            ListBox1.Items.Add(LC.ToString & ":" & G_Cmd(LC))

        Next


    End Sub
End Class

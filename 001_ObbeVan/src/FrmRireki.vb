Public Class FrmRireki
    '履歴表示：G_IF_RIREKIJobNo(呼出し側でセット)の履歴ファイルを新しい順に表示

    Private Sub DoInitScreen()
        Dim sFullPath As String

        Select Case G_IF_RIREKIJobNo
            Case GC_IF_RIREKI_JOB1   'デマンド警報履歴
                lblTitle.Text = If(G_Language = 0, "デマンド警報履歴", "DemandHistory")
                sFullPath = DoRetPath_DMDRIREKI() & "DMDRIREKI.TXT"
            Case GC_IF_RIREKI_JOB2   '通信エラー履歴
                lblTitle.Text = If(G_Language = 0, "通信エラー履歴", "CommHistory")
                sFullPath = DoRetPath_COMRIREKI() & "COMRIREKI.TXT"
            Case GC_IF_RIREKI_JOB3   '変更設定履歴
                lblTitle.Text = If(G_Language = 0, "変更設定履歴", "ChangeSetting")
                sFullPath = DoRetPath_UPDRIREKI() & "UPDRIREKI.TXT"
            Case Else                '電源履歴
                lblTitle.Text = If(G_Language = 0, "電源履歴", "PowerHistory")
                sFullPath = DoRetPath_PWRRIREKI() & "PWRRIREKI.TXT"
        End Select
        Me.Text = lblTitle.Text

        lstRireki.Items.Clear()
        If KSPFileIsExist(sFullPath) <> 0 Then
            Exit Sub    'ファイル無し＝履歴無し
        End If
        Try
            Dim Lines() As String = IO.File.ReadAllLines(sFullPath, G_encSjis)
            For ii As Integer = Lines.Length - 1 To 0 Step -1   '新しい順(ファイル末尾から)
                If Lines(ii).Length >= 1 Then
                    lstRireki.Items.Add(Lines(ii))
                End If
            Next
        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:FrmRireki.DoInitScreen:" & ex.Message)
        End Try
    End Sub

    Private Sub FrmRireki_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If

        btnCancel.Text = "Exit"
    End Sub
End Class

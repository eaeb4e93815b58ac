''' <summary>
''' Shows one history file as a list with the newest line first. G_IF_RIREKIJobNo selects the file
''' and must be set before the form loads. Load sets the icon, position and language, and then
''' DoInitScreen reads the lines with G_encSjis. Each line is split on tabs into date, kind and
''' detail, and DoRetRirekiKind turns the kind and detail into display text. A missing file leaves
''' the list empty, and an exception is logged and ends the listing.
''' </summary>
Public Class FrmRireki
    '履歴表示：G_IF_RIREKIJobNo(呼出し側でセット)の履歴ファイル(ECDMLOG\RIREKI)を新しい順に表示

    Private Sub DoInitScreen()
        Select Case G_IF_RIREKIJobNo
            Case GC_IF_RIREKI_JOB1
                lblTitle.Text = If(G_Language = 0, "デマンド警報履歴", "DemandHistory")
            Case GC_IF_RIREKI_JOB2
                lblTitle.Text = If(G_Language = 0, "通信エラー履歴", "CommHistory")
            Case GC_IF_RIREKI_JOB3
                lblTitle.Text = If(G_Language = 0, "変更設定履歴", "ChangeSetting")
            ' Any job number other than the three named ones gets the power history title.
            Case Else
                lblTitle.Text = If(G_Language = 0, "電源履歴", "PowerHistory")
        End Select
        Me.Text = lblTitle.Text

        lstRireki.Items.Clear()
        Dim sFullPath As String = DoMakeBeLinksFileFullPathRIREKI(G_IF_RIREKIJobNo)
        If KSPFileIsExist(sFullPath) <> 0 Then
            Exit Sub    'ファイル無し＝履歴無し
        End If
        Try
            Dim Lines() As String = IO.File.ReadAllLines(sFullPath, G_encSjis)
            For ii As Integer = Lines.Length - 1 To 0 Step -1   'ファイルは古い順：新しい順に表示
                Dim sWork() As String = Lines(ii).Split(Convert.ToChar(vbTab))   '日時<TAB>種別<TAB>詳細
                ' Lines with fewer than two fields, such as blank ones, are skipped. The detail
                ' field is optional and defaults to "".
                If sWork.Length >= 2 Then
                    lstRireki.Items.Add(sWork(0) & "  " & DoRetRirekiKind(sWork(1), If(sWork.Length > 2, sWork(2), "")))
                End If
            Next
        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:FrmRireki.DoInitScreen:" & ex.Message)
        End Try
    End Sub

    '種別コードと詳細を表示文字に
    Private Function DoRetRirekiKind(ByVal sKind As String, ByVal sDetail As String) As String
        Dim bJ As Boolean = (G_Language = 0)
        Select Case sKind
            Case "A1", "A2", "A3"
                ' The digit after "A" indexes the label array, so "A2" gives 2 - 1 = 1, the second
                ' label. The detail is shown with one decimal: "12.34" gives "12.3kW", and
                ' non-numeric text gives "0.0kW".
                Return If(bJ, {"注意警報", "警戒警報", "限界警報"}, {"Caution", "Warning", "Limit"})(CInt(Val(sKind.Substring(1))) - 1) & "  " & Val(sDetail).ToString("0.0") & "kW"
            Case "A0"
                Return If(bJ, "警報解除", "AlarmOff") & "  " & Val(sDetail).ToString("0.0") & "kW"
            Case "E1"
                Return If(bJ, "子機通信エラー  子機", "CommError  Unit") & sDetail
            Case "E0"
                Return If(bJ, "通信復旧  子機", "CommRecovered  Unit") & sDetail
            Case "U1"
                Return If(bJ, "設定変更  ", "SettingChanged  ") & sDetail
            Case "P1"
                Return If(bJ, "電源ON", "PowerOn")
            Case "P0"
                Return If(bJ, "電源OFF", "PowerOff")
        End Select
        ' Unknown kind codes are shown as the raw kind and detail.
        Return sKind & "  " & sDetail
    End Function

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

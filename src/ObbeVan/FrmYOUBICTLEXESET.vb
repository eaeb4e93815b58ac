''' <summary>
''' 曜日制御実行設定: 曜日(日～土)ごとに曜日制御を行うか(1:ON 0:OFF)。
''' 登録で CONTROL.INI に保存し、YBEX コマンドで親機へ送る。
''' </summary>
Public Class FrmYOUBICTLEXESET
    ''' <summary>
    ''' Input grid built by DoMakeInputRows: row r is day 0 to 6, column 0 is the on/off value.
    ''' </summary>
    Private Loc_txt(,) As TextBox
    ''' <summary>
    ''' Staging values, so G_YOUBI_EXE changes only after all seven rows pass validation.
    ''' </summary>
    Private Loc_EXE(6) As Integer

    Private Sub DoInitScreen()
        ' Rereads CONTROL.INI, so the form starts from the saved values rather than from unsaved
        ' globals.
        ModSETTEIFileOpe.DoReadYOUBIControl()
        Loc_txt = DoMakeInputRows(pnlMain, 4, DoRetYOUBINames(), {If(G_Language = 0, "実行", "Execute")}, 1, "0:OFF 1:ON")
        For r As Integer = 0 To 6
            Loc_txt(r, 0).Text = G_YOUBI_EXE(r).ToString
        Next
    End Sub
    Private Function DoGetScreen() As Integer
        For r As Integer = 0 To 6
            ' DoGetFieldInt checks the range 0 to 1. A negative result marks a rejected field, and
            ' the first such day aborts the whole read.
            Loc_EXE(r) = DoGetFieldInt(Loc_txt(r, 0), 0, 1)
            If Loc_EXE(r) < 0 Then Return -1
        Next
        Return 0
    End Function

    Private Sub FrmYOUBICTLEXESET_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        ' Copies all seven values at once, then saves them and queues YBEX. This order makes the
        ' command built from the values that were just stored.
        Array.Copy(Loc_EXE, G_YOUBI_EXE, Loc_EXE.Length)
        ModSETTEIFileOpe.DoSaveYOUBIControl()
        DoSetQueueBeLinksCMDREQ(DoMakeCMD_YBEX())
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "Set Weekly Control Execution"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

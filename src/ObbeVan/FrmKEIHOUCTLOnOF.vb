''' <summary>
''' 警報制御ON/OFF設定: 存在する空調子機ごとに、親機の警報制御をかけるか(1:ON 0:OFF)。
''' 登録で CONTROL.INI に保存し、AL2ON コマンドで親機へ送る。
''' </summary>
Public Class FrmKEIHOUCTLOnOF
    Private Loc_KOKI As List(Of Integer)
    Private Loc_txt(,) As TextBox
    ''' <summary>
    ''' Indexed by unit number, not by screen row; index 0 and units that are not shown keep their
    ''' current global values.
    ''' </summary>
    Private Loc_Flag(GC_NumKOKIMax) As Integer

    Private Sub DoInitScreen()
        ModSETTEIFileOpe.DoReadKEIHOUControl()
        Loc_KOKI = DoRetExistKOKI()
        ' One row per existing unit, labelled by DoRetKOKINames, with the hint listing the two
        ' allowed values.
        Loc_txt = DoMakeInputRows(pnlMain, 4, DoRetKOKINames(Loc_KOKI), {If(G_Language = 0, "制御", "Control")}, 1, "0:OFF 1:ON")
        For r As Integer = 0 To Loc_KOKI.Count - 1
            Loc_txt(r, 0).Text = G_KEIHOU_ONOF(Loc_KOKI(r)).ToString
        Next
    End Sub
    Private Function DoGetScreen() As Integer
        '/// 表示していない子機は今の値のまま
        Array.Copy(G_KEIHOU_ONOF, Loc_Flag, Loc_Flag.Length)
        For r As Integer = 0 To Loc_KOKI.Count - 1
            ' Only 0 or 1 is accepted; a negative result means the field was rejected and nothing
            ' is saved.
            Loc_Flag(Loc_KOKI(r)) = DoGetFieldInt(Loc_txt(r, 0), 0, 1)
            If Loc_Flag(Loc_KOKI(r)) < 0 Then Return -1
        Next
        Return 0
    End Function

    Private Sub FrmKEIHOUCTLOnOF_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        ' Saving and sending happen only after every row has passed, so a bad entry leaves the
        ' globals, the file and the parent unit unchanged.
        Array.Copy(Loc_Flag, G_KEIHOU_ONOF, Loc_Flag.Length)
        ModSETTEIFileOpe.DoSaveKEIHOUControl()
        DoSetQueueBeLinksCMDREQ(DoMakeCMD_AL2ON())
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "Set ON/OFF Control(Alarm)"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

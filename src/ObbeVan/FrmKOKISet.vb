''' <summary>
''' 子機設定変更: 空調機の台数(DemandWatch.ini [BASEINF] NUMBER_AC = G_NumKOKI)と、子機番号ごとに
''' 空調子機・温度子機があるか(1:有 0:無)。登録で保存し、群管理テーブルを作り直し、KOKI コマンドで親機へ送る。
''' </summary>
Public Class FrmKOKISet
    ''' <summary>
    ''' A single-field row for the number of AC units.
    ''' </summary>
    Private Loc_txtNum(,) As TextBox
    Private Loc_txt(,) As TextBox
    Private Loc_NumKOKI As Integer
    ''' <summary>
    ''' Flags indexed by unit number, 1 to GC_NumKOKIMax; index 0 is never set.
    ''' </summary>
    Private Loc_KOKI(GC_NumKOKIMax) As Integer
    Private Loc_ONDOKOKI(GC_NumKOKIMax) As Integer

    Private Sub DoInitScreen()
        Dim sRows() As String = Enumerable.Range(1, GC_NumKOKIMax).Select(Function(i) If(G_Language = 0, "子機", "Unit") & i.ToString("00")).ToArray()
        ModSETTEIFileOpe.DoReadKOKIExistFlag()
        ModSETTEIFileOpe.DoReadONDOKOKIExistFlag()
        Loc_txtNum = DoMakeInputRows(pnlMain, 4, {If(G_Language = 0, "空調機台数", "AC units")}, {""}, 2, "")
        Loc_txtNum(0, 0).Name = "txtNumAC"
        Loc_txtNum(0, 0).Text = G_NumKOKI.ToString
        Loc_txt = DoMakeInputRows(pnlMain, 44, sRows, If(G_Language = 0, {"空調", "温度"}, {"AC", "Temp."}), 1, If(G_Language = 0, "0:無 1:有", "0:None 1:Exists"))
        ' Every unit number is shown, present or not, so any unit can be switched on or off.
        For r As Integer = 0 To GC_NumKOKIMax - 1
            Loc_txt(r, 0).Text = G_KOKI_ExistFlag(r + 1).ToString
            Loc_txt(r, 1).Text = G_ONDOKOKI_ExistFlag(r + 1).ToString
        Next
    End Sub
    Private Function DoGetScreen() As Integer
        ' The count may be 0 up to GC_NumKOKIMax; it is not compared with how many flags are set
        ' to 1.
        Loc_NumKOKI = DoGetFieldInt(Loc_txtNum(0, 0), 0, GC_NumKOKIMax)
        If Loc_NumKOKI < 0 Then Return -1
        For r As Integer = 0 To GC_NumKOKIMax - 1
            ' Each flag accepts only 0 or 1, and the first rejected field stops the check.
            Loc_KOKI(r + 1) = DoGetFieldInt(Loc_txt(r, 0), 0, 1)
            If Loc_KOKI(r + 1) < 0 Then Return -1
            Loc_ONDOKOKI(r + 1) = DoGetFieldInt(Loc_txt(r, 1), 0, 1)
            If Loc_ONDOKOKI(r + 1) < 0 Then Return -1
        Next
        Return 0
    End Function

    Private Sub FrmKOKISet_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        ' The count goes straight to the NUMBER_AC key of BASEINF, while the flags are saved
        ' through the settings-file module.
        G_NumKOKI = Loc_NumKOKI
        KSPDoSetIniString("BASEINF", "NUMBER_AC", G_NumKOKI.ToString, G_MyPath & "\" & GC_INIFILE)
        Array.Copy(Loc_KOKI, G_KOKI_ExistFlag, Loc_KOKI.Length)
        Array.Copy(Loc_ONDOKOKI, G_ONDOKOKI_ExistFlag, Loc_ONDOKOKI.Length)
        ModSETTEIFileOpe.DoSaveKOKIExistFlag()
        ModSETTEIFileOpe.DoSaveONDOKOKIExistFlag()
        '/// ベリンクス　群管理テーブルを作り直す
        DoMakeCNTable()
        ' Both tables are rebuilt only after the new flags and count are in the globals and saved.
        DoMakeCNTable2()
        ' The KOKI command is queued last, after the tables are rebuilt.
        DoSetQueueBeLinksCMDREQ(DoMakeCMD_KOKI())
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        ' Language 0 keeps the designer's Japanese texts; any other value gets English captions.
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "Set SlaveDevice"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

''' <summary>
''' 表示基本設定: DemandWatch.ini の表示に関する設定 (起動時に ModMain.InitDefault が読む)。
''' 通信画面・温度メニュー・言語は次回起動時から画面に反映される。
''' </summary>
Public Class FrmDispBaseInfSet

    ''' <summary>
    ''' The Loc_ fields hold the checked values between DoGetScreen and btnOK_Click. The globals
    ''' change only after all three numbers pass.
    ''' </summary>
    Private Loc_CommScreenView As Integer
    Private Loc_MaxLine_Listbox As Integer
    Private Loc_TemperatureOption As Integer
    Private Loc_Language As Integer
    Private Loc_DemandMax As Integer
    Private Loc_Graph1Scale As Integer

    Private Sub DoInitScreen()
        chkCommScreenView.Checked = (G_CommScreenView <> 0)
        txtMaxLine.Text = G_MaxLine_Listbox.ToString
        chkTempOption.Checked = (G_TemperatureOption <> 0)
        cmbLanguage.Items.Clear()
        cmbLanguage.Items.Add("日本語")
        cmbLanguage.Items.Add("English")
        ' Any nonzero G_Language selects English at index 1. The index itself is saved, so
        ' Japanese is stored as 0 and English as 1.
        If G_Language <> 0 Then cmbLanguage.SelectedIndex = 1 Else cmbLanguage.SelectedIndex = 0
        txtDemandMax.Text = G_DemandMax.ToString
        txtGraphScale.Text = G_Graph1Scale.ToString
    End Sub

    ' 数値欄を読む。範囲外ならメッセージを出してその欄にフォーカスし -1 を返す。
    Private Function DoGetNumber(ByVal txt As TextBox, ByVal intMin As Integer, ByVal intMax As Integer, ByRef intVal As Integer) As Integer
        ' Val reads only leading numeric text, so "12abc" becomes 12 and empty text becomes 0.
        ' CInt then rounds, so "10.6" becomes 11.
        intVal = CInt(Val(txt.Text.Trim))
        ' Both bounds are inclusive, so with 10..5000 the values 10 and 5000 both pass.
        If intVal < intMin Or intVal > intMax Then
            MsgBox("入力データが間違っています。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            txt.Focus()
            Return -1
        End If
        Return 0
    End Function

    Private Function DoGetScreen() As Integer
        If chkCommScreenView.Checked Then Loc_CommScreenView = 1 Else Loc_CommScreenView = 0
        If chkTempOption.Checked Then Loc_TemperatureOption = 1 Else Loc_TemperatureOption = 0
        Loc_Language = cmbLanguage.SelectedIndex
        ' 行数は InitDefault と同じ 10～5000、目盛は GC_GRAPH_MEMORISCALE_MIN～MAX
        If DoGetNumber(txtMaxLine, 10, 5000, Loc_MaxLine_Listbox) <> 0 Then Return -1
        If DoGetNumber(txtDemandMax, 1, 999999, Loc_DemandMax) <> 0 Then Return -2
        If DoGetNumber(txtGraphScale, GC_GRAPH_MEMORISCALE_MIN, GC_GRAPH_MEMORISCALE_MAX, Loc_Graph1Scale) <> 0 Then Return -3
        Return 0
    End Function

    Private Sub FrmDispBaseInfSet_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()
        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then Exit Sub

        G_CommScreenView = Loc_CommScreenView
        G_MaxLine_Listbox = Loc_MaxLine_Listbox
        G_TemperatureOption = Loc_TemperatureOption
        G_Language = Loc_Language
        G_DemandMax = Loc_DemandMax
        G_Graph1Scale = Loc_Graph1Scale

        ' DoSaveParameter writes five keys. The graph scale is not among them, so
        ' DoSaveGraphParameter is called for it.
        Call DoSaveParameter()
        Call DoSaveGraphParameter()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSaveParameter()
        Dim pIniFile As String = G_MyPath & "\" & GC_INIFILE
        ' The values go to sections SYSTEM and BASEINF of GC_INIFILE. They are written from the
        ' Loc_ fields, which equal the globals just set.
        Call KSPDoSetIniString("SYSTEM", "COMMSCREENVIEW", Loc_CommScreenView.ToString, pIniFile)
        Call KSPDoSetIniString("SYSTEM", "MAXLINE_LISTBOX", Loc_MaxLine_Listbox.ToString, pIniFile)
        Call KSPDoSetIniString("SYSTEM", "TEMPOPTION", Loc_TemperatureOption.ToString, pIniFile)
        Call KSPDoSetIniString("SYSTEM", "LANGUAGE", Loc_Language.ToString, pIniFile)
        Call KSPDoSetIniString("BASEINF", "DEMANDMAX", Loc_DemandMax.ToString, pIniFile)
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then Exit Sub
        Me.Text = "Disp Configuration"
        chkCommScreenView.Text = "Show comm monitor"
        lblMaxLine.Text = "Comm monitor lines"
        chkTempOption.Text = "Temperature menus"
        lblLanguage.Text = "Language"
        lblDemandMax.Text = "Graph max (kW)"
        lblGraphScale.Text = "Graph scale (kW)"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

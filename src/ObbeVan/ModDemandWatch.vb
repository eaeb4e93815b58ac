''' <summary>
''' Holds the shared demand-monitoring settings (contract and maximum values, power factor, logger
''' presence flags, graph scale, text encodings, mail recipients) and the helpers that load, lay out
''' and check them. DoInitDemandWath loads the settings in a fixed order: DoReadMailBaseInf, then
''' the recipient addresses, then the alarm thresholds and alarm-mail options from ALARMOPTION.INI.
''' Every INI read passes the current global as its default, so a missing key leaves the earlier
''' value in place. The layout helpers centre a form or panel in the screen working area. The dialog
''' wrappers return a path, or "" on cancel. DoNormalizeDemandWatchValueBase keeps the thresholds in
''' ascending order.
''' </summary>
Module ModDemandWatch
    Public G_MyIcon As Icon

    Public Const GC_NumKOKIMax As Integer = 89
    Public G_UseDemand4Check As Integer = 0 '要件定義(8 2014/05/29)
    Public G_AutoConnect As Integer = 0 '要件定義(8 2014/05/29)
    Public G_NumKOKI As Integer = 10
    Public G_DemandMax As Integer = 10000
    Public G_DMDKEIYAKU As Double = 0
    ''' <summary>
    ''' The same power factor is held twice, as a percent here and as a fraction in G_PowerRate;
    ''' this module does not keep the two in step.
    ''' </summary>
    Public G_RIKIRITU As Integer = 92 '%描画用(=%)
    Public G_PowerRate As Double = 0.92 '還算用(=小数点)
    ''' <summary>
    ''' VB array bounds are inclusive, so each flag array has GC_NumKOKIMax + 1 = 90 slots, indexed
    ''' 0 to 89.
    ''' </summary>
    Public G_KOKI_ExistFlag(GC_NumKOKIMax) As Integer
    Public G_ONDOKOKI_ExistFlag(GC_NumKOKIMax) As Integer
    Public G_LastDayAutoRecv As Integer = 1
    Public G_LastDayAutoHOUR As Integer = 0
    Public G_LastDayAutoMINU As Integer = 15
    Public G_LastMonthAutoRecv As Integer = 1
    Public G_MonthlyMail As Integer = 0
    Public G_MailSendOption As Integer = 0
    Public G_AutoDisConnHOUR As Integer = 0
    Public G_AutoDisConnMINU As Integer = 0
    Public G_AutoConnectHOUR As Integer = 0
    Public G_AutoConnectMINU As Integer = 0

    ''' <summary>
    ''' Its bounds are the MIN and MAX constants below, but nothing in this module clamps it.
    ''' </summary>
    Public G_Graph1Scale As Integer = GC_GRAPH_MEMORISCALE_DEF
    Public Const GC_GRAPH_MEMORISCALE_DEF As Integer = 150
    Public Const GC_GRAPH_MEMORISCALE_MIN As Integer = 50
    Public Const GC_GRAPH_MEMORISCALE_MAX As Integer = 500


    Public Const GC_FILE_ENCODETYPE_SJIS As String = "shift-jis"
    Public Const GC_FILE_ENCODETYPE_UTF8 As String = "utf-8"
    Public Const GC_FILE_ENCODETYPE_UTF16 As String = "utf-16"
    ''' <summary>
    ''' GetEncoding("utf-16") and Encoding.Unicode both give little-endian UTF-16, so G_encUni and
    ''' G_ecUni encode text the same way.
    ''' </summary>
    Public G_encUni As System.Text.Encoding = System.Text.Encoding.GetEncoding(GC_FILE_ENCODETYPE_UTF16)
    Public G_ecUni As System.Text.Encoding = System.Text.Encoding.Unicode
    Public G_encSjis As System.Text.Encoding = System.Text.Encoding.GetEncoding(GC_FILE_ENCODETYPE_SJIS)
    ''' <summary>
    ''' Slots run 0..8; DoInitMailDefault2 fills only 1..GC_SENDTO_MAX, so slot 0 is not loaded
    ''' there.
    ''' </summary>
    Public G_SendTo(GC_SENDTO_MAX) As String
    Public Const GC_SENDTO_MAX As Integer = 8
    Public Const GC_MAILINF_INIFILE As String = "MAILINF.INI"
    Public Const GC_ALMOPTION_INIFILE As String = "ALARMOPTION.INI"

    Public Const GC_CONTROL_INIFILE As String = "CONTROL.INI"


    Public Sub DoInitDemandWath()
        Call DoReadMailBaseInf()
        Call DoInitMailDefault2()
        Call DoInitALARMOPTIONDefault()
    End Sub
    ''' <summary>
    ''' Numeric keys go through Val, so an entry that is not numeric reads as 0 rather than keeping
    ''' the default.
    ''' </summary>
    Private Sub DoInitALARMOPTIONDefault()

        Dim w_INIFILE As String = G_MyPath & "\" & GC_ALMOPTION_INIFILE
        Dim w_SECTION As String = "ALARMOPTION"
        G_CHUUIKW = Val(KSPDoGetIniString2(w_SECTION, "G_CHUUIKW", G_CHUUIKW.ToString("0.0"), w_INIFILE))
        G_KEIKAIKW = Val(KSPDoGetIniString2(w_SECTION, "KEIKAIKW", G_KEIKAIKW.ToString("0.0"), w_INIFILE))
        G_GENKAIKW = Val(KSPDoGetIniString2(w_SECTION, "GENKAIKW", G_GENKAIKW.ToString("0.0"), w_INIFILE))
        G_CHUUIEXEMM = Val(KSPDoGetIniString2(w_SECTION, "CHUUIEXEMM", G_CHUUIEXEMM.ToString(), w_INIFILE))
        G_KEIKAIEXEMM = Val(KSPDoGetIniString2(w_SECTION, "KEIKAIEXEMM", G_KEIKAIEXEMM.ToString(), w_INIFILE))
        G_GENKAISTOPMM = Val(KSPDoGetIniString2(w_SECTION, "GENKAISTOPMM", G_GENKAISTOPMM.ToString(), w_INIFILE))
        G_KEIHOUENDMM = Val(KSPDoGetIniString2(w_SECTION, "KEIHOUENDMM", G_KEIHOUENDMM.ToString(), w_INIFILE))

        ' The alarm-mail switches and titles sit in a second section of the same ALARMOPTION.INI
        ' file.
        w_SECTION = "ALARMMAIL"
        G_OYAKIALARMMAILONOFF = Val(KSPDoGetIniString2(w_SECTION, "OYAKIALARMMAILONOFF", G_OYAKIALARMMAILONOFF.ToString(), w_INIFILE))
        G_PCALARMMAILONOFF = Val(KSPDoGetIniString2(w_SECTION, "PCALARMMAILONOFF", G_PCALARMMAILONOFF.ToString(), w_INIFILE))
        G_OYATITLE = KSPDoGetIniString2(w_SECTION, "OYATITLE", G_OYATITLE, w_INIFILE)
        G_PCTITLE = KSPDoGetIniString2(w_SECTION, "PCTITLE", G_PCTITLE, w_INIFILE)

        G_ALARM1_TITLE = KSPDoGetIniString2(w_SECTION, "ALARM1_TITLE", G_ALARM1_TITLE, w_INIFILE)
        G_ALARM2_TITLE = KSPDoGetIniString2(w_SECTION, "ALARM2_TITLE", G_ALARM2_TITLE, w_INIFILE)
        G_ALARM3_TITLE = KSPDoGetIniString2(w_SECTION, "ALARM3_TITLE", G_ALARM3_TITLE, w_INIFILE)


    End Sub
    Private Sub DoInitMailDefault2()
        Dim w_INIFILE As String = G_MyPath & "\" & GC_INIFILE
        Dim w_SECTION As String = "SENDTO"
        For idx As Integer = 1 To GC_SENDTO_MAX
            ' The slot is blanked before it is passed as the default, so a missing ADDRESSnn key
            ' leaves it empty rather than holding an older address; idx 3 reads key "ADDRESS03".
            G_SendTo(idx) = ""
            G_SendTo(idx) = KSPDoGetIniString(w_SECTION, "ADDRESS" & idx.ToString("00"), G_SendTo(idx), w_INIFILE)
        Next
    End Sub
    Public Sub DoAdjustForm(ByRef Fm As Form, ByRef Pn As Panel, intTitleHeight As Integer, intBottomHeight As Integer)
        Dim w_sw As Integer = SystemInformation.WorkingArea.Width
        Dim w_sh As Integer = SystemInformation.WorkingArea.Height

        ' The form is maximised first because the panel is placed using working-area sizes, which
        ' only fit when the form fills that area.
        Fm.WindowState = FormWindowState.Maximized
        ' Example: working height 1040, panel 800, title 40, bottom 20 gives 120 + 20 - 10 = 130,
        ' which centres the panel in the space between the title and bottom bands.
        Pn.Top = CInt((w_sh - Pn.Height) / 2) + (intTitleHeight \ 2) - (intBottomHeight \ 2)
        ' The division yields a Double that is implicitly converted with banker's rounding, e.g.
        ' (1920 - 1001) / 2 = 459.5 becomes 460.
        Pn.Left = (w_sw - Pn.Width) / 2

    End Sub
    Public Sub DoAdjustForm2(ByRef Fm As Form, ByRef Pn As Panel, intAdjHeight As Integer, intBottomHeight As Integer)
        Dim w_sw As Integer = SystemInformation.WorkingArea.Width
        Dim w_sh As Integer = SystemInformation.WorkingArea.Height
        Dim w_Top As Integer = CInt((w_sh - Pn.Height) / 2) + intAdjHeight
        ' Only the top is clamped: working height 700, panel 900, adjustment 20 gives -80, which
        ' becomes 0 so the panel's upper edge stays visible.
        If w_Top < 0 Then w_Top = 0

        Pn.Top = w_Top

        Pn.Left = (w_sw - Pn.Width) / 2

    End Sub
    Public Sub DoCenterForm(ByRef Fm As Form)
        Dim w_sw As Integer = SystemInformation.WorkingArea.Width
        Dim w_sh As Integer = SystemInformation.WorkingArea.Height

        ' A form taller or wider than the working area gets a negative offset here.
        Fm.Top = (w_sh - Fm.Height) / 2
        Fm.Left = (w_sw - Fm.Width) / 2

    End Sub
    Public Function DoShowOpenDialog(sDefaultDir As String, sDefaultFileName As String, SExtName As String,
                                     sDefaultFilter As String) As String
        Dim w_Ret As String = ""
        Dim w_CurDir As String = KSPGetCurrentDir()

        Dim w_Openfiledialog1 As New OpenFileDialog()
        w_Openfiledialog1.FileName = sDefaultFileName & SExtName 'デフォルトのファイル
        w_Openfiledialog1.InitialDirectory = sDefaultDir '初期表示するディレクトリ
        w_Openfiledialog1.Filter =
                            sDefaultFilter 'ex. "すべてのファイル(*.*)|*.*|CSVファイル(*.csv)|*.csv" 
        ' FilterIndex is 1-based, so the second pattern pair of sDefaultFilter is preselected; the
        ' filter therefore needs at least two pairs.
        w_Openfiledialog1.FilterIndex = 2
        w_Openfiledialog1.Title = "開くファイルを選択してください"
        w_Openfiledialog1.RestoreDirectory = True
        w_Openfiledialog1.CheckFileExists = True
        w_Openfiledialog1.CheckPathExists = True

        ' Reinstates the current directory captured on entry before the dialog opens.
        Call KSPSetCurrentDir(w_CurDir)
        If w_Openfiledialog1.ShowDialog() = DialogResult.OK Then
            w_Ret = w_Openfiledialog1.FileName
        Else
            w_Ret = ""
        End If

        Return w_Ret

    End Function
    Public Function DoShowSaveDialog(sDefaultDir As String, sDefaultFileName As String, SExtName As String,
                                     sDefaultFilter As String) As String
        Dim w_Ret As String = ""
        Dim w_CurDir As String = KSPGetCurrentDir()
        Dim w_Savefiledialog1 As New SaveFileDialog()
        w_Savefiledialog1.FileName = sDefaultFileName & SExtName
        w_Savefiledialog1.InitialDirectory = sDefaultDir
        w_Savefiledialog1.Filter =
                            sDefaultFilter ' "すべてのファイル(*.*)|*.*|CSVファイル(*.csv)|*.csv"

        w_Savefiledialog1.FilterIndex = 2
        w_Savefiledialog1.Title = "保存先のファイルを選択してください"
        w_Savefiledialog1.RestoreDirectory = True
        w_Savefiledialog1.OverwritePrompt = True
        w_Savefiledialog1.CheckPathExists = True
        If w_Savefiledialog1.ShowDialog() = DialogResult.OK Then
            w_Ret = w_Savefiledialog1.FileName
        Else
            w_Ret = ""
        End If
        ' The dialog can change the process current directory, so the one captured on entry is
        ' restored after it closes.
        Call KSPSetCurrentDir(w_CurDir)
        Return w_Ret

    End Function
    ''' <summary>
    ''' Raises each value to at least the one before it, giving 0 &lt;= CHUUI &lt;= KEIKAI &lt;=
    ''' GENKAI &lt;= DMDMax; values are never lowered, except that a negative CHUUI becomes 0.
    ''' </summary>
    Public Sub DoNormalizeDemandWatchValueBase(ByRef dblCHUUI As Double, ByRef dblKEIKAI As Double,
                                               ByRef dblGENKAI As Double,
                                               ByRef dblDMDMax As Double)
        Dim w_PromptMax As Integer = 0
        ' The flag is taken before DMDMax is raised to GENKAI, because after that raise it could
        ' already be positive.
        If dblDMDMax <= 0 Then w_PromptMax = 1
        If dblCHUUI < 0 Then dblCHUUI = 0
        If dblKEIKAI < dblCHUUI Then dblKEIKAI = dblCHUUI
        If dblGENKAI < dblKEIKAI Then dblGENKAI = dblKEIKAI
        If dblDMDMax < dblGENKAI Then dblDMDMax = dblGENKAI
        ' A positive DMDMax that came in is kept as given; only a maximum that arrived as zero or
        ' negative is rounded up to a scale step.
        If w_PromptMax = 0 Then Exit Sub
        If dblDMDMax <= 400 Then
            dblDMDMax = 400
        ElseIf dblDMDMax <= 700 Then
            dblDMDMax = 700
        ElseIf dblDMDMax <= 1000 Then
            dblDMDMax = 1000
        Else
            '2000以上
            Dim w_FixMax1000 As Double = Fix(dblDMDMax / 1000)
            dblDMDMax = (w_FixMax1000 + 1) * 1000
        End If
    End Sub

End Module

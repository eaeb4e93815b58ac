'====================================================================================================
' ライセンス
'  ライセンスファイル G_MyPath\LICENSE.DAT: 1行に1つ KSPCrypt.KSPDoCryptHex(1, MAC & ライセンスコード)。
'    MAC はこの機械のもの (KSP_MACADR)。コード: GC_APPLI_LICENSE_10DMC 本体, _MAIL メール送信,
'    _OPTION1 前日データ自動取得, _07ESM マルチGRP (ModDataPath.DoInit_MultiGRP_License)
'  本体のライセンスが無ければトライアル版。試用期間は最初の起動 (TRIAL.INI [TRIAL] FIRSTDATE=yyyyMMdd、
'    最初の起動で記録) から C_TRIAL_DAYS 日。過ぎると分類 1・9 の機能は使えない。
'====================================================================================================
Module ModLicense
    Public Const GC_APPLI_LICENSE_07ESM As String = "07ESM"
    Public Const GC_APPLI_LICENSE_10DMC As String = "10DMC"
    Public Const GC_APPLI_LICENSE_MAIL As String = "10DMCMAIL"
    Public Const GC_APPLI_LICENSE_OPTION1 As String = "10DMCOPTION1"
    Public Const GC_LICENSE_BUNRUI1 As Integer = 1  '接続・生データ・履歴
    Public Const GC_LICENSE_BUNRUI9 As Integer = 9  '設定画面
    Private Const C_LICENSE_FILE As String = "LICENSE.DAT"
    Private Const C_TRIAL_INIFILE As String = "TRIAL.INI"
    ''' <summary>
    ''' The check uses "&gt;", so day 30 after the first start is still within the trial.
    ''' </summary>
    Private Const C_TRIAL_DAYS As Integer = 30

    Public G_LicensedMAC_BACKUP As String = ""
    Public G_LicensedMAC As String = ""
    ''' <summary>
    ''' Reset to 0 at the start of DoLicenseCheck and set to 1 only when a matching license line is
    ''' found.
    ''' </summary>
    Public G_HaveLicense As Integer
    Public G_HaveMailLicense As Integer
    Public G_LastDayAutoRecvOPTION1 As Integer
    Public G_TrialVer_Msg As String = "【トライアル版】"
    Public G_TrialVer_Msg2 As String = "【トライアル版】期限切れ"
    ''' <summary>
    ''' Stays False until DoLicenceInit runs, so DoLicenseCANDOFUNC allows everything before then.
    ''' </summary>
    Private Loc_TrialExpired As Boolean

    ' ライセンスファイルに sMAC と sAppLicense の行が有るか
    Private Function DoLicenseFileHas(ByVal sMAC As String, ByVal sAppLicense As String) As Boolean
        Dim sFile As String = Path.Combine(G_MyPath, C_LICENSE_FILE)
        ' An empty MAC always fails, which is how a failed DoLicenseCheck also denies the mail and
        ' option licenses.
        If sMAC.Length < 1 OrElse Not File.Exists(sFile) Then Return False
        ' The expected code is computed once and compared, ignoring case, with each trimmed line,
        ' so blank lines and stray spaces do no harm.
        Dim sCode As String = KSPCrypt.KSPDoCryptHex(1, sMAC & sAppLicense)
        For Each sLine As String In File.ReadAllLines(sFile)
            If String.Equals(sLine.Trim, sCode, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    ' 試用期間: 最初の起動日 (無ければ今日を記録) から C_TRIAL_DAYS 日を過ぎた、または今日より後なら期限切れ
    Public Sub DoLicenceInit()
        Dim sIni As String = G_MyPath & "\" & C_TRIAL_INIFILE
        Dim sFirst As String = KSPDoGetIniString("TRIAL", "FIRSTDATE", "", sIni)
        ' The first start records today's date, and later starts reuse that stored date.
        If sFirst.Length < 1 Then
            sFirst = KSPToday2()
            KSPDoSetIniString("TRIAL", "FIRSTDATE", sFirst, sIni)
        End If
        Dim dFirst As Date = Date.MinValue
        ' If the stored text cannot be parsed, dFirst stays at Date.MinValue, intDays becomes very
        ' large, and the trial counts as expired.
        Date.TryParseExact(sFirst, "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, dFirst)
        Dim intDays As Integer = (Date.Today - dFirst).Days
        ' A first date in the future gives negative days and also counts as expired.
        Loc_TrialExpired = (intDays > C_TRIAL_DAYS Or intDays < 0)
        If Loc_TrialExpired Then G_TrialVer_Msg = G_TrialVer_Msg2
    End Sub

    ' この機械の MAC で sAppLicense のライセンスが有れば G_HaveLicense=1, G_LicensedMAC にその MAC。メールのライセンスも見る
    Public Function DoLicenseCheck(ByVal sAppLicense As String) As Integer
        G_HaveLicense = 0
        G_HaveMailLicense = 0
        G_LicensedMAC_BACKUP = KSP_MACADR.KSPDoRetSelectedMACADR(0)
        ' Each MAC is tried in turn, and G_LicensedMAC is set first because
        ' DoLicenseCheck_RetLicenceExistFlag reads that global.
        For Each sMAC As String In KSP_MACADR.KSPGetMacAddr().Split(","c)
            G_LicensedMAC = sMAC
            If DoLicenseCheck_RetLicenceExistFlag(sAppLicense) = 0 Then
                G_LicensedMAC_BACKUP = sMAC
                Exit For
            End If
            ' Cleared after a miss, so when no MAC matches, G_LicensedMAC ends empty.
            G_LicensedMAC = ""
        Next
        If DoLicenseFileHas(G_LicensedMAC, GC_APPLI_LICENSE_MAIL) Then G_HaveMailLicense = 1
        Return If(G_HaveLicense <> 0, 0, -1)
    End Function

    ' 0: G_LicensedMAC がこの機械の MAC
    Public Function DoLicenseCheck_CheckMAC() As Integer
        ' Returns 0 only if the stored MAC is non-empty and still among this machine's current
        ' addresses.
        If G_LicensedMAC.Length > 0 AndAlso Array.IndexOf(KSP_MACADR.KSPGetMacAddr().Split(","c), G_LicensedMAC) >= 0 Then Return 0
        Return -1
    End Function

    ' G_LicensedMAC で sAppLicense のライセンスが有れば G_HaveLicense=1 にして 0
    Public Function DoLicenseCheck_RetLicenceExistFlag(ByVal sAppLicense As String) As Integer
        ' Uses G_LicensedMAC, so the caller must set it before calling.
        If Not DoLicenseFileHas(G_LicensedMAC, sAppLicense) Then Return -1
        G_HaveLicense = 1
        Return 0
    End Function

    ' 0: 使える。ライセンスが無く試用期間を過ぎていれば、分類 1 と 9 はメッセージを出して -1
    Public Function DoLicenseCANDOFUNC(ByVal intBunrui As Integer) As Integer
        If G_HaveLicense <> 0 OrElse Not Loc_TrialExpired Then Return 0
        ' Categories other than 1 and 9 are always allowed.
        If intBunrui <> GC_LICENSE_BUNRUI1 And intBunrui <> GC_LICENSE_BUNRUI9 Then Return 0
        If G_Language = 0 Then
            MsgBox("試用期間が終了しました。この機能は使用できません。", MsgBoxStyle.Exclamation, G_TrialVer_Msg2)
        Else
            MsgBox("The trial period has expired. This function cannot be used.", MsgBoxStyle.Exclamation, G_TrialVer_Msg2)
        End If
        Return -1
    End Function

    ' 前日データ自動取得 (G_LastDayAutoRecvOPTION1) はライセンスされた MAC のオプションライセンスで有効
    Public Sub DoLicenceInitOption()
        ' This must run after DoLicenseCheck, because it uses the MAC that call found.
        G_LastDayAutoRecvOPTION1 = If(DoLicenseFileHas(G_LicensedMAC, GC_APPLI_LICENSE_OPTION1), 1, 0)
    End Sub
End Module

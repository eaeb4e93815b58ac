' Chooses the root folder for data files and the server address for the selected group, both
' driven by FOLDER.INI in G_MyPath. DoDataPath_Init reads the INI, runs the multi-group license
' check, then calls DoDataPath_Init2, which sets Loc_BeLinksFile_ParentFolder from
' G_CurrentFolderNo and creates that folder. DoRetParentPath and the path builders depend on that;
' before it runs they see the default "C:". Group 0 maps to "C:", and groups 1 to GC_FOLDERNO_MAX
' map to "C:\GRPMULTI\nn", each with its own IP and port slot that falls back to G_IP00 and
' G_PORT00 when unset.
Option Strict On
Option Explicit On
Module ModDataPath
    '====================================================================================================
    'データファイルパス共通モジュール
    '====================================================================================================

    '------------------------------------------------------------------------------------------
    '定数定義
    ';<Save to INI file 
    Private Const C_FOLDERNO_INIFILE As String = "FOLDER.INI"

    Public G_MultiGRP_Licence As Integer = 0  'MultiGRP(FOLDER.INI)機能を使用するlicense有（=1),無(=0)

    ''' <summary>
    ''' The two arrays below are dimensioned from this value when the module initializes, giving
    ''' indexes 0 to 50; slot 0 is never read or written.
    ''' </summary>
    Public GC_FOLDERNO_MAX As Integer = 50  '値は外から変更する    

    Public G_CurrentFolderNo As Integer = 0  'Using[取得]Folder No(0-G_FOLDERNO_MAX) as INT

    ';Code[0]は使用されない
    Public G_FolderIPADR(GC_FOLDERNO_MAX) As String   'FOLDER.INIから取得(FOLDERNO=1〜FOLDERNO_MAXまで)IP ADDRの作業場
    Public G_FolderPORT(GC_FOLDERNO_MAX) As Integer   'FOLDER.INIから取得(FOLDERNO=1〜FOLDERNO_MAXまで)PORTの作業場


    'サーバー(FF,ECO,TEMPERATURE,DMDポーリング先)の設定

    Private C_BeLinksFile_ParentFolderDefault As String = "C:"
    ''' <summary>
    ''' Starts at the default, so DoRetParentPath returns "C:" until DoDataPath_SetParentFolder
    ''' runs.
    ''' </summary>
    Private Loc_BeLinksFile_ParentFolder As String = C_BeLinksFile_ParentFolderDefault
    Private Loc_BeLinksFile_ParentFolderMULTI As String = "C:\GRPMULTI"
    ';暫定対応（O/Fでの運用スタート時期が決まっていないため）
    '1台目　　　"C:\GRPMULTI\00"
    '2台目-1     "C:\GRPMULTI\01"
    '2台目-2     "C:\GRPMULTI\02"


    Public G_BeLinksFileECO_ParentSubFolder As String = "GRP01"
    Public G_BeLinksFileTEMP_ParentSubFolder As String = "GRP01"
    Public G_BeLinksFileECO_ParentSubFolder2 As String = "EC1"
    Public G_BeLinksFileTEMP_ParentSubFolder2 As String = "EC3"

    Public G_BeLinksFileDMD_ParentSubFolder As String = "ECDMLOG"

    ';#####################################################################################
    Private C_PWRRIREKI_Path As String = "ECDMLOG\RIREKI\"
    ''' <summary>
    ''' All four history paths are the same relative folder with a trailing backslash, so group 2
    ''' gives, for example, "C:\GRPMULTI\02\ECDMLOG\RIREKI\".
    ''' </summary>
    Private C_DMDRIREKI_Path As String = "ECDMLOG\RIREKI\"
    Private C_COMRIREKI_Path As String = "ECDMLOG\RIREKI\"
    Private C_UPDRIREKI_Path As String = "ECDMLOG\RIREKI\"
    ';#####################################################################################

    '------------------------------------------------------------------------------------------

    Public Sub DoDataPath_Init()

        ' The INI must be read first, because DoDataPath_Init2 derives the root from the
        ' G_CurrentFolderNo loaded here.
        DoDataPath_InitDefault()        ';[i] SEEDファイル「FOLDER.INI」からIP・ポート取得

        DoInit_MultiGRP_License()

        ';GRP-NO=0でない時、ルート(C:)以下に「C:\GRPMULTI\nn」を作成
        ';GRP-NO=0の時ルート(C:)を作成

        DoDataPath_Init2()

    End Sub
    '----------------------------------------------------------------------------------
    Public Sub DoDataPath_Init2()

        'パスフォルダの決定
        DoDataPath_SetParentFolder()

        '対象階層生成確認（無ければ生成）
        Dim sFullYoso As String
        ' A dummy file name is appended so that the path's folder part is the root itself; the
        ' helper's return value is not used.
        sFullYoso = Loc_BeLinksFile_ParentFolder & "\Dummy.txt"

        Dim intRtn As Integer
        intRtn = KSPDoMakeCascadeDir2MakeFile2(sFullYoso)

    End Sub
    '----------------------------------------------------------------------------------
    Public Function DoDataPath_RetStatus() As String

        Return Loc_BeLinksFile_ParentFolder

    End Function

    Public Sub DoDataPath_InitDefault()

        Dim sFullPath As String = G_MyPath & "\" & C_FOLDERNO_INIFILE

        Dim sSEC As String

        sSEC = "SYSTEM"
        ' The current value serves as the default, so a missing key keeps it. Val turns a
        ' non-numeric entry into 0, the default root; the number is clamped later, in
        ' DoDataPath_SetParentFolder, not here.
        G_CurrentFolderNo = CInt(Val(KSPDoGetIniString(sSEC, "CURRENTFOLDERNO", G_CurrentFolderNo.ToString, sFullPath)))

        sSEC = "FOLDER"

        For ii As Integer = 1 To GC_FOLDERNO_MAX 'Code[0]は使用されない
            ' Keys run IP01, PORT01 up to IP50, PORT50 for the default maximum; each slot's
            ' current value is its default, and a non-numeric port reads as 0.
            G_FolderIPADR(ii) = KSPDoGetIniString(sSEC, "IP" & ii.ToString("00"), G_FolderIPADR(ii), sFullPath)
            G_FolderPORT(ii) = CInt(Val(KSPDoGetIniString(sSEC, "PORT" & ii.ToString("00"), G_FolderPORT(ii).ToString, sFullPath)))
        Next

    End Sub


    Public Sub DoDataPath_SaveInf()

        Dim sFullPath As String = G_MyPath & "\" & C_FOLDERNO_INIFILE

        ' Writes CURRENTFOLDERNO first and then every slot, using the same section and key names
        ' that DoDataPath_InitDefault reads.
        DoDataPath_SaveInf_CurrentGRP()

        Dim sSEC As String

        sSEC = "FOLDER"
        For ii As Integer = 1 To GC_FOLDERNO_MAX 'Code[0]は使用されない
            KSPDoSetIniString(sSEC, "IP" & ii.ToString("00"), G_FolderIPADR(ii), sFullPath)
            KSPDoSetIniString(sSEC, "PORT" & ii.ToString("00"), G_FolderPORT(ii).ToString, sFullPath)
        Next

    End Sub

    Public Sub DoDataPath_SaveInf_CurrentGRP()

        Dim sFullPath As String = G_MyPath & "\" & C_FOLDERNO_INIFILE

        Dim sSEC As String

        ' current-grp-noの保存
        sSEC = "SYSTEM"
        KSPDoSetIniString(sSEC, "CURRENTFOLDERNO", G_CurrentFolderNo.ToString, sFullPath)

    End Sub


    Public Sub DoDataPath_SetParentFolder()

        '暫定対応（O/Fでの運用スタート時期が決まっていないため）
        '1台目　　　"C:\GRPMULTI\00"
        '2台目-1     "C:\GRPMULTI\01"
        '2台目-2     "C:\GRPMULTI\02"

        DoDataPath_NormalizeFolderNo()  ';[i]   G_CurrentFolderNo 範囲チェック(0-G_FOLDERNO_MAX)

        ' For example, group 0 gives "C:" and group 2 gives "C:\GRPMULTI\02"; because of the
        ' clamping above, a stored 75 becomes group 50.
        If G_CurrentFolderNo = 0 Then
            Loc_BeLinksFile_ParentFolder = C_BeLinksFile_ParentFolderDefault
        Else
            Loc_BeLinksFile_ParentFolder = Loc_BeLinksFile_ParentFolderMULTI & "\" & G_CurrentFolderNo.ToString("00")

        End If

    End Sub

    Private Sub DoDataPath_NormalizeFolderNo()

        ' Clamps into 0 to GC_FOLDERNO_MAX, so -3 becomes 0 rather than being rejected.
        If G_CurrentFolderNo < 0 Then
            G_CurrentFolderNo = 0
        End If

        If G_CurrentFolderNo > GC_FOLDERNO_MAX Then
            G_CurrentFolderNo = GC_FOLDERNO_MAX
        End If

    End Sub

    '----------------------------------------------------------------------------------------
    Private Sub DoInit_MultiGRP_License()
        'MultiGRPライセンスをFFの有無とは独立させるため専用ライセンスチェック

        If ModLicense.G_LicensedMAC_BACKUP.Length < 1 Then
            '起動時にDoApplicationLicenseCheck()が行なわれているが失敗している
            Exit Sub
        End If

        ' The license globals are borrowed: the MAC is swapped for the backup and restored right
        ' after DoLicenseCheck_CheckMAC, and G_HaveLicense is zeroed so that only the following
        ' flag check can set it.
        Dim sBackup As String = ModLicense.G_LicensedMAC    ';正しいG_LicensedMACのStringオリジナル
        Dim intHaveLicense As Integer = ModLicense.G_HaveLicense   ';正しいG_HaveLicenseのIntオリジナル

        ModLicense.G_LicensedMAC = ModLicense.G_LicensedMAC_BACKUP
        ModLicense.G_HaveLicense = 0                            ';DoLicenseCheck_RetLicenceExistFlagで判断

        Dim intRtn As Integer = ModLicense.DoLicenseCheck_CheckMAC() 'Right Macか=0 ?
        ModLicense.G_LicensedMAC = sBackup

        If intRtn = 0 Then
            'Right MAC(Ok)
            intRtn = ModLicense.DoLicenseCheck_RetLicenceExistFlag(ModLicense.GC_APPLI_LICENSE_07ESM)   'ライセンス事前チェック(G_HaveLicense書き換え)

            ' G_MultiGRP_Licence is only ever raised to 1 here, never reset to 0.
            If ModLicense.G_HaveLicense <> 0 Then
                ModDataPath.G_MultiGRP_Licence = 1  'licensed for multi grp 
            End If

        End If

        ' The original G_HaveLicense comes back only when it is still 0; a nonzero value left by
        ' the flag check stays in place.
        If ModLicense.G_HaveLicense = 0 Then
            ModLicense.G_HaveLicense = intHaveLicense
        End If

    End Sub

    '----------------------------------------------------------------------------------------
    Public Function DoRetParentPath() As String

        ' Returns the root without a trailing backslash, so callers insert "\" themselves.
        Return Loc_BeLinksFile_ParentFolder

    End Function
    Public Function DoRetPath_PWRRIREKI() As String

        Return DoRetParentPath() & "\" & C_PWRRIREKI_Path

    End Function

    Public Function DoRetPath_DMDRIREKI() As String

        Return DoRetParentPath() & "\" & C_DMDRIREKI_Path

    End Function

    Public Function DoRetPath_COMRIREKI() As String

        Return DoRetParentPath() & "\" & C_COMRIREKI_Path

    End Function

    Public Function DoRetPath_UPDRIREKI() As String

        Return DoRetParentPath() & "\" & C_UPDRIREKI_Path

    End Function

    Public Function DoMultiGRP_RetIP() As String

        ';[i] FOLDER.INIのG_FolderIPADR[GRP_No]が未設定の場合はG_IP00
        '

        Dim intGRPNo As Integer = G_CurrentFolderNo
        ' Negative group numbers and numbers above GC_FOLDERNO_MAX fall through to G_IP00 too.
        Select Case intGRPNo
            Case 0
                ' use FF cnfg setting IP ADDR
            Case 1 To ModDataPath.GC_FOLDERNO_MAX
                ' The slot's IP is used when it is set. Group 0 and a slot with no IP fall back to
                ' G_IP00.
                If G_FolderIPADR(intGRPNo).Length < 1 Then
                    'use FF cnfg setting IP ADDR
                Else
                    Return G_FolderIPADR(intGRPNo)
                End If

            Case Else
                '起こり得ない考慮メンテを減らす 
        End Select

        Return G_IP00

    End Function

    Public Function DoMultiGRP_RetPORT() As Integer

        ';[i] G_FolderIPADR(intGRPNo)とG_FolderPORT(intGRPNo)のペアが成立していなければG_PORT00
        '

        Dim intGRPNo As Integer = ModDataPath.G_CurrentFolderNo
        ' The port needs both entries, while DoMultiGRP_RetIP needs only the IP, so a slot with an
        ' IP but no PORTnn key yields its own IP paired with G_PORT00.
        Select Case intGRPNo
            Case 0
                ' use FF cnfg setting PORT
            Case 1 To ModDataPath.GC_FOLDERNO_MAX
                ' The slot's port is used only when both its IP and its port are set; otherwise
                ' the result falls back to G_PORT00.
                If G_FolderIPADR(intGRPNo).Length < 1 Or G_FolderPORT(intGRPNo) < 1 Then
                    'Not existent at FOLDER.INI and so use FF cnfg setting PORT
                Else
                    Return G_FolderPORT(intGRPNo)
                End If

            Case Else
                '起こり得ない考慮メンテを減らす 
        End Select

        Return G_PORT00

    End Function


End Module

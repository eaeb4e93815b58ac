''' <summary>
''' マスタデータ (FrmMasClient / FrmMasGroup / FrmMasChannel が登録し、データ・分析画面が読む)
''' ファイルはプログラムと同じフォルダ (G_MyPath) の INI 形式 (KSPDoGetIniString/KSPDoSetIniString)。
''' nn は 2 桁の番号。NAMEnn が空またはキー無しは未登録 (削除すると空になる)。
'''   MASCLIENT.INI   ロケーションマスタ  [LOCATION] NAMEnn=名称                 nn = 01..99
'''   MASGROUP.INI    グループマスタ      [GROUP]    NAMEnn=名称                 nn = 01..99
'''   MASCHANNEL.INI  CHマスタ            [CH]       NAMEnn=名称                 nn = 01..20 (CH番号)
'''                                                  LOCATIONnn=ロケーションNo   0 = 未設定
'''                                                  GROUPnn=グループNo          0 = 未設定
''' 例: [CH] NAME03=1F空調機 / LOCATION03=1 / GROUP03=2
''' </summary>
Module ModMaster
    Public Const GC_MAS_CLIENT_INIFILE As String = "MASCLIENT.INI"
    Public Const GC_MAS_GROUP_INIFILE As String = "MASGROUP.INI"
    Public Const GC_MAS_CH_INIFILE As String = "MASCHANNEL.INI"
    Public Const GC_MAS_NO_MAX As Integer = 99
    Public Const GC_MAS_CH_MAX As Integer = 20

    ''' <summary>マスタの 1 項目 (sKey = "NAME" / "LOCATION" / "GROUP") を読む。無ければ ""。</summary>
    Public Function DoMasRetValue(ByVal sFile As String, ByVal sSection As String, ByVal sKey As String, ByVal intNo As Integer) As String
        Return KSPDoGetIniString(sSection, sKey & intNo.ToString("00"), "", G_MyPath & "\" & sFile)
    End Function

    Public Sub DoMasSaveValue(ByVal sFile As String, ByVal sSection As String, ByVal sKey As String, ByVal intNo As Integer, ByVal sValue As String)
        KSPDoSetIniString(sSection, sKey & intNo.ToString("00"), sValue, G_MyPath & "\" & sFile)
    End Sub

    ''' <summary>CH 名称 (CHマスタ未登録なら "")。</summary>
    Public Function DoMasRetCHName(ByVal intCH As Integer) As String
        Return DoMasRetValue(GC_MAS_CH_INIFILE, "CH", "NAME", intCH)
    End Function
End Module

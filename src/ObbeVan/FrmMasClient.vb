''' <summary>
''' ロケーションマスタ登録 (ロケーション No 1～99 と名称)。CHマスタ登録の画面をロケーション・グループ欄なしで使う。
''' </summary>
Public Class FrmMasClient

    ''' <summary>
    ''' Points the form at the location file and section before Load.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Loc_MasFile = GC_MAS_CLIENT_INIFILE
        Loc_MasSection = "LOCATION"
        Loc_MasMax = GC_MAS_NO_MAX
        Loc_TitleEN = "Regist Location master"
    End Sub
End Class

''' <summary>
''' グループマスタ登録 (グループ No 1～99 と名称)。CHマスタ登録の画面をロケーション・グループ欄なしで使う。
''' </summary>
Public Class FrmMasGroup

    ''' <summary>
    ''' Points the form at the group file and section before Load.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Loc_MasFile = GC_MAS_GROUP_INIFILE
        Loc_MasSection = "GROUP"
        Loc_MasMax = GC_MAS_NO_MAX
        Loc_TitleEN = "Regist Group master"
    End Sub
End Class

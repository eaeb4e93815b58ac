''' <summary>
''' Reuses FrmEcoRead's screen and logic, switching the file kind to temperature.
''' </summary>
Public Class FrmTempRead
    Inherits FrmEcoRead
    ' 温度データ取得：FrmEcoReadの画面と処理で、温度子機ごとの温度ファイル(EC3、ModBeLinksFileTEMP)を取得する

    Public Sub New()
        MyBase.New()
        Loc_Kind = GC_BELINKSFILE_KIND_TEMP
    End Sub
End Class

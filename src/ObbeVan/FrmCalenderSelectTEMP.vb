''' <summary>
''' Runs FrmCalenderSelect for temperature files by switching Loc_Kind in its constructor.
''' </summary>
Public Class FrmCalenderSelectTEMP
    Inherits FrmCalenderSelect
    ' 温度データ表示：FrmCalenderSelectの画面と処理で、温度子機ごとの温度ファイル(EC3)を表示しCSV出力する

    Public Sub New()
        MyBase.New()
        Loc_Kind = GC_BELINKSFILE_KIND_TEMP
    End Sub
End Class

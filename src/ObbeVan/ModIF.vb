''' <summary>
''' Shared fields that carry mode flags, a target date and channel, file path, messages and result
''' codes between parts of the program. Callers set them before a step and read them after it.
''' Several comments give the code values, such as silent or confirm modes, auto or manual import,
''' and screen type.
''' </summary>
Module ModIF

    Public G_IF_FullPath As String
    Public G_IF_TCP As Boolean
    Public G_IF_Msg As String
    Public G_IF_Msg2 As String
    Public G_IF_SILENTMODE As Integer = 1 '0:通常(EXCELREADの機能を実行させる)　1:サイレント 2:相互確認モード
    Public G_IF_TIMESPECIFIED As Integer = 0  '1:時間指定あり
    Public G_IF_ConfirmAuto As Integer = 0 '0:自動取込・手動取込、1:自動取込、2:手動取込
    Public G_IF_LastMonthAutoRecv As Integer = 0
    Public G_IF_LastDayAutoRecv As Integer = 0
    Public G_IF_LastMonthUntilDayAutoRecv As Integer = 0
    Public G_IF_MONTHLYMAIL As Integer = 0 '(0 または1をセット)
    Public G_IF_ECOREAD_SCREENTYPE As Integer = 1 '1：EXCEL取込画面 2:生データ登録画面 3:エコ診断個別登録画面

    Public G_IF_ECOREAD_TYPE As Integer = 1 '1:エコ診断データの場合 2:ドーム値の場合
    ''' <summary>
    ''' The target year, month and day default to 0 until a caller sets them.
    ''' </summary>
    Public G_IF_YYYY As Integer = 0
    Public G_IF_MM As Integer = 0
    Public G_IF_DD As Integer = 0
    Public G_IF_CHNO As Integer = 0
    Public G_IF_SimpleRegScreen As Integer = 0 '0:通常の画面(日ごと指定の画面) 1:一部登録のシンプルな画面

    Public G_IF_SimpleRegScreenRet As Integer = 0 '0:通常 1:登録確定した場合

    ''' <summary>
    ''' Defaults to 0 until a form writes its result here.
    ''' </summary>
    Public G_IF_SUBFORMRESULT As Integer = 0
    Public G_IF_RIREKIJobNo As Integer = 0
    ''' <summary>
    ''' These job codes are declared as Public variables, not Const, so code anywhere can reassign
    ''' them.
    ''' </summary>
    Public GC_IF_RIREKI_JOB1 As Integer = 1 '自動取込 
    Public GC_IF_RIREKI_JOB2 As Integer = 2 '手動取込 
    Public GC_IF_RIREKI_JOB3 As Integer = 3 'EXCEL出力
    Public GC_IF_RIREKI_JOB4 As Integer = 4 'ソフト起動        

    Public G_IF_ONDOKOKI_Flag As Integer = 0

End Module

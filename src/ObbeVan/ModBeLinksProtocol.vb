'*****************************************************************************************
' ModBeLinksProtocol : デマンドコントローラ(ベリンクス)との通信
'   リンクの変数、受信1バイト解析、受信キューと要求キュー、応答の解析、表示・グラフ用データ
'
' ■ 伝文  (要求も応答も 1 伝文 = STX(02h) + テキスト + ETX(03h)、ASCII)
'   テキスト = 名前[,項目,項目...]  名前は最初のカンマまで。
'   受信: STX より前のバイトは捨てる / 伝文中の STX はそこから取り直す /
'         GC_BELINKS_FRAMEMAX 文字を超える伝文は捨てて次の STX を待つ /
'         応答タイムアウト(受信タイマーの回数)が切れたら受信途中の伝文は捨てる。
'         完全な伝文のテキスト(STX/ETX なし)を受信キューへ、G_BeLinksConnectFlag = 1。
'
' ■ 要求 (PC -> コントローラ) と応答
'   GTDM                    デマンド値の要求
'     -> D,ALM,ALF,VDM,VYS,ZAN,yyyy/MM/dd,HH:mm:ss
'        ALM 警報コード zz=なし A1..A3=警報1..3発生 E1..E3=警報1..3解除
'        ALF 警報レベル 0=なし 1=注意 2=警戒 3=限界 (予測値が設定値を超えた段)
'        VDM 30分時限のこれまでのデマンド値 kW x10 (整数)   VYS 時限末の予測デマンド値 kW x10
'        ZAN 時限の残り分   日付・時刻 = コントローラの時計
'     -> S,...  (項目は D と同じ) 警報停止: ALMSTOP を受けたか、予測値が設定値を下回った。
'   ALMSTOP                 警報停止 -> S,...
'   E101RS,p,u,u...         ページ p(1..9, 10台/ページ)の空調機 u(2桁)の状態と電力 (DoMakeCNTable)
'     -> E101WS,p,状態,kW x10,状態,kW x10...,TTL
'        状態 0=停止 1=運転 2=デマンド制御で停止   TTL = 空調機全体の消費電力 kW x10
'   E101RT,p,u,u...         ページ p の温度子機 u の温度 (DoMakeCNTable2)
'     -> E101RT,p,℃ x10,...
'   設定コマンド (設定画面が DoSetQueueBeLinksCMDREQ で要求キューに入れる: E101XA..., JGOY..., AL2...)
'     名前,データ...         -> ACK,名前            受け付けた
'                            -> NAK,名前,理由       受け付けない (NAK はログに残す)
'     (ModCONTROLSet.DoMakeCMD_* が作る。f = 0/1 を子機・曜日の順に並べた文字列)
'     JGOY,yyyy/MM/dd,HH:mm:ss,w  時刻合わせ (w 曜日 0 日..6 土)。3 回送る。以後の応答の日付・時刻はこの時計
'     E101XA,f                    空調機制御ON/OFF  f = 子機 1..G_NumKOKI (1 = デマンド制御で入切してよい)
'     AL2ON,f                     警報制御ON/OFF    f = 子機 1..G_NumKOKI (1 = 警報制御を掛ける)
'     AL2PC,r1,r2,r3              警報制御率 注意/警戒/限界 (%)
'     JNJO,u,u...                 順序制御 制御する順の子機番号 (2桁)
'     KOKI,n,fa,ft                子機設定 n = 空調機台数, fa/ft = 空調子機/温度子機 1..89 の有無
'     YBEX,f                      曜日制御実行 f = 日..土
'     YBDT,s,e,r,...              曜日制御データ 日..土 ごとに 開始 HHMM, 終了 HHMM, 制御率 %
'     KSTA,k,...                  季節帯 月 1..12 の季節 k (1 夏季 2 中間期 3 冬季)
'     KSTM,s,e,...                季節別時間帯 夏季 時間帯1..3, 中間期 1..3, 冬季 1..3 の 開始 HHMM, 終了 HHMM
'     KSPC,r,...                  季節別制御率 同じ順の時間帯ごとに 制御率 %
'*****************************************************************************************
Module ModBeLinksProtocol
    Public Const GC_BELINKS_TIMEOUT As Integer = 30          '応答タイムアウト 受信タイマー(100ms)の回数
    Public Const GC_BELINKS_ECODATA_TIMEOUT As Integer = 300 'E101GL(エコデータ)のタイムアウト
    Public Const GC_BELINKS_FRAMEMAX As Integer = 4096        '1伝文の最大文字数
    Public Const GC_BELINKS_PAGEMAX As Integer = 9

    Public G_TCP As Boolean = True
    Public G_TCPOpenFlag As Integer
    Public G_BeLinksConnectFlag As Integer
    Public G_SendRoutineEnableFlag As Integer
    Public G_RxData As String = ""
    Public G_STX_CHAR As String = Chr(2)
    Public G_ETX_CHAR As String = Chr(3)
    Public G_IP00 As String = "127.0.0.1"
    Public G_PORT00 As Integer = 5000
    Public G_ConnectRS232C_Port As String = "COM1"
    Public G_RS232CBaudRate As Integer = 38400
    Public G_RS232CDataBits As Integer = 8
    Public G_RS232CParity As System.IO.Ports.Parity = System.IO.Ports.Parity.None
    Public G_RS232CStopBits As System.IO.Ports.StopBits = System.IO.Ports.StopBits.One
    Public G_KoKiTotal As Double

    '通信の結果: 応答タイムアウト、最後に送った伝文、受信解析フェーズ
    Public Class clsProtocolResult
        Private Loc_TimeOut As Integer
        Private Loc_LastSentCMD As String = ""
        Public AnalyzePhaseNo As Integer            '0=STX待ち 1=ETX待ち

        Public Function DoGetBeLinksTimeOut() As Integer
            Return Loc_TimeOut
        End Function
        Public Sub DoDecrementBeLinksTimeOut()
            Loc_TimeOut -= 1
            'タイムアウト: 受信途中の伝文は捨てる
            If Loc_TimeOut < 1 Then DoClearAnalyzePhaseNo()
        End Sub
        Public Sub DoClearBeLinksTimeOut()
            Loc_TimeOut = 0
        End Sub
        Public Sub DoSetBeLinksEcoDataTimeOut()
            Loc_TimeOut = GC_BELINKS_ECODATA_TIMEOUT
        End Sub
        Public Sub DoSetBeLinksTimeOut()
            Loc_TimeOut = GC_BELINKS_TIMEOUT
        End Sub
        Public Sub DoSetLastSentCMD(ByVal sCmd As String)
            Loc_LastSentCMD = sCmd
        End Sub
        Public Sub DoClearAnalyzePhaseNo()
            SyncLock Loc_Lock
                AnalyzePhaseNo = 0
                Loc_RcvBuf.Length = 0
            End SyncLock
        End Sub
    End Class
    Public G_ProtocolResult As New clsProtocolResult

    Public Structure ST_DMWATCH
        Public strALM As String
        Public strALF As String
        Public strVDM As String
        Public strVYS As String
    End Structure
    Public Structure ST_DMWATCHS
        Public strTTL As String
    End Structure
    Public G_DMWatch As ST_DMWATCH
    Public G_DMWatchS As ST_DMWATCHS
    Public Structure ST_DMDISP
        Public DmVal As Double
        Public YsVal As Double
        Public TimZan As String
        Public dmDate As String
        Public dmTime As String
    End Structure
    Public G_DMDisp As ST_DMDISP
    Public Structure ST_DMDATA
        Public dmTime6 As String
        Public DmVal As Double
        Public YsVal As Double
    End Structure
    Public G_DMData(2000) As ST_DMDATA
    Public G_DMDataCount As Integer

    Private Loc_Lock As New Object
    Private Loc_RcvBuf As New System.Text.StringBuilder
    Private Loc_QueueRecv As New Queue(Of String)
    Private Loc_QueueCMDREQ As New Queue(Of String)
    'ベリンクス群管理テーブル (ページ, 1..10) = 子機番号 (0=なし)
    Private Loc_CNTable(GC_BELINKS_PAGEMAX, 10) As Integer     '空調機
    Private Loc_CNTable2(GC_BELINKS_PAGEMAX, 10) As Integer    '温度子機

    Public Sub DoInitBeLinksProtocol()
        SyncLock Loc_Lock
            Loc_QueueRecv.Clear()
            Loc_QueueCMDREQ.Clear()
        End SyncLock
        G_ProtocolResult.DoClearAnalyzePhaseNo()
        G_ProtocolResult.DoClearBeLinksTimeOut()
        G_BeLinksConnectFlag = 0
        DoDMDVarInit()
    End Sub

    'デマンド関係の変数の初期化（接続の前）
    Public Sub DoDMDVarInit()
        G_DMWatch.strALM = "zz"
        G_DMWatch.strALF = "0"
        G_DMWatch.strVDM = "0"
        G_DMWatch.strVYS = "0"
        G_DMWatchS.strTTL = "0"
        G_KoKiTotal = 0
        G_DMDisp = New ST_DMDISP With {.TimZan = "", .dmDate = "", .dmTime = ""}
        G_DMDataCount = 0
    End Sub

    '受信1バイト解析
    Public Sub DoAnalyzeRcv1Proc(ByVal b As Byte)
        If G_MyMode <> 0 Then DoAnalyzeRcv1Proc_POWERMETER(b) : Return '電力計 (TCP の受信もここを通る)
        SyncLock Loc_Lock
            If b = 2 Then
                G_ProtocolResult.AnalyzePhaseNo = 1
                Loc_RcvBuf.Length = 0
            ElseIf G_ProtocolResult.AnalyzePhaseNo = 1 Then
                If b = 3 Then
                    G_ProtocolResult.AnalyzePhaseNo = 0
                    DoSetQueueRecvBeLinks_CheckMax(Loc_RcvBuf.ToString())
                    Loc_RcvBuf.Length = 0
                    G_BeLinksConnectFlag = 1
                ElseIf Loc_RcvBuf.Length >= GC_BELINKS_FRAMEMAX Then
                    KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:ModBeLinksProtocol.DoAnalyzeRcv1Proc:frame too long")
                    G_ProtocolResult.AnalyzePhaseNo = 0
                    Loc_RcvBuf.Length = 0
                Else
                    Loc_RcvBuf.Append(ChrW(b))
                End If
            End If
        End SyncLock
    End Sub

    '送信の前に受信途中の伝文を捨てる
    Public Sub DoClearBeforeReceive()
        G_ProtocolResult.DoClearAnalyzePhaseNo()
    End Sub

    '応答を解析する: 戻り値 "D" デマンド, "S" 警報停止, "E101WS" 空調機電力, それ以外は伝文の名前
    Public Function DoAnalyzeCmd(ByVal sReply As String) As String
        Dim f() As String = sReply.Split(","c)
        Select Case f(0)
            Case "D", "S"
                If f.Length < 8 Then Return ""
                G_DMWatch.strALM = f(1)
                G_DMWatch.strALF = f(2)
                G_DMWatch.strVDM = f(3)
                G_DMWatch.strVYS = f(4)
                G_DMDisp.DmVal = Val(f(3)) / 10
                G_DMDisp.YsVal = Val(f(4)) / 10
                G_DMDisp.TimZan = Val(f(5)).ToString("0") & "_Min"
                G_DMDisp.dmDate = f(6)
                G_DMDisp.dmTime = f(7)
            Case "E101WS"
                G_DMWatchS.strTTL = f(f.Length - 1)
                G_KoKiTotal = Val(G_DMWatchS.strTTL) / 10
            Case "NAK"
                KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:ModBeLinksProtocol.DoAnalyzeCmd:" & sReply)
            Case "FD", "FE", "FN"   'データ取得のファイル応答 (ModBeLinksFileECO)
                DoSetBeLinksFileBufByReply(sReply)
        End Select
        Return f(0)
    End Function

    Public Function DoMakeCMD_GTDM() As String
        Return "GTDM"
    End Function
    Public Function DoMakeCMD_E101RS(ByVal intPage As Integer) As String
        Return DoMakeCMD_Page("E101RS", Loc_CNTable, intPage)
    End Function
    Public Function DoMakeCMD_E101RT(ByVal intPage As Integer) As String
        Return DoMakeCMD_Page("E101RT", Loc_CNTable2, intPage)
    End Function
    'ページの子機が無ければ "" (送信しない)
    Private Function DoMakeCMD_Page(ByVal sName As String, ByVal tbl(,) As Integer, ByVal intPage As Integer) As String
        Dim sCmd As String = ""
        If intPage < 1 Or intPage > GC_BELINKS_PAGEMAX Then Return ""
        For i As Integer = 1 To 10
            If tbl(intPage, i) > 0 Then sCmd &= "," & tbl(intPage, i).ToString("00")
        Next
        If sCmd = "" Then Return ""
        Return sName & "," & intPage.ToString & sCmd
    End Function

    '群管理テーブル: 子機 1..G_NumKOKI のうち存在フラグのあるもの、10台ずつのページ
    Public Sub DoMakeCNTable()
        DoMakeCNTableSub(Loc_CNTable, G_KOKI_ExistFlag)
    End Sub
    Public Sub DoMakeCNTable2()
        DoMakeCNTableSub(Loc_CNTable2, G_ONDOKOKI_ExistFlag)
    End Sub
    Private Sub DoMakeCNTableSub(ByVal tbl(,) As Integer, ByVal flags() As Integer)
        Array.Clear(tbl, 0, tbl.Length)
        For n As Integer = 1 To Math.Min(G_NumKOKI, GC_NumKOKIMax)
            If flags(n) <> 0 Then tbl((n - 1) \ 10 + 1, (n - 1) Mod 10 + 1) = n
        Next
    End Sub

    Public Function DoRetQueueCntRecvBeLinks() As Integer
        SyncLock Loc_Lock
            Return Loc_QueueRecv.Count
        End SyncLock
    End Function
    Public Function DoGetQueueRecvBeLinks() As String
        SyncLock Loc_Lock
            If Loc_QueueRecv.Count < 1 Then Return ""
            Return Loc_QueueRecv.Dequeue()
        End SyncLock
    End Function
    '受信キューに入れる (GC_MAX_QUEUE を超えたら古いものから捨てる)
    Public Sub DoSetQueueRecvBeLinks_CheckMax(ByVal sReply As String)
        SyncLock Loc_Lock
            If Loc_QueueRecv.Count >= GC_MAX_QUEUE Then Loc_QueueRecv.Dequeue()
            Loc_QueueRecv.Enqueue(sReply)
        End SyncLock
    End Sub

    Public Function DoRetQueueCntBeLinksCMDREQ() As Integer
        SyncLock Loc_Lock
            Return Loc_QueueCMDREQ.Count
        End SyncLock
    End Function
    Public Function DoGetQueueBeLinksCMDREQ() As String
        SyncLock Loc_Lock
            If Loc_QueueCMDREQ.Count < 1 Then Return ""
            Return Loc_QueueCMDREQ.Dequeue()
        End SyncLock
    End Function
    ' Puts a request into the queue that FrmMain's send timer drains (the call dialogs use).
    Public Sub DoSetQueueBeLinksCMDREQ(ByVal sCmd As String)
        SyncLock Loc_Lock
            Loc_QueueCMDREQ.Enqueue(sCmd)
        End SyncLock
    End Sub

    'メインデマンド３種 (D, E101WS, E101RT) の受信済み応答を捨てる
    Public Sub DoClearQueueBeLinksMDD()
        SyncLock Loc_Lock
            Dim Rest = Loc_QueueRecv.Where(Function(s) Not (s.StartsWith("D,") OrElse s.StartsWith("E101WS,") OrElse s.StartsWith("E101RT,"))).ToList()
            Loc_QueueRecv = New Queue(Of String)(Rest)
        End SyncLock
    End Sub

    Public Function DoGetMsgForDemandDisp() As String
        Return "デマンド[" & G_DMDisp.DmVal.ToString("###0.0") & "_kw] 予測[" & G_DMDisp.YsVal.ToString("###0.0") & _
               "_kw] 残[" & G_DMDisp.TimZan & "] " & G_DMDisp.dmDate & " " & G_DMDisp.dmTime & _
               " 警報[" & G_DMWatch.strALM & "/" & G_DMWatch.strALF & "]"
    End Function

    'グラフ表示用: 時刻(HHmmss)ごとに 1 時間分をためる。時が変わったら始めから
    Public Sub DoSetDMData_ForGraphDisp(ByVal d As ST_DMDISP)
        Dim sTime6 As String = (d.dmTime & "").Replace(":", "")
        If sTime6.Length < 6 Then Exit Sub
        If G_DMDataCount >= G_DMData.Length - 1 Then G_DMDataCount = 0
        If G_DMDataCount > 0 AndAlso G_DMData(1).dmTime6.Substring(0, 2) <> sTime6.Substring(0, 2) Then G_DMDataCount = 0
        G_DMDataCount += 1
        G_DMData(G_DMDataCount).dmTime6 = sTime6
        G_DMData(G_DMDataCount).DmVal = d.DmVal
        G_DMData(G_DMDataCount).YsVal = d.YsVal
    End Sub
End Module

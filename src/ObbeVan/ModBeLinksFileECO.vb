Option Explicit On
Module ModBeLinksFileECO
    '====================================================================================================
    'BeLinksファイルのECO(エコ)・DMD(デマンド)・RIREKI(履歴)関連処理モジュール
    '
    '  ファイルはすべて shift_jis、1行ずつ改行(CRLF)、空行なし。
    '
    '  [ECO] 日毎・CH毎の電力量ファイル（TEMPと同じ49行の形。DoTempCheckDataFile(2, …)でチェックできる）
    '    "(PARENTFOLDER)\(GRP01)\(EC1)\Y(YYYY)\DAY\CH(NN)\m(MM)d(DD).TXT"
    '    1行目      "YY/MM/DD"                                     (8文字)
    '    2〜49行目  "CC<TAB>hh:mm<TAB>aaaa<TAB>bbbb<TAB>cccc<TAB>dddd" (28文字、48行＝30分毎)
    '               CC=CH番号(2桁)  hh:mm=30分枠の開始(00:00〜23:30)
    '               aaaa〜dddd=その30分枠の +00分/+07分/+15分/+22分 からの7.5分間の電力量(0.01kWh単位)
    '               30分枠の電力量[kWh] = (aaaa+bbbb+cccc+dddd) / 100
    '  [TEMP] 温度ファイル（ModBeLinksFileTEMP、EC3フォルダ）も同じ形。CC=温度子機番号、
    '               aaaa〜dddd=+00/+07/+15/+22分の温度 (値-1000)/10 ℃、0000=計測なし
    '
    '  [DMD] 月毎のデマンドファイル（CHは20固定＝20行）
    '    "(PARENTFOLDER)\(ECDMLOG)\Y(YYYY)\m(MM).TXT"
    '    各行 "cccc" & "eeeeeeee" & "vvvvvv" & "dd" & "cccc"  (24文字)
    '               cccc=CH番号(4桁、行の先頭と末尾に同じ値)  eeeeeeee=その月の電力量(kWh)
    '               vvvvvv=その月の最大デマンド(0.1kW単位)      dd=最大デマンドの日
    '
    '  [RIREKI] 親機の履歴４種（DoRetPath_*RIREKI のフォルダ、古い順に1行1件）
    '    GC_IF_RIREKI_JOB1 デマンド警報履歴 DMDRIREKI.TXT / JOB2 通信エラー履歴 COMRIREKI.TXT
    '    JOB3 変更設定履歴 UPDRIREKI.TXT   / JOB4 電源履歴 PWRRIREKI.TXT
    '    各行 "YYYY/MM/DD hh:mm:ss<TAB>kk<TAB>詳細"
    '         kk: A1=注意 A2=警戒 A3=限界 A0=警報解除 (詳細=デマンド値 "0123.4" kW)
    '             E1=子機通信エラー E0=復旧 (詳細=子機番号 "03")
    '             U1=設定変更 (詳細=変更した設定の名前)
    '             P1=電源ON P0=電源OFF (詳細なし)
    '
    '  [親機への要求] DoSetQueueBeLinksCMDREQ で送る（伝文の形は ModBeLinksProtocol: STX + 名前,項目... + ETX）
    '    "E101GL,種別,CH,YYYYMMDD"  日毎ファイル  種別 1=ECO(EC1) 3=TEMP(EC3)、CH 2桁（温度は温度子機番号）
    '    "GTMD,YYYYMM"              月毎デマンドファイル
    '    "GTRK,n"                   履歴ファイル  n = GC_IF_RIREKI_JOB1〜4
    '  [親機の応答] ファイル1行ごとに1伝文、最後に終了（行にカンマは入らない）
    '    "FD,ファイルの1行"   "FE,行数"＝終了   "FN,名前"＝データ無し（未来の日、無いCHなど）
    '    DoAnalyzeCmd が DoSetBeLinksFileBufByReply に渡し、G_BeLinksFileBuf(1〜)に溜める
    '====================================================================================================

    Public Const GC_BELINKSFILE_BUFMAX As Integer = 1000
    ''' <summary>
    ''' Slot 0 is unused. At most GC_BELINKSFILE_BUFMAX lines are kept.
    ''' </summary>
    Public G_BeLinksFileBuf(GC_BELINKSFILE_BUFMAX) As String    '1行目=添字1
    Public G_BeLinksFileBufCnt As Integer
    Public G_BeLinksFileRecvSts As Integer  '0:受信中 1:受信終了 -1:データ無し -2:行数不一致

    Public Const GC_BELINKSFILE_KIND_ECO As Integer = 1
    Public Const GC_BELINKSFILE_KIND_TEMP As Integer = 3

    ''' <summary>
    ''' Once no new line has arrived for this long, DoRecvBeLinksFile may stop waiting.
    ''' </summary>
    Private Const C_RECV_GAP_MS As Integer = 1000       '伝文の間があいたとみなす時間
    Private Const C_RECV_TIMEOUT_MS As Integer = 60000  '送れないまま・応答が止まったままの上限

    Public Function DoMakeBeLinksFileFullPathECO(ByVal intYear As Integer, ByVal intMonth As Integer, _
                                                 ByVal intDay As Integer, ByVal intCHNo As Integer) As String
        ' An out-of-range year, month or day gives an empty path instead of building one.
        If intYear < 2000 Or intMonth < 1 Or intMonth > 12 Or intDay < 1 Or intDay > 31 Then
            Return ""
        End If
        ' Example: CH 3, month 4, day 7 end in "\CH03\m04d07.TXT" under the Y folder for the year.
        Return DoRetParentPath() & "\" & G_BeLinksFileECO_ParentSubFolder & "\" & G_BeLinksFileECO_ParentSubFolder2 _
             & "\Y" & intYear.ToString("0000") & "\DAY\CH" & intCHNo.ToString("00") _
             & "\m" & intMonth.ToString("00") & "d" & intDay.ToString("00") & ".TXT"
    End Function

    Public Function DoMakeBeLinksFileFullPathDMD(ByVal intYear As Integer, ByVal intMonth As Integer) As String
        ' Unlike the ECO path, this does no range check on its arguments.
        Return DoRetParentPath() & "\" & G_BeLinksFileDMD_ParentSubFolder _
             & "\Y" & intYear.ToString("0000") & "\m" & intMonth.ToString("00") & ".TXT"
    End Function

    Public Function DoMakeBeLinksFileFullPathDMD4Write(ByVal intYear As Integer, ByVal intMonth As Integer) As String
        Dim sMyfullpath As String = DoMakeBeLinksFileFullPathDMD(intYear, intMonth)
        ' Creates the missing folders, so the caller can open the returned path for writing.
        KSPDoMakeCascadeDir2MakeFile2(sMyfullpath)   ' サブフォルダを再帰的に作成
        Return sMyfullpath
    End Function

    '************************************************************************************************
    '	機能			: 日毎エコファイルの30分枠ごとの電力量[kWh] dblKWh(0〜47)
    '	返り値			: 0=正常 -1=ファイル無し その他<0=ファイル異常（DoTempCheckDataFile(2, …)の値）
    '************************************************************************************************
    Public Function DoReadBeLinksFileECOKWh(ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intDay As Integer, _
                                            ByVal intCHNo As Integer, ByRef dblKWh() As Double) As Integer
        Dim sFullPath As String = DoMakeBeLinksFileFullPathECO(intYear, intMonth, intDay, intCHNo)
        ' Reallocates 48 zeroed slots first, so the caller also gets zeros when the file is
        ' missing or bad.
        ReDim dblKWh(47)
        ' Kind 2 checks the 49-line layout. Any nonzero result is passed back unchanged and
        ' nothing is read.
        Dim intRtn As Integer = DoTempCheckDataFile(2, sFullPath)
        If intRtn <> 0 Then
            Return intRtn
        End If
        DoReadBeLinksFileTEMP(sFullPath)    'TEMPと同じ49行の形
        For ii As Integer = 2 To G_BeLinksFileBufCnt
            Dim sWork() As String = G_BeLinksFileBuf(ii).Split(Convert.ToChar(vbTab))
            ' Fields 2 to 5 are the four 7.5-minute values. Example: 0012, 0010, 0011 and 0013 sum
            ' to 46, giving 0.46 kWh.
            dblKWh(ii - 2) = (Val(sWork(2)) + Val(sWork(3)) + Val(sWork(4)) + Val(sWork(5))) / 100
        Next
        Return 0
    End Function

    ' 月の日毎の電力量[kWh] dblDayKWh(1〜月末日)（正常なファイルの無い日は0）。返り値: データのあった日数
    Public Function DoReadBeLinksFileECOMonthKWh(ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intCHNo As Integer, _
                                                 ByRef dblDayKWh() As Double) As Integer
        Dim dblKWh() As Double = Nothing
        Dim intCnt As Integer = 0
        ' Sized to the number of days in the month, so the index equals the day and slot 0 stays
        ' 0.
        ReDim dblDayKWh(Date.DaysInMonth(intYear, intMonth))
        For intDay As Integer = 1 To Date.DaysInMonth(intYear, intMonth)
            If DoReadBeLinksFileECOKWh(intYear, intMonth, intDay, intCHNo, dblKWh) = 0 Then
                ' The day total is the sum of the 48 half-hour slots.
                dblDayKWh(intDay) = dblKWh.Sum()
                intCnt += 1
            End If
        Next
        Return intCnt
    End Function

    ' 履歴番号(GC_IF_RIREKI_JOB1〜4)の履歴ファイル
    Public Function DoMakeBeLinksFileFullPathRIREKI(ByVal intJobNo As Integer) As String
        ' Any number other than JOB1 to JOB3, including an invalid one, maps to the power history
        ' file.
        Select Case intJobNo
            Case GC_IF_RIREKI_JOB1
                Return DoRetPath_DMDRIREKI() & "DMDRIREKI.TXT"
            Case GC_IF_RIREKI_JOB2
                Return DoRetPath_COMRIREKI() & "COMRIREKI.TXT"
            Case GC_IF_RIREKI_JOB3
                Return DoRetPath_UPDRIREKI() & "UPDRIREKI.TXT"
            Case Else
                Return DoRetPath_PWRRIREKI() & "PWRRIREKI.TXT"
        End Select
    End Function

    ' 親機の応答 FD/FE/FN をバッファに溜める（DoAnalyzeCmdから）
    Public Sub DoSetBeLinksFileBufByReply(ByVal sReply As String)
        ' Skips the two-letter name and its comma: "FE,48" gives "48".
        Dim sData As String = Mid(sReply, 4)    '名前とカンマの後
        Select Case Left(sReply, 2)
            Case "FD"
                ' Lines beyond the buffer size are dropped. The FE count then no longer matches,
                ' which yields -2.
                If G_BeLinksFileBufCnt < GC_BELINKSFILE_BUFMAX Then
                    G_BeLinksFileBufCnt += 1
                    G_BeLinksFileBuf(G_BeLinksFileBufCnt) = sData
                End If
            Case "FE"
                ' Example: "FE,49" with only 48 stored lines gives -2.
                G_BeLinksFileRecvSts = If(Val(sData) = G_BeLinksFileBufCnt, 1, -2)
            Case "FN"
                G_BeLinksFileRecvSts = -1
        End Select
    End Sub

    '************************************************************************************************
    '	機能			: 親機にファイルを要求し、応答の終わりまで待って書き込む
    '	返り値			: 1=書込済 -1=データ無し 0=応答無し -2=行数不一致 -3=書込失敗
    '	備考			: 送信後、応答タイムアウト(E101GLは長い)が切れ C_RECV_GAP_MS 応答が無ければ応答無し。
    '                     待つ間も画面とタイマー（送信・受信）は動く
    '************************************************************************************************
    Public Function DoRecvBeLinksFile(ByVal sCmd As String, ByVal sFullPath As String) As Integer
        ' Both counters are reset before the request is queued, so the replies to this request
        ' start from an empty buffer.
        G_BeLinksFileBufCnt = 0
        G_BeLinksFileRecvSts = 0
        DoSetQueueBeLinksCMDREQ(sCmd)

        ' -1 never equals a count, so the first pass starts the stopwatch.
        Dim intCnt As Integer = -1
        Dim swWait As New Stopwatch
        Do While G_BeLinksFileRecvSts = 0 And swWait.ElapsedMilliseconds < C_RECV_TIMEOUT_MS
            ' Each newly received line restarts the stopwatch, so a long transfer runs as long as
            ' lines keep coming.
            If intCnt <> G_BeLinksFileBufCnt Then
                intCnt = G_BeLinksFileBufCnt
                swWait.Restart()
            End If
            ' Stops early only when the request has left the queue, the protocol timeout has run
            ' down and there has been at least 1 s of silence.
            If swWait.ElapsedMilliseconds > C_RECV_GAP_MS And DoRetQueueCntBeLinksCMDREQ() = 0 _
               And G_ProtocolResult.DoGetBeLinksTimeOut() = 0 Then
                Exit Do     '送信済みでタイムアウトが切れた
            End If
            ' DoEvents lets the send and receive timers process the queues during the wait. The 10
            ' ms sleep keeps the loop from spinning.
            Application.DoEvents()
            KSPSleep(10)
        Loop
        ' No data (-1), a count mismatch (-2) and no reply (0) return before any file is touched.
        If G_BeLinksFileRecvSts <> 1 Then
            Return G_BeLinksFileRecvSts
        End If

        Try
            KSPDoMakeCascadeDir2MakeFile2(sFullPath)
            ' False overwrites any existing file. It is written in Shift-JIS, like the device's
            ' files.
            Using oWriter As New IO.StreamWriter(sFullPath, False, G_encSjis)
                ' Forces CRLF line ends, as the file format requires.
                oWriter.NewLine = vbCrLf
                For ii As Integer = 1 To G_BeLinksFileBufCnt
                    oWriter.WriteLine(G_BeLinksFileBuf(ii))
                Next
            End Using
        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:ModBeLinksFileECO.DoRecvBeLinksFile:" & ex.Message)
            ' Any folder or write error becomes -3 after it is logged.
            Return -3
        End Try
        Return 1
    End Function

    Public Function DoRetRecvBeLinksFileMsg(ByVal intRtn As Integer) As String
        Select Case intRtn
            Case 1
                Return "取得しました"
            Case -1
                Return "データがありません"
            Case -2
                Return "受信データが欠けています"
            Case -3
                Return "ファイルを書き込めません"
            ' 0 (no reply) and any unknown code both fall here.
            Case Else
                Return "親機から応答がありません"
        End Select
    End Function

End Module

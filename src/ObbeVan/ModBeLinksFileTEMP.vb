' Reads, validates, converts and exports one channel's daily temperature text file.
' DoMakeBeLinksFileFullPathTEMP builds the file's path under the root from DoRetParentPath.
' DoTempCheckDataFile checks that the file holds one 8-character header plus 48 tab-separated data
' lines at minute 00 or 30. DoReadBeLinksFileTEMP copies the non-empty lines into the shared
' G_BeLinksFileBuf, starting at index 1, and sets G_BeLinksFileBufCnt. DoSaveTEMPCSV asks for a
' target file, and DoSaveTEMPCSV_Sub writes the buffer from index 2 on as quoted CSV, with each
' value converted by DoConvert2Temp. A read must therefore fill the buffer before a save.
Option Strict On
Option Explicit On
Module ModBeLinksFileTEMP
    '====================================================================================================
    'BeLinksファイルのTEMP関連処理モジュール
    '
    'V1.00 Date:2012/04/04  新規作成
    '====================================================================================================

    '------------------------------------------------------------------------------------------
    '定数定義
    Private Const C_TEMPFILE_NUMLINE As Integer = 49         '温度ファイル(.txtの行数)
    ''' <summary>
    ''' Used only when writing the CSV; the text files are read with System.Text.Encoding.Default,
    ''' the system's ANSI code page.
    ''' </summary>
    Private Const C_ENCODING As String = "shift_jis"

    ''' <summary>
    ''' Prefix for the name built by DoMakeDefaultNameTEMPCSV.
    ''' </summary>
    Private Const C_TEMPERATURECSVOUT_DEFAULTFILENAME As String = "TEMP"


    ''' <summary>
    ''' Extension and filter are handed to DoShowSaveDialog, so the default name itself carries no
    ''' extension.
    ''' </summary>
    Private Const C_FILEEXT As String = ".CSV"
    Private Const C_FILTER As String = "CSVファイル(*.CSV)|*.CSV"
    '------------------------------------------------------------------------------------------

    '************************************************************************************************
    '	機能			: BeLinksファイルの読込(.txt)
    '	返り値			: 読込行数（ファイル無し=-2）
    '   機能説明	    : 
    '	備考			: 
    '************************************************************************************************
    Public Function DoReadBeLinksFileTEMP( _
                        ByVal sFullPath As String) As Integer

        Dim s As String

        Dim intLine As Integer = 0

        ' Cleared first, so a failed open reports an empty buffer; entries above the new count
        ' keep whatever an earlier read left there.
        G_BeLinksFileBufCnt = 0         ';読込データバッファカウンタ クリア

        Dim sr As IO.StreamReader = Nothing

        ' -2 survives only if the StreamReader constructor throws; once the file is open intLine
        ' is 0 or more, which also tells the Finally block there is a reader to close.
        intLine = -2  'ファイルを開けなかった場合
        Try
            sr = New IO.StreamReader(sFullPath, System.Text.Encoding.Default)
            intLine = 0
            Do While sr.Peek() >= 0
                s = sr.ReadLine()   ' Shift JISとして読み込む

                ' Empty lines are skipped and not counted, so buffer index n holds the n-th
                ' non-empty line, and the date header lands at index 1.
                If s.Length >= 1 Then
                    intLine += 1
                    G_BeLinksFileBuf(intLine) = s

                    G_BeLinksFileBufCnt = intLine   ';読込データバッファカウンタセット
                End If
            Loop

        Catch ex As Exception
        Finally
            If intLine >= 0 Then
                sr.Close()
            End If
        End Try

        ' Returns the number of lines stored, 0 for a file with no non-empty lines, or -2 when the
        ' file could not be opened; an exception during reading ends the loop and returns the
        ' count reached so far.
        Return intLine

    End Function

    '************************************************************************************************
    '	機能			: ファイルを作成可能とするフルパスファイル名の生成
    '                     お目当てのファイルが収められている階層構造が存在しない場合は生成する
    '	返り値			: 作成可能とするフルパスファイル名
    '   機能説明	    : 
    '	備考			: 
    '************************************************************************************************
    Public Function DoMakeBeLinksFileFullPathTEMP4Write(ByVal intYear As Integer, _
                ByVal intMonth As Integer, ByVal intDay As Integer, ByVal intCHNo As Integer) As String

        Dim sMyfullpath As String

        Dim intRtn As Integer

        ' Invalid date parts give an empty path, which is passed on unchanged.
        sMyfullpath = DoMakeBeLinksFileFullPathTEMP(intYear, intMonth, intDay, intCHNo)

        ' The helper is handed the whole path including the file name; its return value is
        ' ignored, so the path is returned either way.
        intRtn = KSPDoMakeCascadeDir2MakeFile2(sMyfullpath)   ' サブフォルダを再帰的に作成しながら

        Return sMyfullpath

    End Function

    '************************************************************************************************
    '	機能			: フルパスのBeLinksファイル名(TEMP)の作成
    '	返り値			: BeLinksファイル名(TEMP)
    '   機能説明	    : 
    '	備考			: 
    '************************************************************************************************
    Public Function DoMakeBeLinksFileFullPathTEMP( _
                                ByVal intYear As Integer, _
                                ByVal intMonth As Integer, _
                                ByVal intDay As Integer, _
                                ByVal intCHNo As Integer) As String

        Dim sWork00 As String 'フルパスのBeLinksファイル名のワーク

        ' The function's own name holds "" as the result for every rejected input below.
        DoMakeBeLinksFileFullPathTEMP = ""  '初期化

        ' Rejected inputs are a year below 2000, a month outside 1-12 or a day outside 1-31. Days
        ' are not compared with the month, and the channel number is not range-checked.
        If intYear < 2000 Then
            Return DoMakeBeLinksFileFullPathTEMP
        End If

        If intMonth < 1 Or intMonth > 12 Then
            Return DoMakeBeLinksFileFullPathTEMP
        End If

        If intDay < 1 Or intDay > 31 Then
            Return DoMakeBeLinksFileFullPathTEMP
        End If

        '    階層構造PATH
        '   "(PARENTFOLDER)\(GRP01)\(EC3)\Y(YYYY)\DAY\CH(NN)\m(MM)d(DD).TXT"

        'フルパスのBeLinksファイル名のワーク生成
        sWork00 = DoRetParentPath() & "\" _
                & G_BeLinksFileTEMP_ParentSubFolder & "\" _
                & G_BeLinksFileTEMP_ParentSubFolder2 _
                          & "\Y" & intYear.ToString("0000") _
                                       & "\DAY\CH" & intCHNo.ToString("00") _
                                             & "\m" & intMonth.ToString("00") _
                                                   & "d" & intDay.ToString("00") _
                                                       & ".TXT"

        ' With root "C:", subfolders "GRP01" and "EC3", year 2015, channel 3, month 6 and day 9,
        ' this returns "C:\GRP01\EC3\Y2015\DAY\CH03\m06d09.TXT".
        Return sWork00

    End Function

    Public Function DoTempCheckDataFile( _
                ByVal intCheckNo As Integer, ByVal sFullPath As String) As Integer

        ';[i] sFullPath  　ファイル名(Full Path)（D:\TEMPERATURE\YYYY\DAY\chXX\m◇◇ｄ△△.txt)
        '    intCheckNo    チェックレベル（0=無効。1=ファイルの有無のみ。2以上=内容のチェック）

        'RETURN
        'DoTempCheckDataFile <  0 エラー
        'DoTempCheckDataFile = 0 正常
        '   [全行]DoTempCheckDataFile = -2 ファイルの行数が規定外である
        '   [任意行]DoTempCheckDataFile = -3 行長が規定外である
        '   [任意行]DoTempCheckDataFile = -4 規定のデリミタでない（スペースを含む）
        '   [時・分が範囲外]DoTempCheckDataFile = -5

        If intCheckNo = 0 Then
            ' Only 0 is rejected; a negative level is treated like 1 and stops after the existence
            ' check.
            Return -99 ';<0:Invalid parameter
        End If

        '============================================
        'ファイルの有無だけを調べる　-------------------
        Dim intRtn As Integer = 0
        intRtn = KSPFileIsExist(sFullPath)   '=0:ファイルが存在する　>0:ファイルが存在しない
        If intRtn = 0 Then
            '続行
        Else
            intRtn = -1     ' ファイル無し
            Return intRtn
        End If

        If intCheckNo <= 1 Then
            Return 0        'ファイルは存在する
        End If

        '============================================
        Dim sLine As String


        Dim intLine As Integer = 0

        Dim sr As IO.StreamReader = Nothing

        ' As in DoReadBeLinksFileTEMP, -2 marks a reader that never opened. In that case intRtn
        ' stays 0, and the line-count test below still returns -2, because -2 differs from 49.
        intLine = -2

        intRtn = 0
        Try
            sr = New IO.StreamReader(sFullPath, System.Text.Encoding.Default)
            intLine = 0
            Do While sr.Peek() >= 0
                sLine = sr.ReadLine()  ' Shift JISとして読み込む

                ' Empty lines are skipped without advancing intLine, so the index passed on is the
                ' position among non-empty lines: 0 for the header and 1 to 48 for data.
                If sLine.Length >= 1 Then
                    intRtn = DoTempCheckDataFile1LineDetail(intLine, sLine)
                    If intRtn <> 0 Then
                        ' The first bad line stops the scan and its code becomes the result; a
                        ' 50th non-empty line arrives with index 49 and comes back as -2.
                        Exit Do 'Exit Detected Bad Data
                    End If
                    intLine += 1
                End If
            Loop

        Catch ex As Exception
            ' The exception is logged and reading stops; intRtn keeps its last value, so the count
            ' test below still decides a result of 0.
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:ModBeLinksFileTEMP.DoTempCheckDataFile:" & ex.Message)
        Finally
            If intLine >= 0 Then
                sr.Close()
            End If
        End Try


        ' The line count is tested only when every line read so far passed. For example, 30 good
        ' lines give -2, while a 27-character line at position 5 gives -3 whatever the count.
        If intRtn = 0 Then
            '行数が規定外であれば異常
            If intLine <> C_TEMPFILE_NUMLINE Then
                Return -2   '全行
            End If
        End If

        Return intRtn


    End Function
    '----------------------------------------------------------------------------------------
    Public Function DoTempCheckDataFile1LineDetail( _
                ByVal intLineNo As Integer, ByVal s1Line As String) As Integer


        'RETURN
        '  <  0 エラー
        '  = 0 正常
        '   [行番号が範囲外] -2 ファイルの行数が規定外である
        '   [任意行] -3 行長が規定外である
        '   [任意行] -4 規定のデリミタでない（スペースを含む）
        '   [任意行] -5  範囲エラー
        '   [例外] -6

        Try

            Dim intRtn As Integer = 0

            Select Case intLineNo
                Case Is < 0
                    Return -2
                Case Is >= C_TEMPFILE_NUMLINE
                    Return -2
                Case 0  ' 一行目＝ファイルヘッダー
                    If s1Line.Length <> 8 Then
                        Return -3
                    End If
                Case Else
                    If s1Line.Length <> 28 Then
                        Return -3   '特定の行長ではあらず
                    End If
            End Select

            Dim ii As Integer

            ' The header layout is two digits, '/', two digits, '/', two digits (NN/NN/NN); the
            ' digit values themselves are not range-checked.
            If intLineNo = 0 Then
                For ii = 1 To s1Line.Length
                    Select Case ii
                        Case 3, 6   '日付区切り
                            If s1Line.Substring(ii - 1, 1) <> "/" Then
                                Return -4 'Bad Delimitter
                            End If
                        Case Else
                            intRtn = DoIsNumeric(Asc(s1Line.Substring(ii - 1, 1)))
                            If intRtn <> 0 Then
                                Return intRtn
                            End If
                    End Select
                Next ii

                Return 0
            End If

            ' Data layout by 1-based position: 1-2 digits, 3 tab, 4-5 hour, 6 ':', 7-8 minute, 9
            ' tab, then four 4-digit values at 10-13, 15-18, 20-23 and 25-28, separated by tabs at
            ' 14, 19 and 24.
            For ii = 1 To s1Line.Length
                Select Case ii
                    Case 6  'Time
                        If s1Line.Substring(ii - 1, 1) <> ":" Then
                            Return -4                   'Bad Delimitter
                        End If
                    Case 3, 9, 14, 19, 24
                        'DELIMITER
                        If s1Line.Substring(ii - 1, 1) <> vbTab Then
                            Return -4 'Bad Delimitter
                        End If
                    Case Else
                        intRtn = DoIsNumeric(Asc(s1Line.Substring(ii - 1, 1)))
                        If intRtn <> 0 Then
                            Return intRtn
                        End If
                End Select
            Next ii

            '４〜５バイト(時)
            Dim intTime As Integer = CInt(Val(s1Line.Substring(3, 2)))
            ' Substring(3, 2) is positions 4-5, already proven to be digits, so Val cannot go
            ' negative and only the upper bound needs a test.
            If intTime > 23 Then
                Return -5   'Over the 23
            End If

            '７〜８バイト(分)
            Dim intMin As Integer = CInt(Val(s1Line.Substring(6, 2)))
            ' Only minutes 00 and 30 are accepted; "00:30" passes, while "00:15" gives -5.
            If intMin <> 0 Then
                If intMin <> 30 Then    '[05/15 START]
                    Return -5   '00分・30分以外
                End If                  '[05/15 END]
            End If

        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:ModBeLinksFileTEMP.DoTempCheckDataFile1LineDetail:" & ex.Message)
            ' Any exception, for example s1Line being Nothing when Length is read, is logged and
            ' returned as -6.
            Return -6   'EXCEPTION MAKE

        End Try

        Return 0

    End Function
    '----------------------------------------------------------------------------------------
    Private Function DoIsNumeric(ByVal int1MOJI As Integer) As Integer

        ' Takes the character code from Asc and accepts only '0' to '9'; a space, sign or point is
        ' -4, the same code as a wrong delimiter.
        If int1MOJI < Asc("0") Or int1MOJI > Asc("9") Then
            Return -4   'Bad Delimitter
        End If

        Return 0

    End Function


    '************************************************************************************************
    '	機能			: TEMP(温度)ファイルを表示用に加工し分割
    '   機能説明	    : 
    '	備考			: 
    '************************************************************************************************
    Public Sub DoGetPartsOfTEMPLine2Disp(ByRef sHead As String, _
                         ByRef sItem00 As String, _
                          ByRef sItem01 As String, _
                          ByRef sItem02 As String, _
                          ByRef sItem03 As String, _
                          ByRef sItem04 As String, _
                          sLine As String)

        ' Fields are assigned by position after the tab split: sequence number, "HH:MM" time and
        ' four 4-character raw values. Missing fields leave their ByRef arguments unchanged, and
        ' fields after the sixth are ignored.
        Dim sWork() As String = sLine.Split(Convert.ToChar(vbTab))
        Dim intCnt As Integer

        Dim s1Item As String        '分解された１項目
        Dim sConvTemp As String     '分解された１項目(温度dataに変換)


        intCnt = 0
        For Each s1Item In sWork

            ' The conversion runs for every field but is used only for fields 2 to 5; a value that
            ' converts to "" is shown as "_".
            sConvTemp = DoConvert2Temp(s1Item)      ';温度Format変換
            If sConvTemp = "" Then
                sConvTemp = "_"
            End If

            Select Case intCnt
                Case 0
                    sHead = s1Item
                Case 1
                    sItem00 = s1Item
                Case 2
                    sItem01 = sConvTemp
                Case 3
                    sItem02 = sConvTemp
                Case 4
                    sItem03 = sConvTemp
                Case 5
                    sItem04 = sConvTemp
            End Select
            intCnt += 1
        Next

    End Sub


    '************************************************************************************************
    '	機能			: TEMP(温度)ファイルからCSV出力用に分割
    '   機能説明	    : 
    '	備考			: 
    '************************************************************************************************
    Public Sub DoGetPartsOfTEMPLine2CSV(ByRef sItem00 As String, _
                              ByRef sItem01 As String, _
                              ByRef sItem02 As String, _
                              ByRef sItem03 As String, _
                              ByRef sItem04 As String, _
                              sLine As String)

        ' This split matches DoGetPartsOfTEMPLine2Disp, except that field 0 is dropped, the time
        ' goes to sItem00, and an empty conversion stays empty.
        Dim sWork() As String = sLine.Split(Convert.ToChar(vbTab))
        Dim intCnt As Integer

        Dim s1Item As String        '分解された１項目
        Dim sConvTemp As String     '分解された１項目(温度dataに変換)


        intCnt = 0
        For Each s1Item In sWork

            sConvTemp = DoConvert2Temp(s1Item)      ';温度Format変換

            Select Case intCnt
                Case 0
                Case 1
                    sItem00 = s1Item
                Case 2
                    sItem01 = sConvTemp
                Case 3
                    sItem02 = sConvTemp
                Case 4
                    sItem03 = sConvTemp
                Case 5
                    sItem04 = sConvTemp
            End Select
            intCnt += 1
        Next

    End Sub
    '----------------------------------------------------------------
    Public Function DoConvert2Temp(ByVal sNAMATEMP As String) As String

        '温度Format(+　空白　９９９．９)に変換


        '##########################################################################
        Dim dVal As Double

        DoConvert2Temp = ""

        ' Raw values are four characters holding the temperature in tenths plus 1000: "1215" gives
        ' 21.5 and "0950" gives -5.0. A string of any other length returns "".
        If sNAMATEMP.Length <> 4 Then
            Return DoConvert2Temp
        End If

        '-------------------------------------------------------
        dVal = Val(sNAMATEMP)

        ' A Val of 0 covers "0000" as well as text that does not start with a digit, such as
        ' "ab12".
        If dVal = 0 Then
            Return DoConvert2Temp
        End If

        ' Exactly 1000 returns "0", not "0.0" as the general formula would.
        If dVal = 1000 Then
            Return "0"
        End If

        ' The range 500-1500 excludes both ends, so "0500" and "1500" both return "", which limits
        ' results to -49.9 through 49.9.
        If dVal > 500 And dVal < 1500 Then
            dVal -= 1000
            dVal /= 10
            Return dVal.ToString("0.0")
        Else
            Return DoConvert2Temp
        End If

    End Function

    '************************************************************************************************
    '	機能			: TEMPファイルの編集データをＣＳＶファイルに保存実行
    '   機能説明	    : 保存ファイル名,パスを設定 → DoSaveTEMPCSV_Sub()を呼び出し
    '	備考			: 
    '************************************************************************************************
    Public Function DoSaveTEMPCSV(ByVal sDefaultName As String) As Integer

        Dim sCurrentPath As String

        DoSaveTEMPCSV = -1      '初期化

        ' The working directory is captured before the dialog and restored on both the cancel path
        ' and the save path.
        sCurrentPath = IO.Directory.GetCurrentDirectory()

        Dim sFullName As String = DoShowSaveDialog(KSPMyAppDir(), sDefaultName, C_FILEEXT, C_FILTER)

        ' An empty name from the dialog counts as a cancel and returns -1 with no message.
        If sFullName.Length < 1 Then
            'ファイルの指定ができていない
            System.Environment.CurrentDirectory = sCurrentPath
            Return DoSaveTEMPCSV
        End If

        DoSaveTEMPCSV = DoSaveTEMPCSV_Sub(sFullName)

        Dim sMsg As String
        ' DoSaveTEMPCSV_Sub returns the number of data rows written, so a buffer holding only its
        ' header line still writes the file but takes the failure branch.
        If DoSaveTEMPCSV > 0 Then
            sMsg = sFullName & vbCrLf & "の保存が完了しました。"
            MsgBox(sMsg, MsgBoxStyle.OkOnly, "TXTファイルの保存")
            DoSaveTEMPCSV = 0
        Else
            sMsg = "ファイル(" & sFullName & ")への保存が失敗しました。"
            MsgBox(sMsg, MsgBoxStyle.Critical, "TXTファイルの保存")
            DoSaveTEMPCSV = -1
        End If

        System.Environment.CurrentDirectory = sCurrentPath

        Return DoSaveTEMPCSV ' 0:成功

    End Function

    '************************************************************************************************
    '	機能			: TEMPファイルの編集データをＣＳＶファイルに保存
    '   機能説明	    : 
    '	備考			: Private
    '************************************************************************************************
    Private Function DoSaveTEMPCSV_Sub(ByVal sMyFullName As String) As Integer

        '[i] sMyFullName   : 保存ファイル名,パス

        Dim intRtn As Integer = 0
        Dim intLineCount As Integer = 0

        Dim oWriter As IO.StreamWriter = Nothing


        Dim sHead As String 'ヘッダ行
        Dim sBody As String 'グラフ値行

        Dim ii As Integer

        Dim sLine As String
        '----------------------------------------------------
        Dim sTime As String
        Dim sCh200 As String        'CH1 の値
        Dim sCh201 As String        'CH2 の値　ECO多用Ｇについては，TEMPも電量（電力でなく）
        Dim sCh202 As String        'CH3 の値
        Dim sCh203 As String        'CH4 の値
        '----------------------------------------------------

        Try

            ' False overwrites any existing file; the output is encoded with C_ENCODING.
            oWriter = New IO.StreamWriter(sMyFullName, False, System.Text.Encoding.GetEncoding(C_ENCODING))

            ' Set only after the writer opens, so the Catch block closes oWriter only when it
            ' exists.
            intLineCount = 1

            '===================================================================================================
            '
            'ヘッダ行出力
            '    
            sHead = """時分"",""" _
        & "(+00分)"",""" _
        & "(+07分)"",""" _
        & "(+15分)"",""" _
        & "(+22分)"""

            oWriter.Write(sHead & oWriter.NewLine)

            '===================================================================================================
            '
            'DATA行
            ' 
            For ii = 2 To G_BeLinksFileBufCnt  '2行目～

                ' Starts at buffer index 2 because index 1 holds the header stored by
                ' DoReadBeLinksFileTEMP; with a count below 2 no data row is written.
                sLine = G_BeLinksFileBuf(ii)  ' TAB区切りデータ

                ' Cleared for every row, because fields missing from a short line leave these
                ' ByRef values untouched and would otherwise repeat the previous row.
                sTime = ""
                sCh200 = ""
                sCh201 = ""
                sCh202 = ""
                sCh203 = ""

                DoGetPartsOfTEMPLine2CSV(sTime, sCh200, sCh201, sCh202, sCh203, sLine)

                sBody = """" & sTime & """,""" _
                          & sCh200 & """,""" _
                          & sCh201 & """,""" _
                          & sCh202 & """,""" _
                          & sCh203 & """"

                ' For example, the line "01<tab>00:30<tab>1215<tab>1000<tab>0000<tab>0950" is
                ' written as "00:30","21.5","0","","-5.0".
                oWriter.Write(sBody & oWriter.NewLine)

                intRtn += 1
            Next ii

            oWriter.Close()

        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:ModCSVOut.DoSaveCSVFile_Sub:" & ex.Message)
            ' Any exception turns the result into -1, even if some rows were already written.
            intRtn = -1

            If intLineCount > 0 Then
                oWriter.Close()
            End If

        End Try

        Return intRtn

    End Function

    ''' <summary>
    ''' For example, year 2015, month 6, day 9 and channel 3 give "TEMP20150609CH03".
    ''' </summary>
    Public Function DoMakeDefaultNameTEMPCSV(ByVal intYYYY As Integer _
                                   , ByVal intMM As Integer _
                                   , ByVal intDD As Integer _
                                   , ByVal intCHNo As Integer) As String

        DoMakeDefaultNameTEMPCSV = C_TEMPERATURECSVOUT_DEFAULTFILENAME _
                                 & intYYYY.ToString("0000") _
                                 & intMM.ToString("00") _
                                 & intDD.ToString("00") _
                                 & "CH" & intCHNo.ToString("00")

    End Function

End Module

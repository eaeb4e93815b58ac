''' <summary>
''' 親機(デマンドコントローラ)設定ダイアログの共通処理: 行ごとの入力欄、入力チェック、親機へ送るコマンド。
''' 各ダイアログは CONTROL.INI を ModSETTEIFileOpe で読み書きし、コマンドを DoSetQueueBeLinksCMDREQ で
''' 送信キューへ入れる(FrmMain の送信タイマーが DoSendCMD_RequestByQueueBuf で送る)。
''' コマンドの形式は ModBeLinksProtocol の先頭に書いてある。
''' </summary>
Module ModCONTROLSet
    ''' <summary>
    ''' Each input row sits this many pixels below the previous one, and the column-header row, when
    ''' present, takes one such step too.
    ''' </summary>
    Private Const C_ROW_H As Integer = 34
    ''' <summary>
    ''' Boxes and column headers start at x = 150 + c * 96, so column 2 is at 342, and the
    ''' 80-pixel-wide boxes leave a 16-pixel gap between columns.
    ''' </summary>
    Private Const C_COL_W As Integer = 96
    Private ReadOnly C_FONT As New Font("ＭＳ ゴシック", 14.0!, FontStyle.Bold)

    ''' <summary>
    ''' pnl の intTop から、行ごとに見出し(sRows)と列ごとの入力欄を作り、入力欄を txt(行, 列) で返す。
    ''' sToolTip が "0:OFF 1:ON" のような選択肢なら、その数字だけを受け付ける(fncCheckChrToolTipText)。
    ''' 空なら数字だけ(fncCheckChrInt)。
    ''' </summary>
    Public Function DoMakeInputRows(ByVal pnl As Panel, ByVal intTop As Integer, ByVal sRows() As String, ByVal sCols() As String,
                                    ByVal intMaxLen As Integer, ByVal sToolTip As String) As TextBox(,)
        Dim txt(sRows.Length - 1, sCols.Length - 1) As TextBox
        ' A single ToolTip serves every box created in one call.
        Dim tip As New ToolTip
        '/// 列見出しが全部空なら見出し行は作らない
        If sCols.Any(Function(s) s <> "") Then
            For c As Integer = 0 To sCols.Length - 1
                DoAddLabel(pnl, sCols(c), 150 + c * C_COL_W, intTop)
            Next
            intTop += C_ROW_H
        End If
        For r As Integer = 0 To sRows.Length - 1
            ' With intTop 10 and a header row, rows start at 44, and row 2 is at 44 + 2 * 34 =
            ' 112.
            Dim y As Integer = intTop + r * C_ROW_H
            ' The label is dropped 3 pixels to line up with the 28-pixel-high box beside it.
            DoAddLabel(pnl, sRows(r), 8, y + 3)
            For c As Integer = 0 To sCols.Length - 1
                ' The name encodes row and column, so row 2, column 1 is "txt2_1", and Tag carries
                ' sToolTip so the shared handler can read the allowed choices back from the
                ' sender.
                Dim t As New TextBox With {.Name = "txt" & r & "_" & c, .Font = C_FONT, .MaxLength = intMaxLen,
                    .Location = New Point(150 + c * C_COL_W, y), .Size = New Size(80, 28), .TextAlign = HorizontalAlignment.Right, .Tag = sToolTip}
                If sToolTip <> "" Then
                    tip.SetToolTip(t, sToolTip)
                    AddHandler t.KeyPress, AddressOf DoKeyPressToolTip
                Else
                    AddHandler t.KeyPress, AddressOf DoKeyPressInt
                End If
                pnl.Controls.Add(t)
                txt(r, c) = t
            Next
        Next
        Return txt
    End Function
    Private Sub DoAddLabel(ByVal pnl As Panel, ByVal sText As String, ByVal x As Integer, ByVal y As Integer)
        pnl.Controls.Add(New Label With {.Text = sText, .Font = C_FONT, .AutoSize = True, .Location = New Point(x, y),
                         .ForeColor = Color.FromArgb(224, 224, 224)})
    End Sub
    Private Sub DoKeyPressInt(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' fncCheckChrInt returns the key itself to keep it or KEY_NOP to drop it.
        DoKeyPressResult(e, fncCheckChrInt(e.KeyChar))
    End Sub
    Private Sub DoKeyPressToolTip(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' The choices come from the box's own Tag, set when the box was made.
        DoKeyPressResult(e, fncCheckChrToolTipText(e.KeyChar, CStr(CType(sender, TextBox).Tag)))
    End Sub
    Private Sub DoKeyPressResult(ByVal e As KeyPressEventArgs, ByVal c As Char)
        ' Setting Handled for KEY_NOP discards the keystroke, while any other returned character
        ' is typed normally.
        e.KeyChar = c
        If c = Chr(e_KEY.KEY_NOP) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' 入力欄の整数を返す。空欄・数字以外・intMin～intMax の外ならメッセージを出してその欄に移り、-1 を返す。
    ''' </summary>
    Public Function DoGetFieldInt(ByVal t As TextBox, ByVal intMin As Integer, ByVal intMax As Integer) As Integer
        ' Surrounding spaces are ignored.
        Dim s As String = t.Text.Trim
        Dim v As Integer
        ' Only one to five ASCII digits are accepted, so CInt cannot overflow (at most 99999), and
        ' "-1", "12.5" and full-width digits all fail.
        If s.Length > 0 AndAlso s.Length < 6 AndAlso s.All(Function(ch) ch >= "0"c And ch <= "9"c) Then
            v = CInt(s)
            ' Both bounds are inclusive.
            If v >= intMin And v <= intMax Then Return v
        End If
        DoErrMessage(t, "入力データが間違っています。", "Input data is wrong.")
        ' A valid result is never negative because only digits pass, so -1 cannot be mistaken for
        ' an entered value.
        Return -1
    End Function
    ''' <summary>
    ''' txt(r, 0) / txt(r, 1) を各行の開始・終了 HHMM(0000～2400、分は 59 まで、終了は開始より後)として
    ''' intData(r, 0) / intData(r, 1) に読む。間違いはメッセージを出してその欄に移り、-1 を返す。
    ''' </summary>
    Public Function DoGetTimeBands(ByVal txt(,) As TextBox, ByVal intData(,) As Integer) As Integer
        ' intData needs at least as many rows as txt and two columns.
        For r As Integer = 0 To txt.GetLength(0) - 1
            For c As Integer = 0 To 1
                intData(r, c) = DoGetFieldInt(txt(r, c), 0, 2400)
                If intData(r, c) < 0 Then Return -1
                ' The last two digits are minutes, so 1260 fails, while 2359 and 2400 pass.
                If intData(r, c) Mod 100 > 59 Then
                    DoErrMessage(txt(r, c), "入力データが間違っています。", "Input data is wrong.")
                    Return -1
                End If
            Next
            ' HHMM integers compare like times, so 0800 to 1730 passes, and 0900 to 0900 or 1700
            ' to 0800 fails.
            If intData(r, 1) <= intData(r, 0) Then
                DoErrMessage(txt(r, 1), "終了時刻が開始時刻より前です。", "The end is before the start.")
                Return -1
            End If
        Next
        ' Rows read before a failure are already written into intData, so callers should use
        ' intData only after a 0 result.
        Return 0
    End Function
    Public Sub DoErrMessage(ByVal t As Control, ByVal sMsgJP As String, ByVal sMsgEN As String)
        ' t must already be on a form, because the box title is taken from FindForm's result.
        MsgBox(If(G_Language = 0, sMsgJP, sMsgEN), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, t.FindForm().Text)
        ' Focus moves to the bad field so the user can correct it.
        t.Focus()
    End Sub

    ''' <summary>存在する空調子機の番号(1～G_NumKOKI で G_KOKI_ExistFlag が 0 以外)。</summary>
    Public Function DoRetExistKOKI() As List(Of Integer)
        Dim lst As New List(Of Integer)
        ' Numbers are 1-based, and the range is capped at GC_NumKOKIMax even if G_NumKOKI is
        ' larger.
        For i As Integer = 1 To Math.Min(G_NumKOKI, GC_NumKOKIMax)
            If G_KOKI_ExistFlag(i) <> 0 Then lst.Add(i)
        Next
        Return lst
    End Function
    Public Function DoRetKOKINames(ByVal lst As List(Of Integer)) As String()
        ' Unit 3 becomes "子機03" or "Unit03".
        Return lst.Select(Function(i) If(G_Language = 0, "子機", "Unit") & i.ToString("00")).ToArray()
    End Function
    ''' <summary>曜日の見出し(0:日～6:土、DayOfWeek の順)。</summary>
    Public Function DoRetYOUBINames() As String()
        ' Index i matches CInt(DayOfWeek), so index 0 is Sunday.
        Return If(G_Language = 0, {"日曜", "月曜", "火曜", "水曜", "木曜", "金曜", "土曜"}, {"Sun", "Mon", "Tue", "Wed", "Thu", "Fri", "Sat"})
    End Function
    ''' <summary>季節の見出し(1 夏季, 2 中間期, 3 冬季 の順)。</summary>
    Public Function DoRetKISETUNames() As String()
        Return If(G_Language = 0, {"夏季", "中間期", "冬季"}, {"Summer", "Middle", "Winter"})
    End Function
    ''' <summary>季節別の時間帯 b (1～3) の見出し。</summary>
    Public Function DoRetBandName(ByVal b As Integer) As String
        ' b = 2 gives "時間帯2" or "#2".
        Return If(G_Language = 0, "時間帯", "#") & b
    End Function

#Region "親機へ送るコマンド (形式は ModBeLinksProtocol の先頭)"
    Public Function DoMakeCMD_JGOY(ByVal dt As DateTime) As String
        ' InvariantCulture keeps "/" and ":" literal whatever the machine's locale, and the last
        ' field is the weekday number, 0 for Sunday to 6 for Saturday.
        Return "JGOY," & dt.ToString("yyyy/MM/dd,HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "," & CInt(dt.DayOfWeek)
    End Function
    Public Function DoMakeCMD_E101XA() As String
        Return "E101XA," & DoRetFlagText(G_KUUCHOUKI_CTL, 1, Math.Min(G_NumKOKI, GC_NumKOKIMax))
    End Function
    Public Function DoMakeCMD_AL2ON() As String
        Return "AL2ON," & DoRetFlagText(G_KEIHOU_ONOF, 1, Math.Min(G_NumKOKI, GC_NumKOKIMax))
    End Function
    Public Function DoMakeCMD_AL2PC() As String
        ' Element 0 is skipped, and every later element is sent.
        Return "AL2PC," & String.Join(",", G_KEIHOU_RATE.Skip(1))
    End Function
    Public Function DoMakeCMD_JNJO() As String
        ' The order stops at the first entry that is not positive, so {x, 3, 1, 0, 2} gives
        ' "JNJO,03,01".
        Return "JNJO," & String.Join(",", G_JUNJO_ORDER.Skip(1).TakeWhile(Function(i) i > 0).Select(Function(i) i.ToString("00")))
    End Function
    Public Function DoMakeCMD_KOKI() As String
        ' Both flag strings always span GC_NumKOKIMax units, whatever G_NumKOKI is.
        Return "KOKI," & G_NumKOKI & "," & DoRetFlagText(G_KOKI_ExistFlag, 1, GC_NumKOKIMax) & "," & DoRetFlagText(G_ONDOKOKI_ExistFlag, 1, GC_NumKOKIMax)
    End Function
    Public Function DoMakeCMD_YBEX() As String
        ' Seven characters, Sunday first.
        Return "YBEX," & DoRetFlagText(G_YOUBI_EXE, 0, 6)
    End Function
    Public Function DoMakeCMD_YBDT() As String
        ' Each day sends start, end and rate, with the times padded to four digits, so 800 becomes
        ' "0800".
        Return "YBDT," & String.Join(",", Enumerable.Range(0, 7).Select(Function(i) G_YOUBI_START(i).ToString("0000") & "," & G_YOUBI_END(i).ToString("0000") & "," & G_YOUBI_RATE(i)))
    End Function
    Public Function DoMakeCMD_KSTA() As String
        Return "KSTA," & String.Join(",", G_KISETU_MONTH.Skip(1))
    End Function
    Public Function DoMakeCMD_KSTM() As String
        ' Indexes 0 to 8 give nine start/end pairs.
        Return "KSTM," & String.Join(",", Enumerable.Range(0, 9).Select(Function(i) G_KISETU_START(i).ToString("0000") & "," & G_KISETU_END(i).ToString("0000")))
    End Function
    Public Function DoMakeCMD_KSPC() As String
        ' Unlike KSTA and AL2PC, this includes element 0.
        Return "KSPC," & String.Join(",", G_KISETU_RATE)
    End Function
    ''' <summary>Flag(intFrom)～Flag(intTo) を 0/1 の並び(1文字ずつ)にする。</summary>
    Private Function DoRetFlagText(ByVal intFlag() As Integer, ByVal intFrom As Integer, ByVal intTo As Integer) As String
        ' Max(...,0) makes intTo < intFrom yield an empty string instead of a negative count, and
        ' flags {x, 1, 0, 5} from 1 to 3 give "101".
        Return String.Concat(Enumerable.Range(intFrom, Math.Max(intTo - intFrom + 1, 0)).Select(Function(i) If(intFlag(i) <> 0, "1", "0")))
    End Function
#End Region
End Module

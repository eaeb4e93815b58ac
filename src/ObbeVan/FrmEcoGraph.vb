Imports System.Drawing.Drawing2D

Public Class FrmEcoGraph
    'CH毎比較グラフ：日（30分毎）または月（日毎）を選び、選んだCHのエコ電力量(EC1)を並べた棒で比べる
    '描き方は clsGraphView（黒地、枠線、破線の目盛）

    Private Loc_COL_SERIES() As Color = {Color.Lime, Color.Cyan, Color.Yellow, Color.Magenta, Color.Orange,
                                         Color.DeepSkyBlue, Color.Red, Color.White, Color.Violet, Color.SpringGreen}
    ''' <summary>
    ''' DoGetData fills this list and Loc_Values in step, so index s names, positions and colours
    ''' the same series in the Paint handler.
    ''' </summary>
    Friend Loc_Names As New List(Of String)     '描くCHの名前
    Friend Loc_Values As New List(Of Double())  'CH毎の値（30分枠0〜47 または 1日〜月末日）[kWh]
    Private Loc_Date As Date
    ''' <summary>
    ''' True for the month view. It picks the reader, the tick spacing and the axis labels.
    ''' </summary>
    Private Loc_Month As Boolean
    Private Loc_NoData_Msg As String = "指定日のデータがありません。"
    Private Loc_NoDataMonth_Msg As String = "指定月のデータがありません。"

    Private Sub DoInitScreen()
        Dim sName As String
        clbCH.Items.Clear()
        For ii As Integer = 1 To Math.Max(1, Math.Min(G_NumKOKI, 99))
            sName = DoMasRetCHName(ii)
            ' Every channel starts out checked.
            clbCH.Items.Add(ii.ToString("00") & If(sName = "", "", " " & sName), True)
        Next
        rbDay.Checked = True
    End Sub

    Private Function DoGetScreen() As Integer
        Loc_Date = calSelect.SelectionStart.Date
        Loc_Month = rbMonth.Checked
        ' At least one channel must be checked. The date is not checked further.
        If clbCH.CheckedIndices.Count < 1 Then
            MsgBox("入力データが間違っています。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            Return -1
        End If
        Return 0
    End Function

    '選んだCHのうちデータのあるものを読む。返り値: 描くCHの数
    Private Function DoGetData() As Integer
        Dim dblVal() As Double = Nothing
        Loc_Names.Clear()
        Loc_Values.Clear()
        ' CheckedIndices are 0-based, so intIdx + 1 is the channel number.
        For Each intIdx As Integer In clbCH.CheckedIndices
            If Loc_Month Then
                ' A result of 0 from the month reader means no data. Skip(1) drops element 0, so
                ' element g holds day g + 1, matching the (g + 1) axis label.
                If DoReadBeLinksFileECOMonthKWh(Loc_Date.Year, Loc_Date.Month, intIdx + 1, dblVal) = 0 Then Continue For
                dblVal = dblVal.Skip(1).ToArray()   '1日〜
            ElseIf DoReadBeLinksFileECOKWh(Loc_Date.Year, Loc_Date.Month, Loc_Date.Day, intIdx + 1, dblVal) <> 0 Then
                Continue For
            End If
            ' The name is "CH" plus the list text, for example "CH03" and the channel name.
            Loc_Names.Add("CH" & clbCH.Items(intIdx).ToString())
            Loc_Values.Add(dblVal)
        Next
        ' Repaints even when nothing was found, so an empty result also clears old bars.
        picGraph.Invalidate()
        Return Loc_Names.Count
    End Function

    Private Sub picGraph_Paint(sender As Object, e As PaintEventArgs) Handles picGraph.Paint
        Dim Fnt As New Font("MSゴシック", 9)
        Dim CharBrush As New SolidBrush(Color.FromArgb(180, 180, 180))
        Dim WakuPen As New Pen(Color.LightCyan, 1)
        Dim HasenPen As New Pen(Color.LightSlateGray, 1) With {.DashStyle = DashStyle.Dash}
        ' The plot area leaves 70 px on the left for scale labels, 35 px at the top for the legend
        ' and 25 px at the bottom for axis labels.
        Dim X1 As Integer = 70, X2 As Integer = picGraph.Width - 10, Y1 As Integer = 35, Y2 As Integer = picGraph.Height - 25

        e.Graphics.Clear(Color.Black)
        e.Graphics.DrawLine(WakuPen, X1, Y1 - 5, X1, Y2)
        e.Graphics.DrawLine(WakuPen, X1, Y2, X2, Y2)
        If Loc_Values.Count > 0 Then
            '目盛：6目盛で最大値が入る 1,2,5×10^n 刻み
            Dim dblMax As Double = Math.Max(0.01, Loc_Values.Max(Function(v) v.Max()))
            ' Starts the step at one decade below max/6. For a max of 25, 25/6 = 4.17 gives a unit
            ' of 1.
            Dim dblUnit As Double = 10 ^ Math.Floor(Math.Log10(dblMax / 6))
            Dim dblStep As Double = dblUnit * 10
            ' Tries 5, 2 and 1 in turn, and each one whose six steps still reach the max
            ' overwrites the step, so the smallest fitting multiple wins. For a max of 25: 5 × 6 =
            ' 30 fits, while 12 and 6 do not, so the step is 5 and the top is 30. For a max of 37
            ' none fit, so the step stays 10.
            For Each intM As Integer In {5, 2, 1}
                If dblUnit * intM * 6 >= dblMax Then dblStep = dblUnit * intM
            Next
            e.Graphics.DrawString("kWh", Fnt, CharBrush, 5, Y1 - 20)
            For ii As Integer = 1 To 6
                ' Integer division spaces the six gridlines evenly from the bottom edge to the top
                ' edge.
                Dim Y As Integer = Y2 - (Y2 - Y1) * ii \ 6
                e.Graphics.DrawLine(HasenPen, X1, Y, X2, Y)
                e.Graphics.DrawString((dblStep * ii).ToString("0.##"), Fnt, CharBrush, 5, Y - 6)
            Next

            '横軸：日は30分枠（3時間毎に目盛）、月は日（5日毎）。各枠にCHの棒を並べる
            Dim intGroups As Integer = Loc_Values(0).Length
            ' Each group gets an equal share of the width. Bars fill 80% of it, split across the
            ' series, with at least 1 px each. For example, 600 px over 48 groups is 12.5 px, and
            ' with 3 series each bar is Floor(10 / 3) = 3 px.
            Dim dblGW As Double = (X2 - X1) / intGroups
            Dim intBarW As Integer = Math.Max(1, CInt(Math.Floor(dblGW * 0.8 / Loc_Values.Count)))
            For g As Integer = 0 To intGroups - 1
                ' Bars start 10% into their group, which leaves a gap between groups.
                Dim intGX As Integer = X1 + CInt(dblGW * (g + 0.1))
                ' In the day view a tick falls every 6 slots, labelled g \ 2 hours, so slot 6
                ' shows 3:00. In the month view a tick falls every 5 days, labelled 1, 6, 11 and
                ' so on.
                If g Mod If(Loc_Month, 5, 6) = 0 Then
                    e.Graphics.DrawLine(HasenPen, intGX, Y1, intGX, Y2)
                    e.Graphics.DrawString(If(Loc_Month, (g + 1).ToString, (g \ 2).ToString & ":00"), Fnt, CharBrush, intGX, Y2 + 5)
                End If
                For s As Integer = 0 To Loc_Values.Count - 1
                    ' Heights scale to the top of the axis, dblStep × 6. Values of 0 or below draw
                    ' no bar.
                    Dim intH As Integer = CInt((Y2 - Y1) * Loc_Values(s)(g) / (dblStep * 6))
                    If intH > 0 Then
                        ' Colours repeat after ten series.
                        Using br As New SolidBrush(Loc_COL_SERIES(s Mod Loc_COL_SERIES.Length))
                            e.Graphics.FillRectangle(br, intGX + s * intBarW, Y2 - intH, intBarW, intH)
                        End Using
                    End If
                Next
            Next

            '凡例（CH名）
            Dim intLX As Integer = X1
            For s As Integer = 0 To Loc_Names.Count - 1
                Using br As New SolidBrush(Loc_COL_SERIES(s Mod Loc_COL_SERIES.Length))
                    e.Graphics.FillRectangle(br, intLX, 8, 12, 12)
                    e.Graphics.DrawString(Loc_Names(s), Fnt, br, intLX + 15, 6)
                End Using
                ' The next legend entry starts after the measured name plus 30 px.
                intLX += CInt(e.Graphics.MeasureString(Loc_Names(s), Fnt).Width) + 30
            Next
        End If
        ' Disposed by hand because these objects were not created in Using blocks.
        Fnt.Dispose()
        CharBrush.Dispose()
        WakuPen.Dispose()
        HasenPen.Dispose()
    End Sub

    Private Sub FrmEcoGraph_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        If DoGetData() = 0 Then
            ' The message depends on the view, matching what DoGetData tried to read.
            MsgBox(If(Loc_Month, Loc_NoDataMonth_Msg, Loc_NoData_Msg), MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If

        Me.Text = "CH Comparison Graph"
        Loc_NoData_Msg = "No data for the selected date."
        Loc_NoDataMonth_Msg = "No data for the selected month."
        rbDay.Text = "Day"
        rbMonth.Text = "Month"

        btnCancel.Text = "Exit"
        btnOK.Text = "Show"
    End Sub
End Class

' Stand-in for the demand controller's stored data (part of BeLinksController, see
' BeLinksController.vb): the eco energy per AC unit, the temperatures per temperature unit, the
' monthly demand per channel and the four histories. They are computed for any past day from the
' date (the same day always gives the same data): AC units and channels run at their rated power
' on weekdays 8:00-18:00 and at 15 % otherwise, with a ±10 % spread; temperatures follow the time
' of day. Formats: the top of src/ObbeVan/ModBeLinksFileECO.vb (requests E101GL, GTMD, GTRK;
' replies FD,line ... FE,count, or FN,name when there is no data).
Module ModControllerData
    Private ReadOnly Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
    Private Const C_NUMDMDCH As Integer = 20    'デマンドの CH は 20 固定

    Public Sub DoAnswerData(ByVal f() As String, ByVal tNow As Date, ByVal dblLoad As Double, ByVal intNumAC As Integer, ByVal reps As List(Of String))
        Dim lines As List(Of String) = Nothing
        Dim d As Date
        Select Case f(0)
            Case "E101GL"   '種別,CH,YYYYMMDD
                If f.Length >= 4 AndAlso Date.TryParseExact(f(3), "yyyyMMdd", Inv, Globalization.DateTimeStyles.None, d) AndAlso d < tNow.Date Then
                    Dim ch As Integer = CInt(Val(f(2)))
                    If ch >= 1 And ch <= intNumAC Then
                        If f(1) = "1" Then lines = DoEcoDay(d, ch)
                        If f(1) = "3" Then lines = DoTempDay(d, ch)
                    End If
                End If
            Case "GTMD"     'YYYYMM
                If f.Length >= 2 AndAlso Date.TryParseExact(f(1), "yyyyMM", Inv, Globalization.DateTimeStyles.None, d) AndAlso d < tNow.Date Then
                    lines = DoDemandMonth(d, tNow, dblLoad)
                End If
            Case "GTRK"     '1..4
                If f.Length >= 2 AndAlso Val(f(1)) >= 1 And Val(f(1)) <= 4 Then
                    lines = DoHistory(CInt(Val(f(1))), tNow, dblLoad, intNumAC)
                End If
        End Select
        If lines Is Nothing Then
            reps.Add("FN," & f(0))
            Exit Sub
        End If
        For Each s As String In lines
            reps.Add("FD," & s)
        Next
        reps.Add("FE," & lines.Count)
    End Sub

    Private Function DoRnd(ByVal d As Date, ByVal intKind As Integer, ByVal intNo As Integer) As Random
        Return New Random((d - #1/1/2000#).Days * 1000 + intKind * 100 + intNo)
    End Function

    '稼働率: 平日 8:00〜18:00 は 1、それ以外は 0.15
    Private Function DoProfile(ByVal d As Date, ByVal dblHour As Double) As Double
        If d.DayOfWeek = DayOfWeek.Saturday Or d.DayOfWeek = DayOfWeek.Sunday Or dblHour < 8 Or dblHour >= 18 Then Return 0.15
        Return 1
    End Function

    '30分枠ごとに 4 行 (+00/+07/+15/+22 分) の値を作る日毎ファイル
    Private Function DoDayFile(ByVal d As Date, ByVal ch As Integer, ByVal fnVal As Func(Of Double, Double)) As List(Of String)
        Dim lines As New List(Of String) From {d.ToString("yy/MM/dd", Inv)}
        For slot As Integer = 0 To 47
            Dim s As String = ch.ToString("00") & vbTab & (slot \ 2).ToString("00") & ":" & ((slot Mod 2) * 30).ToString("00")
            For q As Integer = 0 To 3
                s &= vbTab & Math.Max(0, Math.Min(9999, Math.Round(fnVal(slot / 2 + q * 0.125)))).ToString("0000")
            Next
            lines.Add(s)
        Next
        Return lines
    End Function

    'エコ: 7.5分間の電力量 0.01kWh (定格は BeLinksController の DoUnitPower と同じ 2〜3.5kW)
    Private Function DoEcoDay(ByVal d As Date, ByVal ch As Integer) As List(Of String)
        Dim rnd As Random = DoRnd(d, 1, ch)
        Dim kw As Double = 2 + (ch Mod 4) * 0.5
        Return DoDayFile(d, ch, Function(h) kw * DoProfile(d, h) * (0.9 + 0.2 * rnd.NextDouble()) * 0.125 * 100)
    End Function

    '温度: (値-1000)/10 ℃、15時に最高
    Private Function DoTempDay(ByVal d As Date, ByVal ch As Integer) As List(Of String)
        Dim rnd As Random = DoRnd(d, 3, ch)
        Dim dblBase As Double = 14 + 8 * Math.Sin((d.DayOfYear - 110) * 2 * Math.PI / 365) + ch * 0.5
        Return DoDayFile(d, ch, Function(h) 1000 + 10 * (dblBase + 5 * Math.Sin((h - 9) * 2 * Math.PI / 24) + 0.6 * rnd.NextDouble() - 0.3))
    End Function

    '月の CH 毎: 電力量 kWh、最大デマンド 0.1kW、その日 (今日より前の日まで)
    Private Function DoDemandMonth(ByVal m As Date, ByVal tNow As Date, ByVal dblLoad As Double) As List(Of String)
        Dim lines As New List(Of String)
        For ch As Integer = 1 To C_NUMDMDCH
            Dim kw As Double = dblLoad / C_NUMDMDCH * (0.5 + 0.25 * (ch Mod 5))
            Dim dblEnergy As Double = 0, dblMax As Double = 0, intMaxDay As Integer = 0
            Dim d As Date = m
            Do While d.Month = m.Month And d < tNow.Date
                Dim rnd As Random = DoRnd(d, 7, ch)
                For slot As Integer = 0 To 47
                    Dim p As Double = kw * DoProfile(d, slot / 2) * (0.9 + 0.2 * rnd.NextDouble())
                    dblEnergy += p * 0.5
                    If p > dblMax Then
                        dblMax = p
                        intMaxDay = d.Day
                    End If
                Next
                d = d.AddDays(1)
            Loop
            lines.Add(ch.ToString("0000") & Math.Round(dblEnergy).ToString("00000000") & Math.Round(dblMax * 10).ToString("000000") & intMaxDay.ToString("00") & ch.ToString("0000"))
        Next
        Return lines
    End Function

    '履歴 (1 デマンド警報 2 通信エラー 3 変更設定 4 電源): この30日、古い順
    Private Function DoHistory(ByVal n As Integer, ByVal tNow As Date, ByVal dblLoad As Double, ByVal intNumAC As Integer) As List(Of String)
        Dim ev As New List(Of KeyValuePair(Of Date, String))
        For iDay As Integer = -29 To 0
            Dim d As Date = tNow.Date.AddDays(iDay)
            Dim rnd As Random = DoRnd(d, 5, n)
            Dim t As Date = d.AddHours(9 + rnd.Next(8)).AddMinutes(rnd.Next(60)).AddSeconds(rnd.Next(60))
            Dim r As Double = rnd.NextDouble()
            Select Case n
                Case 1
                    If DoProfile(d, 12) = 1 And r < 0.5 Then
                        Dim lv As Integer = 1 + rnd.Next(3)
                        ev.Add(New KeyValuePair(Of Date, String)(t, "A" & lv & vbTab & (dblLoad * (1 + 0.08 * lv)).ToString("0000.0", Inv)))
                        ev.Add(New KeyValuePair(Of Date, String)(t.AddMinutes(12), "A0" & vbTab & (dblLoad * 0.95).ToString("0000.0", Inv)))
                    End If
                Case 2
                    If r < 0.25 Then
                        Dim u As String = (1 + rnd.Next(Math.Max(intNumAC, 1))).ToString("00")
                        ev.Add(New KeyValuePair(Of Date, String)(t, "E1" & vbTab & u))
                        ev.Add(New KeyValuePair(Of Date, String)(t.AddMinutes(3), "E0" & vbTab & u))
                    End If
                Case 3
                    If d.DayOfWeek = DayOfWeek.Monday Then
                        ev.Add(New KeyValuePair(Of Date, String)(t, "U1" & vbTab & {"TIME", "KISETU", "JUNJO", "KEIHOU", "YOUBI"}(rnd.Next(5))))
                    End If
                Case Else
                    If d.Day = 1 Or r < 0.1 Then
                        ev.Add(New KeyValuePair(Of Date, String)(d.AddHours(3).AddSeconds(rnd.Next(600)), "P0" & vbTab))
                        ev.Add(New KeyValuePair(Of Date, String)(d.AddHours(3).AddSeconds(700 + rnd.Next(600)), "P1" & vbTab))
                    End If
            End Select
        Next
        Return ev.Where(Function(e) e.Key <= tNow).Select(Function(e) e.Key.ToString("yyyy/MM/dd HH:mm:ss", Inv) & vbTab & e.Value).ToList()
    End Function
End Module

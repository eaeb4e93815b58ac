' Stand-in for the demand controller (Be-Links master unit) that ObbeVan watches over TCP/IP.
' Listens on 127.0.0.1 only:  mono BeLinksController.exe PORT [CHUUI KEIKAI GENKAI [LOAD [UNITS]]]
'   CHUUI/KEIKAI/GENKAI  alarm limits 1..3 in kW (default 300 350 400)
'   LOAD                 simulated load in kW (default 280), UNITS  number of AC units (default 10)
' It simulates the 30-minute demand period on its clock (PC clock + offset): the energy of the
' period grows with the load (±5 % wave over 5 minutes); demand = energy x 2, prediction = (energy
' + power x time left) x 2; the alarm level is the highest limit the prediction passes.
' Frames and formats are those written at the top of src/ObbeVan/ModBeLinksProtocol.vb:
' STX + NAME[,field...] + ETX, one reply frame (or more) per request. Each request and reply is
' printed on the console. Commands are added in DoAnswer (one Case per command name).
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module ModController
    Private Loc_Lock As New Object
    Private Loc_Limit() As Double = {0, 300, 350, 400}  '1 注意 2 警戒 3 限界 (kW)
    Private Loc_Load As Double = 280                    '模擬負荷 kW
    Private Loc_NumAC As Integer = 10                   '空調機の台数
    Private Loc_ClockOffset As TimeSpan = TimeSpan.Zero '親機の時計 = PC の時計 + offset
    Private Loc_PeriodStart As Date
    Private Loc_LastCalc As Date
    Private Loc_Energy As Double                        '時限の電力量 kWh
    Private Loc_AckLevel As Integer                     'ALMSTOP で止めた警報レベル
    Private Loc_LastALF As Integer
    Private Loc_Settings As New Dictionary(Of String, String)   '設定コマンドが残したもの

    Sub Main(ByVal args() As String)
        Dim iPort As Integer = CInt(args(0))
        For i As Integer = 1 To 3
            If args.Length > i Then Loc_Limit(i) = Val(args(i))
        Next
        If args.Length > 4 Then Loc_Load = Val(args(4))
        If args.Length > 5 Then Loc_NumAC = CInt(args(5))
        Dim lsn As New TcpListener(IPAddress.Loopback, iPort)
        lsn.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        lsn.Start()
        DoLog("listening on 127.0.0.1:" & iPort & " limits " & Loc_Limit(1) & "/" & Loc_Limit(2) & "/" & Loc_Limit(3) & " kW, load " & Loc_Load & " kW, " & Loc_NumAC & " AC units")
        Do
            Dim cl As TcpClient = lsn.AcceptTcpClient()
            Dim th As New Thread(Sub() DoServe(cl)) With {.IsBackground = True}
            th.Start()
        Loop
    End Sub

    Private Sub DoLog(ByVal sMsg As String)
        Try
            Console.WriteLine(Date.Now.ToString("HH:mm:ss.fff ") & sMsg)
        Catch ex As Exception
        End Try
    End Sub

    '1 接続: STX より前は捨て、STX..ETX ごとに応答する
    Private Sub DoServe(ByVal cl As TcpClient)
        DoLog("connected")
        Dim ns As NetworkStream = cl.GetStream()
        Dim buf(1023) As Byte
        Dim frame As New List(Of Byte)
        Dim inFrame As Boolean = False
        Try
            Do
                Dim n As Integer = ns.Read(buf, 0, buf.Length)
                If n <= 0 Then Exit Do
                For i As Integer = 0 To n - 1
                    If buf(i) = 2 Then
                        inFrame = True
                        frame.Clear()
                    ElseIf buf(i) = 3 And inFrame Then
                        inFrame = False
                        Dim sReq As String = Encoding.UTF8.GetString(frame.ToArray())
                        Dim reps As New List(Of String)
                        SyncLock Loc_Lock
                            DoLog("<- " & sReq)
                            DoAnswer(sReq, reps)
                        End SyncLock
                        For Each r As String In reps
                            DoLog("-> " & r)
                            Dim b() As Byte = Encoding.UTF8.GetBytes(Chr(2) & r & Chr(3))
                            ns.Write(b, 0, b.Length)
                        Next
                    ElseIf inFrame Then
                        frame.Add(buf(i))
                    End If
                Next
            Loop
        Catch ex As Exception
            DoLog("error: " & ex.Message)
        End Try
        cl.Close()
        DoLog("disconnected")
    End Sub

    ' Answers one request: reps gets the reply frame(s). Add a command here, one Case per name:
    ' a setting command keeps its data with reps.Add(DoKeep(f(0), sReq)) (ACK, query with GETSET).
    Private Sub DoAnswer(ByVal sReq As String, ByVal reps As List(Of String))
        Dim f() As String = sReq.Split(","c)
        Dim lv As Integer = DoSimulate()
        Select Case f(0)
            Case "GTDM"
                Dim alf As Integer = If(lv > Loc_AckLevel, lv, 0)
                If lv < Loc_AckLevel Then Loc_AckLevel = lv
                '警報が止んだら一度だけ S
                reps.Add(If(Loc_LastALF > 0 And alf = 0, "S,", "D,") & DoDemandFields(alf))
                Loc_LastALF = alf
            Case "ALMSTOP"
                Loc_AckLevel = lv
                reps.Add("S," & DoDemandFields(0))
            Case "E101RS"
                Dim sRep As String = "E101WS," & f(1)
                Dim dblTTL As Double = 0
                For u As Integer = 1 To Loc_NumAC
                    dblTTL += DoUnitPower(u, lv)
                Next
                For i As Integer = 2 To f.Length - 1
                    Dim u As Integer = CInt(Val(f(i)))
                    Dim w As Double = DoUnitPower(u, lv)
                    sRep &= "," & If(u > Loc_NumAC, 0, If(lv >= 2 And u Mod 3 = 0, 2, 1)) & "," & (w * 10).ToString("0")
                Next
                reps.Add(sRep & "," & (dblTTL * 10).ToString("0"))
            Case "E101RT"
                Dim sRep As String = "E101RT," & f(1)
                For i As Integer = 2 To f.Length - 1
                    Dim t As Double = 22 + (Val(f(i)) Mod 5) * 0.8 + 1.5 * Math.Sin(DoNow().TimeOfDay.TotalSeconds / 600 + Val(f(i)))
                    sRep &= "," & (t * 10).ToString("0")
                Next
                reps.Add(sRep)
            Case "E101GL", "GTMD", "GTRK"   '蓄積データ (ControllerData.vb)
                DoAnswerData(f, DoNow(), Loc_Load, Loc_NumAC, reps)
            Case "JGOY"         '時刻合わせ: 以後の応答の日付・時刻はこの時計
                Dim dt As Date
                If f.Length > 2 AndAlso Date.TryParseExact(f(1) & " " & f(2), "yyyy/MM/dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dt) Then
                    Loc_ClockOffset = dt - Date.Now
                    reps.Add(DoKeep(f(0), sReq))
                Else
                    reps.Add("NAK,JGOY,format")
                End If
            Case "E101XA", "AL2ON", "AL2PC", "JNJO", "KOKI", "YBEX", "YBDT", "KSTA", "KSTM", "KSPC"    '設定 (ModBeLinksProtocol の先頭)
                reps.Add(DoKeep(f(0), sReq))
            Case "SIMLOAD"      'この代替品だけのコマンド: 模擬負荷(kW)を変える
                Loc_Load = Val(f(1))
                reps.Add(DoKeep(f(0), sReq))
            Case "GETSET"       'この代替品だけのコマンド: 設定コマンドが残したものを返す
                If f.Length > 1 AndAlso Loc_Settings.ContainsKey(f(1)) Then
                    reps.Add("SET," & f(1) & "," & Loc_Settings(f(1)))
                Else
                    reps.Add("NAK,GETSET,none")
                End If
            Case Else
                reps.Add("NAK," & f(0) & ",unknown")
        End Select
    End Sub

    '設定コマンドのデータ(名前の後)を覚えてログに出し、ACK を返す
    Private Function DoKeep(ByVal sName As String, ByVal sReq As String) As String
        Loc_Settings(sName) = If(sReq.Length > sName.Length, sReq.Substring(sName.Length + 1), "")
        DoLog("kept " & sName & " = " & Loc_Settings(sName))
        Return "ACK," & sName
    End Function

    Private Function DoNow() As Date
        Return Date.Now + Loc_ClockOffset
    End Function

    Private Function DoPower(ByVal t As Date) As Double
        Return Loc_Load * (1 + 0.05 * Math.Sin(t.TimeOfDay.TotalSeconds * 2 * Math.PI / 300))
    End Function

    '時限の電力量を今まで積算し、予測値が超えた警報レベルを返す
    Private Function DoSimulate() As Integer
        Dim t As Date = DoNow()
        Dim ps As Date = t.Date.AddMinutes(Math.Floor(t.TimeOfDay.TotalMinutes / 30) * 30)
        If ps <> Loc_PeriodStart Or t < Loc_LastCalc Then
            If ps <> Loc_PeriodStart Then Loc_AckLevel = 0
            Loc_PeriodStart = ps
            Loc_LastCalc = ps
            Loc_Energy = 0
        End If
        Loc_Energy += DoPower(t) * (t - Loc_LastCalc).TotalHours
        Loc_LastCalc = t
        Dim lv As Integer = 0
        For i As Integer = 1 To 3
            If DoPredict() > Loc_Limit(i) Then lv = i
        Next
        Return lv
    End Function

    Private Function DoPredict() As Double
        Return (Loc_Energy + DoPower(Loc_LastCalc) * (Loc_PeriodStart.AddMinutes(30) - Loc_LastCalc).TotalHours) * 2
    End Function

    'ALM,ALF,VDM,VYS,ZAN,日付,時刻
    Private Function DoDemandFields(ByVal alf As Integer) As String
        Dim zan As Double = Math.Ceiling((Loc_PeriodStart.AddMinutes(30) - Loc_LastCalc).TotalMinutes)
        Return If(alf > 0, "A" & alf, "zz") & "," & alf & "," & (Loc_Energy * 20).ToString("0") & "," & _
               (DoPredict() * 10).ToString("0") & "," & zan & "," & Loc_LastCalc.ToString("yyyy/MM/dd,HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    '空調機 u の電力 kW (警戒以上では 3 台に 1 台をデマンド制御で止める)
    Private Function DoUnitPower(ByVal u As Integer, ByVal lv As Integer) As Double
        If u < 1 Or u > Loc_NumAC Or (lv >= 2 And u Mod 3 = 0) Then Return 0
        Return (2 + (u Mod 4) * 0.5) * DoPower(Loc_LastCalc) / Math.Max(Loc_Load, 1)
    End Function
End Module

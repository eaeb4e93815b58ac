' Stand-in for the power meter that ObbeVan polls in power-meter mode ([MYMODE] TYPE <> 0) with
' MEWTOCOL data-register reads. Serves a TCP stream on 127.0.0.1 only (join it to a serial pty with
' socat pty,raw,echo=0,link=/tmp/ttyPM tcp:127.0.0.1:PORT):
'   mono PowerMeter.exe PORT [LOAD [STATION [NOISE]]]
'   LOAD     simulated load in kW (default 280), with a ±5 % wave over 5 minutes
'   STATION  its station number (default 1); requests to other stations get no answer
'   NOISE    n > 0: every n-th reply has one data character changed on the line (default 0)
' Registers (the 30-minute demand period on the PC clock; 2-register values low word first):
'   DT200-201 demand of the period so far, 0.01 kW (energy of the period x 2)
'   DT202     remaining minutes of the period
'   DT203-204 predicted demand at the period's end, 0.01 kW ((energy + power x time left) x 2)
'   DT205-206 present power, 0.01 kW
' Request "%" + station(2) + "#RDD" + first(5) + last(5) + BCC(2) + CR; reply "%" + station +
' "$RD" + 4 hex characters per register (low byte, high byte) + BCC + CR; BCC = XOR of every
' character from "%" on, 2 hex digits. A request it cannot serve gets "%" + station + "!" + code
' + BCC + CR: 40 BCC error, 41 format error, 42 command not supported, 61 register out of range.
' Each request and reply is printed on the console.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module ModPowerMeter
    Private Const C_FIRSTREG As Integer = 200
    Private Const C_LASTREG As Integer = 206
    Private Loc_Load As Double = 280
    Private Loc_Station As Integer = 1
    Private Loc_Noise As Integer = 0
    Private Loc_ReplyCnt As Integer = 0
    Private Loc_Lock As New Object

    Sub Main(ByVal args() As String)
        Dim iPort As Integer = CInt(args(0))
        If args.Length > 1 Then Loc_Load = Val(args(1))
        If args.Length > 2 Then Loc_Station = CInt(args(2))
        If args.Length > 3 Then Loc_Noise = CInt(args(3))
        Dim lsn As New TcpListener(IPAddress.Loopback, iPort)
        lsn.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        lsn.Start()
        DoLog("listening on 127.0.0.1:" & iPort & " station " & Loc_Station & ", load " & Loc_Load & " kW, noise " & Loc_Noise)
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

    Private Function DoBCC(ByVal s As String) As String
        Dim b As Integer = 0
        For Each c As Char In s
            b = b Xor AscW(c)
        Next
        Return b.ToString("X2")
    End Function

    ' One connection: bytes before "%" are dropped, each "%"..CR request is answered.
    Private Sub DoServe(ByVal cl As TcpClient)
        DoLog("connected")
        Dim ns As NetworkStream = cl.GetStream()
        Dim buf(1023) As Byte
        Dim sReq As New StringBuilder
        Dim inFrame As Boolean = False
        Try
            Do
                Dim n As Integer = ns.Read(buf, 0, buf.Length)
                If n <= 0 Then Exit Do
                For i As Integer = 0 To n - 1
                    Dim c As Char = ChrW(buf(i) And &H7F)
                    If c = "%"c Then
                        inFrame = True
                        sReq.Length = 0
                    ElseIf c = vbCr And inFrame Then
                        inFrame = False
                        Dim sRep As String
                        SyncLock Loc_Lock
                            DoLog("<- %" & sReq.ToString())
                            sRep = DoAnswer("%" & sReq.ToString())
                        End SyncLock
                        If sRep <> "" Then
                            Dim b() As Byte = Encoding.ASCII.GetBytes(sRep & vbCr)
                            ns.Write(b, 0, b.Length)
                        End If
                    ElseIf inFrame Then
                        sReq.Append(c)
                    End If
                Next
            Loop
        Catch ex As Exception
            DoLog("error: " & ex.Message)
        End Try
        cl.Close()
        DoLog("disconnected")
    End Sub

    ' The reply to one request (without CR), "" when it is for another station.
    Private Function DoAnswer(ByVal sReq As String) As String
        If sReq.Length < 5 OrElse Not IsNumeric(sReq.Substring(1, 2)) Then Return DoReplyErr(41)
        Dim iStation As Integer = CInt(sReq.Substring(1, 2))
        If iStation <> Loc_Station Then
            DoLog("(station " & iStation & ": not mine)")
            Return ""
        End If
        Dim sBody As String = sReq.Substring(0, sReq.Length - 2)
        If DoBCC(sBody) <> sReq.Substring(sReq.Length - 2).ToUpper() Then Return DoReplyErr(40)
        If sBody.Substring(3) Like "[#]RD*" = False Then Return DoReplyErr(42)
        If sBody.Length <> 17 OrElse sBody.Substring(6) Like "D##########" = False Then Return DoReplyErr(41)
        Dim iFirst As Integer = CInt(sBody.Substring(7, 5))
        Dim iLast As Integer = CInt(sBody.Substring(12, 5))
        If iFirst < C_FIRSTREG OrElse iLast > C_LASTREG OrElse iFirst > iLast Then Return DoReplyErr(61)

        Dim reg() As Integer = DoRegisters()
        Dim sData As New StringBuilder
        For r As Integer = iFirst To iLast
            Dim v As Integer = reg(r - C_FIRSTREG)
            sData.Append((v And &HFF).ToString("X2") & ((v >> 8) And &HFF).ToString("X2"))
        Next
        Dim sRep As String = "%" & Loc_Station.ToString("00") & "$RD" & sData.ToString()
        sRep &= DoBCC(sRep)
        Dim sMemo As String = "  demand " & ((reg(0) + reg(1) * 65536) / 100).ToString("0.00") & " kW, " & reg(2) & " min, prediction " &
                              ((reg(3) + reg(4) * 65536) / 100).ToString("0.00") & " kW, power " & ((reg(5) + reg(6) * 65536) / 100).ToString("0.00") & " kW"
        Loc_ReplyCnt += 1
        If Loc_Noise > 0 AndAlso Loc_ReplyCnt Mod Loc_Noise = 0 Then
            '回線ノイズ: データ1文字が化ける (BCC は元のまま)
            Dim p As Integer = 6 + Loc_ReplyCnt Mod sData.Length
            sRep = sRep.Substring(0, p) & If(sRep(p) = "0"c, "1", "0") & sRep.Substring(p + 1)
            sMemo = "  (noise)"
        End If
        DoLog("-> " & sRep & sMemo)
        Return sRep
    End Function

    Private Function DoReplyErr(ByVal iCode As Integer) As String
        Dim sRep As String = "%" & Loc_Station.ToString("00") & "!" & iCode.ToString("00")
        sRep &= DoBCC(sRep)
        DoLog("-> " & sRep & "  (error " & iCode & ")")
        Return sRep
    End Function

    ' DT200..DT206 now, from the simulated load over the running 30-minute period.
    Private Function DoRegisters() As Integer()
        Dim tNow As Date = Date.Now
        Dim tStart As New Date(tNow.Year, tNow.Month, tNow.Day, tNow.Hour, If(tNow.Minute >= 30, 30, 0), 0)
        Dim s As Double = (tNow - tStart).TotalSeconds
        Dim w As Double = 2 * Math.PI / 300
        Dim dblPower As Double = Loc_Load * (1 + 0.05 * Math.Sin(w * s))
        Dim dblEnergy As Double = Loc_Load / 3600 * (s + 0.05 / w * (1 - Math.Cos(w * s)))    'kWh
        Dim dblLeft As Double = 1800 - s
        Dim iDemand As Integer = CInt(dblEnergy * 2 * 100)
        Dim iPredict As Integer = CInt((dblEnergy + dblPower * dblLeft / 3600) * 2 * 100)
        Dim iPower As Integer = CInt(dblPower * 100)
        Return {iDemand And &HFFFF, iDemand >> 16, CInt(Math.Ceiling(dblLeft / 60)),
                iPredict And &HFFFF, iPredict >> 16, iPower And &HFFFF, iPower >> 16}
    End Function
End Module

'====================================================================================================
' 設定ファイル（INI）の読込み
'
' CONTROL.INI (GC_CONTROL_INIFILE, G_MyPath\CONTROL.INI) — 子機と制御の設定。nn = 01..89 (GC_NumKOKIMax)
'   [KOKI]      EXISTnn = 1/0   空調子機 nn が有る            -> G_KOKI_ExistFlag(nn)
'   [ONDOKOKI]  EXISTnn = 1/0   温度子機 nn が有る            -> G_ONDOKOKI_ExistFlag(nn)
'   [JUNJO]     ORDERnn = 子機番号  nn 番目に制御する子機 (0=無し) -> G_JUNJO_ORDER(nn)
'   [KUUCHOUKI] CTLnn   = 1/0   空調子機 nn をデマンド制御する -> G_KUUCHOUKI_CTL(nn)
'   [KEIHOU]    ONOFnn  = 1/0   子機 nn に警報制御を掛ける     -> G_KEIHOU_ONOF(nn)
'               RATE1..RATE3 = 0..100  警報 注意/警戒/限界 の制御率(%) -> G_KEIHOU_RATE(1..3)
'   [YOUBI]     EXEd = 1/0, STARTd / ENDd = HHMM, RATEd = 0..100  曜日 d (0 日..6 土) の曜日制御
'               -> G_YOUBI_EXE(d), G_YOUBI_START(d), G_YOUBI_END(d), G_YOUBI_RATE(d)
'   [KISETU]    MONTHm = 1..3   月 m (1..12) の季節 1 夏季/2 中間期/3 冬季 -> G_KISETU_MONTH(m)
'               STARTsb / ENDsb = HHMM, RATEsb = 0..100  季節 s (1..3) の時間帯 b (1..3) と制御率(%)
'               -> G_KISETU_START(i), G_KISETU_END(i), G_KISETU_RATE(i)  i = (s-1)*3 + (b-1)
' 書込み (DoSave...) は設定画面の登録が呼ぶ。キーの形は読込みと同じ。
'
' PROTOCOL.INI (GC_PROTOCOL_INIFILE) — コントローラとの通信条件
'   [COMMSELECT] TCP = 1 TCP/IP, 0 RS232C                   -> G_TCP
'   [TCPIP]      IP, PORT                                   -> G_IP00, G_PORT00
'   [RS232C]     GOUKKINO (号機No), COMPORT, BAUDRATE, DATABITS,
'                PARITY (一覧の番号 0 NONE/1 ODD/2 EVEN), STOPBITS (個数 1/2)  FrmBaseInfSet2 が書く形
'
' 無いキーは今の値のまま（既定値として今の値を渡す）。
'====================================================================================================
Imports System.IO.Ports

''' <summary>
''' Every reader in this module and in clsSETTEIFileOpe passes the current value as the INI default,
''' so these initial values stay in force for any key the file lacks.
''' </summary>
Module ModSETTEIFile
    Public Const GC_PROTOCOL_INIFILE As String = "PROTOCOL.INI"

    ''' <summary>
    ''' Declared with upper bound GC_NumKOKIMax, so indexes 0..GC_NumKOKIMax exist; the per-unit
    ''' loops use only 1..GC_NumKOKIMax and leave index 0 unused.
    ''' </summary>
    Public G_JUNJO_ORDER(GC_NumKOKIMax) As Integer
    Public G_KUUCHOUKI_CTL(GC_NumKOKIMax) As Integer
    Public G_KEIHOU_ONOF(GC_NumKOKIMax) As Integer
    ''' <summary>
    ''' Only indexes 1..3 (注意/警戒/限界) are read and written; index 0 is never touched.
    ''' </summary>
    Public G_KEIHOU_RATE(3) As Integer
    Public G_YOUBI_EXE(6) As Integer
    ''' <summary>
    ''' Times are HHMM integers, so 900 means 09:00; they are saved as "0900" and Val reads that
    ''' back as 900.
    ''' </summary>
    Public G_YOUBI_START() As Integer = {900, 900, 900, 900, 900, 900, 900}
    Public G_YOUBI_END() As Integer = {1700, 1700, 1700, 1700, 1700, 1700, 1700}
    Public G_YOUBI_RATE(6) As Integer
    ''' <summary>
    ''' Index 0 is a placeholder so month m is index m; the defaults give Dec–Mar season 3, Apr–Jun
    ''' and Oct–Nov season 2, Jul–Sep season 1.
    ''' </summary>
    Public G_KISETU_MONTH() As Integer = {0, 3, 3, 3, 2, 2, 2, 1, 1, 1, 2, 2, 3}
    ''' <summary>
    ''' Nine slots, three bands per season at index (s-1)*3+(b-1); for example, season 2 band 3 is
    ''' index 5, default 1700–2200.
    ''' </summary>
    Public G_KISETU_START() As Integer = {900, 1300, 1700, 900, 1300, 1700, 900, 1300, 1700}
    Public G_KISETU_END() As Integer = {1200, 1700, 2200, 1200, 1700, 2200, 1200, 1700, 2200}
    Public G_KISETU_RATE(8) As Integer

    ' With ModSETTEIFileOpe ... (ModMain.Init) は式を要するので、オブジェクトとして置く
    Public ModSETTEIFileOpe As New clsSETTEIFileOpe

    ' グラフの目盛り ([GRAPH] DMDSCALE、InitDefault が読む) を GC_GRAPH_MEMORISCALE_MIN..MAX に収める。範囲外は既定値
    Public Sub DoReadChartIni()
        If G_Graph1Scale < GC_GRAPH_MEMORISCALE_MIN Or G_Graph1Scale > GC_GRAPH_MEMORISCALE_MAX Then
            G_Graph1Scale = GC_GRAPH_MEMORISCALE_DEF
        End If
    End Sub

    Public Sub DoReadCommSelect()
        Dim sIni As String = G_MyPath & "\" & GC_PROTOCOL_INIFILE
        Dim sSEC As String = "COMMSELECT"
        ' Any nonzero number selects TCP/IP, and text that Val cannot read gives 0, which selects
        ' RS232C; the default is the current flag written as "1" or "0".
        G_TCP = (Val(KSPDoGetIniString(sSEC, "TCP", IIf(G_TCP, "1", "0"), sIni)) <> 0)

        sSEC = "TCPIP"
        G_IP00 = KSPDoGetIniString(sSEC, "IP", G_IP00, sIni)
        ' Val stops at the first non-numeric character, so "502x" becomes 502, and CInt rounds a
        ' fractional value.
        G_PORT00 = CInt(Val(KSPDoGetIniString(sSEC, "PORT", G_PORT00.ToString, sIni)))

        sSEC = "RS232C"
        G_GOUKINo = CInt(Val(KSPDoGetIniString(sSEC, "GOUKKINO", G_GOUKINo.ToString, sIni)))
        G_ConnectRS232C_Port = KSPDoGetIniString(sSEC, "COMPORT", G_ConnectRS232C_Port, sIni)
        G_RS232CBaudRate = CInt(Val(KSPDoGetIniString(sSEC, "BAUDRATE", G_RS232CBaudRate.ToString, sIni)))
        G_RS232CDataBits = CInt(Val(KSPDoGetIniString(sSEC, "DATABITS", G_RS232CDataBits.ToString, sIni)))
        ' The "-1" default matches no Case, so a missing PARITY or any number other than 0..2
        ' leaves G_RS232CParity unchanged.
        Select Case Val(KSPDoGetIniString(sSEC, "PARITY", "-1", sIni))
            Case 0
                G_RS232CParity = Parity.None
            Case 1
                G_RS232CParity = Parity.Odd
            Case 2
                G_RS232CParity = Parity.Even
        End Select
        ' As with parity, a missing key or a count other than 1 or 2 keeps the current
        ' G_RS232CStopBits.
        Select Case Val(KSPDoGetIniString(sSEC, "STOPBITS", "-1", sIni))
            Case 1
                G_RS232CStopBits = StopBits.One
            Case 2
                G_RS232CStopBits = StopBits.Two
        End Select
    End Sub
End Module

''' <summary>
''' All methods work on CONTROL.INI in G_MyPath, reading into or writing from the ModSETTEIFile
''' globals; each Save writes exactly the key names its matching Read uses, so a save followed by a
''' read gives back the same values.
''' </summary>
Public Class clsSETTEIFileOpe

    ''' <summary>
    ''' The path is rebuilt on every call, so it always follows the current G_MyPath.
    ''' </summary>
    Private Function DoIniPath() As String
        Return G_MyPath & "\" & GC_CONTROL_INIFILE
    End Function

    ' [sSEC] sKEYnn (nn = 01..GC_NumKOKIMax) を Flag(nn) に読む
    Private Sub DoReadPerKOKI(ByVal sSEC As String, ByVal sKEY As String, ByVal Flag() As Integer)
        Dim sIni As String = DoIniPath()
        For nn As Integer = 1 To GC_NumKOKIMax
            ' The key is the name plus a two-digit number, so "EXIST" with nn 7 is "EXIST07"; a
            ' missing key returns the current Flag(nn), so the value stays as it was.
            Flag(nn) = CInt(Val(KSPDoGetIniString(sSEC, sKEY & nn.ToString("00"), Flag(nn).ToString, sIni)))
        Next
    End Sub

    ' Flag(nn) を [sSEC] sKEYnn (nn = 01..GC_NumKOKIMax) に書く
    Private Sub DoSavePerKOKI(ByVal sSEC As String, ByVal sKEY As String, ByVal Flag() As Integer)
        Dim sIni As String = DoIniPath()
        For nn As Integer = 1 To GC_NumKOKIMax
            ' Every slot 1..GC_NumKOKIMax is written, zeros included, so after a save the section
            ' holds the full set of keys.
            KSPDoSetIniString(sSEC, sKEY & nn.ToString("00"), Flag(nn).ToString, sIni)
        Next
    End Sub

    Public Sub DoReadKOKIExistFlag()
        DoReadPerKOKI("KOKI", "EXIST", G_KOKI_ExistFlag)
    End Sub

    Public Sub DoReadONDOKOKIExistFlag()
        DoReadPerKOKI("ONDOKOKI", "EXIST", G_ONDOKOKI_ExistFlag)
    End Sub

    Public Sub DoReadJUNJOControl()
        DoReadPerKOKI("JUNJO", "ORDER", G_JUNJO_ORDER)
    End Sub

    Public Sub DoReadKUUCHOUKIControl()
        DoReadPerKOKI("KUUCHOUKI", "CTL", G_KUUCHOUKI_CTL)
    End Sub

    Public Sub DoReadKEIHOUControl()
        DoReadPerKOKI("KEIHOU", "ONOF", G_KEIHOU_ONOF)
        Dim sIni As String = DoIniPath()
        ' The rate keys are RATE1..RATE3 with no zero padding, unlike the per-unit keys.
        For ii As Integer = 1 To 3
            G_KEIHOU_RATE(ii) = CInt(Val(KSPDoGetIniString("KEIHOU", "RATE" & ii.ToString, G_KEIHOU_RATE(ii).ToString, sIni)))
        Next
    End Sub

    Public Sub DoSaveKOKIExistFlag()
        DoSavePerKOKI("KOKI", "EXIST", G_KOKI_ExistFlag)
    End Sub

    Public Sub DoSaveONDOKOKIExistFlag()
        DoSavePerKOKI("ONDOKOKI", "EXIST", G_ONDOKOKI_ExistFlag)
    End Sub

    Public Sub DoSaveJUNJOControl()
        DoSavePerKOKI("JUNJO", "ORDER", G_JUNJO_ORDER)
    End Sub

    Public Sub DoSaveKUUCHOUKIControl()
        DoSavePerKOKI("KUUCHOUKI", "CTL", G_KUUCHOUKI_CTL)
    End Sub

    Public Sub DoSaveKEIHOUControl()
        DoSavePerKOKI("KEIHOU", "ONOF", G_KEIHOU_ONOF)
        For ii As Integer = 1 To 3
            KSPDoSetIniString("KEIHOU", "RATE" & ii.ToString, G_KEIHOU_RATE(ii).ToString, DoIniPath())
        Next
    End Sub

    ''' <summary>
    ''' Day keys use the single digit d, EXE0..EXE6, with 0 as Sunday.
    ''' </summary>
    Public Sub DoReadYOUBIControl()
        Dim sIni As String = DoIniPath()
        For d As Integer = 0 To 6
            G_YOUBI_EXE(d) = CInt(Val(KSPDoGetIniString("YOUBI", "EXE" & d, G_YOUBI_EXE(d).ToString, sIni)))
            G_YOUBI_START(d) = CInt(Val(KSPDoGetIniString("YOUBI", "START" & d, G_YOUBI_START(d).ToString, sIni)))
            G_YOUBI_END(d) = CInt(Val(KSPDoGetIniString("YOUBI", "END" & d, G_YOUBI_END(d).ToString, sIni)))
            G_YOUBI_RATE(d) = CInt(Val(KSPDoGetIniString("YOUBI", "RATE" & d, G_YOUBI_RATE(d).ToString, sIni)))
        Next
    End Sub

    Public Sub DoSaveYOUBIControl()
        Dim sIni As String = DoIniPath()
        For d As Integer = 0 To 6
            KSPDoSetIniString("YOUBI", "EXE" & d, G_YOUBI_EXE(d).ToString, sIni)
            ' The "0000" format pads times, so 900 is stored as "0900".
            KSPDoSetIniString("YOUBI", "START" & d, G_YOUBI_START(d).ToString("0000"), sIni)
            KSPDoSetIniString("YOUBI", "END" & d, G_YOUBI_END(d).ToString("0000"), sIni)
            KSPDoSetIniString("YOUBI", "RATE" & d, G_YOUBI_RATE(d).ToString, sIni)
        Next
    End Sub

    Public Sub DoReadKISETUControl()
        Dim sIni As String = DoIniPath()
        For m As Integer = 1 To 12
            G_KISETU_MONTH(m) = CInt(Val(KSPDoGetIniString("KISETU", "MONTH" & m, G_KISETU_MONTH(m).ToString, sIni)))
        Next
        For i As Integer = 0 To 8
            ' sb joins the season digit and the band digit: for i = 4, 4\3+1 = 2 and 4 Mod 3+1 =
            ' 2, giving "22"; for i = 8 it gives "33".
            Dim sb As String = (i \ 3 + 1) & (i Mod 3 + 1)
            G_KISETU_START(i) = CInt(Val(KSPDoGetIniString("KISETU", "START" & sb, G_KISETU_START(i).ToString, sIni)))
            G_KISETU_END(i) = CInt(Val(KSPDoGetIniString("KISETU", "END" & sb, G_KISETU_END(i).ToString, sIni)))
            G_KISETU_RATE(i) = CInt(Val(KSPDoGetIniString("KISETU", "RATE" & sb, G_KISETU_RATE(i).ToString, sIni)))
        Next
    End Sub

    Public Sub DoSaveKISETUControl()
        Dim sIni As String = DoIniPath()
        For m As Integer = 1 To 12
            KSPDoSetIniString("KISETU", "MONTH" & m, G_KISETU_MONTH(m).ToString, sIni)
        Next
        For i As Integer = 0 To 8
            ' This is the same formula the read uses, so the saved keys match the ones
            ' DoReadKISETUControl looks up.
            Dim sb As String = (i \ 3 + 1) & (i Mod 3 + 1)
            KSPDoSetIniString("KISETU", "START" & sb, G_KISETU_START(i).ToString("0000"), sIni)
            KSPDoSetIniString("KISETU", "END" & sb, G_KISETU_END(i).ToString("0000"), sIni)
            KSPDoSetIniString("KISETU", "RATE" & sb, G_KISETU_RATE(i).ToString, sIni)
        Next
    End Sub

End Class

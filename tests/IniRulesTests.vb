Imports ObbeVan

Public Class IniRulesTests
    ' PROTOCOL.INI as FrmBaseInfSet2 writes it (PARITY list index, STOPBITS count, GOUKKINO), the
    ' link type and address; a missing key keeps the value in force.
    <Fact>
    Public Sub CommSelect_ReadsLinkAndRS232CAsWritten_MissingKeepsValue()
        Using Files As New AppFilesBackup()
            G_MyPath = KSPMyAppDir()
            Dim sIni As String = G_MyPath & "\" & GC_PROTOCOL_INIFILE
            ' With the file removed, the first read finds no keys at all, so the values set in
            ' memory just before must survive it.
            File.Delete(sIni)
            G_IP00 = "127.0.0.1" : G_PORT00 = 5000 : G_TCP = True : G_RS232CParity = IO.Ports.Parity.None
            DoReadCommSelect()
            Assert.Equal("127.0.0.1", G_IP00)
            Assert.Equal(5000, G_PORT00)
            Assert.True(G_TCP)
            Assert.Equal(IO.Ports.Parity.None, G_RS232CParity)
            ' PARITY and STOPBITS hold numbers of the System.IO.Ports enums: parity 2 is Even
            ' (None 0, Odd 1), stop bits 2 is Two.
            For Each kv In {({"COMMSELECT", "TCP", "0"}), ({"TCPIP", "PORT", "6001"}), ({"RS232C", "GOUKKINO", "7"}), ({"RS232C", "COMPORT", "/dev/ttyS1"}),
                            ({"RS232C", "BAUDRATE", "9600"}), ({"RS232C", "DATABITS", "7"}), ({"RS232C", "PARITY", "2"}), ({"RS232C", "STOPBITS", "2"})}
                KSPDoSetIniString(kv(0), kv(1), kv(2), sIni)
            Next
            DoReadCommSelect()
            Assert.False(G_TCP)
            Assert.Equal(6001, G_PORT00)
            Assert.Equal(7, G_GOUKINo)
            Assert.Equal("/dev/ttyS1", G_ConnectRS232C_Port)
            Assert.Equal(9600, G_RS232CBaudRate)
            Assert.Equal(7, G_RS232CDataBits)
            Assert.Equal(IO.Ports.Parity.Even, G_RS232CParity)
            Assert.Equal(IO.Ports.StopBits.Two, G_RS232CStopBits)
            ' A second round checks the other values: parity 1 is Odd, stop bits 1 is One.
            KSPDoSetIniString("RS232C", "PARITY", "1", sIni)
            KSPDoSetIniString("RS232C", "STOPBITS", "1", sIni)
            DoReadCommSelect()
            Assert.Equal(IO.Ports.Parity.Odd, G_RS232CParity)
            Assert.Equal(IO.Ports.StopBits.One, G_RS232CStopBits)
            ' These globals are shared, so the link settings are put back for other tests.
            G_TCP = True : G_PORT00 = 5000
        End Using
    End Sub

    ' CONTROL.INI: one key per slave unit (01..89) and the three alarm rates; the graph scale
    ' outside its limits falls back to the default.
    <Fact>
    Public Sub ControlIni_PerUnitKeysAndRates_ChartScaleLimits()
        Using Files As New AppFilesBackup()
            G_MyPath = KSPMyAppDir()
            Dim sIni As String = G_MyPath & "\" & GC_CONTROL_INIFILE
            File.Delete(sIni)
            KSPDoSetIniString("KOKI", "EXIST03", "1", sIni)
            KSPDoSetIniString("ONDOKOKI", "EXIST89", "1", sIni)
            KSPDoSetIniString("JUNJO", "ORDER01", "3", sIni)
            KSPDoSetIniString("KUUCHOUKI", "CTL03", "1", sIni)
            KSPDoSetIniString("KEIHOU", "ONOF03", "1", sIni)
            ' The rate key carries no zero padding, unlike the per-unit keys such as ONOF03.
            KSPDoSetIniString("KEIHOU", "RATE3", "80", sIni)
            Array.Clear(G_KOKI_ExistFlag, 0, G_KOKI_ExistFlag.Length)
            ' Flag 4 is set in memory but has no key, so it shows whether a missing key keeps its
            ' value.
            G_KOKI_ExistFlag(4) = 1
            With ModSETTEIFileOpe
                .DoReadKOKIExistFlag() : .DoReadONDOKOKIExistFlag() : .DoReadJUNJOControl() : .DoReadKUUCHOUKIControl() : .DoReadKEIHOUControl()
            End With
            ' Indexes 0 to 4: index 3 comes from EXIST03, index 4 is the value set before the read
            ' and kept, and the rest stay 0.
            Assert.Equal({0, 0, 0, 1, 1}, G_KOKI_ExistFlag.Take(5).ToArray())
            Assert.Equal(1, G_ONDOKOKI_ExistFlag(89))
            Assert.Equal(3, G_JUNJO_ORDER(1))
            Assert.Equal(1, G_KUUCHOUKI_CTL(3))
            Assert.Equal(1, G_KEIHOU_ONOF(3))
            Assert.Equal(80, G_KEIHOU_RATE(3))
            ' Cleared again so the flags do not carry over into other tests.
            Array.Clear(G_KOKI_ExistFlag, 0, G_KOKI_ExistFlag.Length)
            ' One step below the minimum and one above the maximum both fall back to the default.
            For Each intScale As Integer In {GC_GRAPH_MEMORISCALE_MIN - 1, GC_GRAPH_MEMORISCALE_MAX + 1}
                G_Graph1Scale = intScale
                DoReadChartIni()
                Assert.Equal(GC_GRAPH_MEMORISCALE_DEF, G_Graph1Scale)
            Next
            ' The maximum itself is kept, so the upper limit counts as inside the range.
            G_Graph1Scale = GC_GRAPH_MEMORISCALE_MAX
            DoReadChartIni()
            Assert.Equal(GC_GRAPH_MEMORISCALE_MAX, G_Graph1Scale)
        End Using
    End Sub
End Class

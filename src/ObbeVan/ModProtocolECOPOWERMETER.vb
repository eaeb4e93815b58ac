''' <summary>
''' Turns a stream of received bytes into power-meter readings: a frame starts at '%', is collected
''' until a carriage return, and is then checked for length, BCC and a '$' marker at index 2. A
''' valid frame is copied to a save buffer, read as text, and decoded from two-character hex pairs
''' into four scaled values. The values are queued as one comma-separated record headed by
''' GC_ECOPWMETER_HEADER. Bytes must be fed one at a time to DoAnalyzeRcv1Proc_POWERMETER, and the
''' module-level phase, receive buffer, byte count and BCC accumulator carry state between calls.
''' DoProtocol_ClearProc resets all of this state, while DoInitPowerMeter loads register settings
''' from an INI file.
''' </summary>
Module ModProtocolECOPOWERMETER

    Public Const GC_Protocol_Phase_IDLE = 0
    Public Const GC_Protocol_Phase_PWMETER_WAITETX = 2
    Public Const GC_Protocol_Phase_PWMETER_WAITBCC = 3
    Public Const GC_Protocol_Phase_ECOKPER_WAITCR = 102
    Public Const GC_Protocol_Phase_PANAWAITTERM = 201
    Public Const GC_Protocol_Phase_ERR = 9998
    Public Const GC_Protocol_Phase_END = 9999

    Public Const GC_ECOKEEPER_POWERMETER_HEADER_Length = 12
    Public Const GC_ErrString = "$$$$$$$$$$$$"

    Public Const GC_ECOKEEPER_HEADER = "#ECOKEEPER##"
    Public Const GC_POWERMETER_HEADER = "#POWERMETER#"


    Public Const GC_ECOPWMETER_HEADER = "#ECOPWMETER#"

    Public Const GC_PWMETER_NUMADR = 4

    Public G_Protocol_ErrFlag As Integer = 0
    Public G_Protocol_MEWTOCOL_BCC As Integer = 0
    Public G_Protocol_Phase As Integer = 0

    Public G_PowerMeter_Select As Integer = 0

    Public G_PowerMeter_StartAdr(GC_PWMETER_NUMADR) As Integer
    Public G_PowerMeter_DataLeng(GC_PWMETER_NUMADR) As Integer
    Public G_PWMeter_NumAdr As Integer = 0
    Public G_PowrMeterSndPnt As Integer = 0

    Public GC_Protocol_MEWTOCOL_MaxRcvData As Integer = 1024
    ''' <summary>
    ''' The declared upper bound gives 1025 elements, but DoSetRcvDataToRcvBuff stops storing at a
    ''' count of 1024, so index 1024 is never filled by received data.
    ''' </summary>
    Public G_Protocol_MEWTOCOLRcvData(GC_Protocol_MEWTOCOL_MaxRcvData) As Byte
    Public G_Protocol_MEWTOCOLRcvDataCnt As Integer = 0

    ''' <summary>
    ''' Holds a copy of a checked frame; DoSaveMEWTOCOLData appends at
    ''' G_Protocol_MEWTOCOLSavDataCnt, so that count must be 0 for a frame to start at index 0.
    ''' </summary>
    Public G_Protocol_MEWTOCOLSavData(GC_Protocol_MEWTOCOL_MaxRcvData) As Byte
    Public G_Protocol_MEWTOCOLSavDataCnt As Integer = 0

    Private Const C_ECOPOWERMETER_1WORDLEN = 4
    Public Const GC_ECOPOWERMETER_MAXDT = 4

    Public Const GC_ECOPOWERMETER_MINDATALEN = 30

    ''' <summary>
    ''' Used from index 1 up to GC_ECOPOWERMETER_MAXDT by DoPanaPowerMeter_StoreData; index 0 is
    ''' only cleared.
    ''' </summary>
    Public G_EcoPowerMeter(GC_ECOPOWERMETER_MAXDT) As Double
    Public G_EcoPowerMeterCnt As Integer = 0

    Public G_GOUKINo As Integer = 1

    Public G_EcoPowerMeter_StartReg As Integer = 200
    Public G_EcoPowerMeter_RegLen As Integer = 7
    ''' <summary>
    ''' Multiplier for the second 16-bit word in DoPanaPowerMeter_StoreData, which places that word
    ''' above the first.
    ''' </summary>
    Const C_16BITSVAL As Double = 65536

    Private Loc_ResultCode(2) As Byte
    Private Loc_ResultCodePnt As Integer = 0

    Private Const C_EcoPowerMeterValueMaxNum As Integer = 10
    Private Const C_ECOPOWERMETER_RESLOC = 2

    ''' <summary>
    ''' Read cursor into the frame text, shared by successive DoRetEcoPowerMeterData_Sub calls; each
    ''' call advances it, so the order of those calls fixes which hex characters each value uses.
    ''' </summary>
    Private intPnt As Integer
    ''' <summary>
    ''' One-based list of decoded values; DoRetEcoPowerMeterData fills indices 1 to 4 and records
    ''' the count in Loc_EcoPowerMeterValueNum.
    ''' </summary>
    Private Loc_EcoPowerMeterValue(C_EcoPowerMeterValueMaxNum) As Double
    Private Loc_EcoPowerMeterValueNum As Integer = 0


    Sub DoInitPowerMeter()

        Dim sFileName As String
        Dim sGyo As String

        sFileName = G_MyPath & "\" & "ECOPOWERMETER.INI"
        sGyo = "REGISTER"


        ' The current value is passed as the INI default, so a missing key keeps the built-in 200
        ' or 7, and Val turns the returned text into a number.
        G_EcoPowerMeter_StartReg = Val(KSPDoGetIniString(sGyo, "STARTADR", G_EcoPowerMeter_StartReg.ToString, sFileName))
        G_EcoPowerMeter_RegLen = Val(KSPDoGetIniString(sGyo, "LEN", G_EcoPowerMeter_RegLen.ToString, sFileName))

    End Sub

    '	ANALYZE PROTOCOL 1 BYTE
    Sub DoAnalyzeRcv1Proc_POWERMETER(ByVal b1Chr As Byte)

        ' A '%' always restarts a frame, even in the middle of another one: the counters and BCC
        ' are cleared first, and then the '%' is fed into the BCC but is not stored in the receive
        ' buffer.
        If (b1Chr = Asc("%")) Then
            DoProtocol_ClearProc2()
            DoCalcMEWTOCOLBCC(b1Chr)
            G_Protocol_Phase = GC_Protocol_Phase_PANAWAITTERM
            Exit Sub
        End If

        ' Without a preceding '%', the phase is below GC_Protocol_Phase_PANAWAITTERM and stray
        ' bytes are dropped; END and ERR are higher, so their bytes pass on but match no case in
        ' DoProtocol_Rcv1Proc_ECOPOWERMETER.
        If G_Protocol_Phase < GC_Protocol_Phase_PANAWAITTERM Then
            G_Protocol_Phase = GC_Protocol_Phase_IDLE
            Exit Sub
        End If

        DoProtocol_Rcv1Proc_ECOPOWERMETER(b1Chr)

    End Sub

    Sub DoProtocol_Rcv1Proc_ECOPOWERMETER(ByVal b1Chr As Byte)

        Dim iRetCode As Integer = 0
        Dim iRcvLen As Integer = 0
        Dim iRcvBcc As Integer = 0
        Dim StPnt As Integer

        Dim sDT As String
        Dim sRcv As String
        Dim iLoop As Integer

        'recup 1 line phase
        Select Case G_Protocol_Phase

            Case GC_Protocol_Phase_PANAWAITTERM
                ' A carriage return ends the frame, and it is not stored; the phase goes to END,
                ' so any later bytes are ignored until the next '%'.
                If (b1Chr = 13) Then

                    ModBeLinksProtocol.G_BeLinksConnectFlag = 1

                    G_Protocol_Phase = GC_Protocol_Phase_END

                    ' Seven stored bytes are taken as frame overhead, and the rest must be a whole
                    ' number of 4-byte words; for example, 39 stored bytes give 32, which passes,
                    ' while 41 give 34 and fail with code 2.
                    iRcvLen = G_Protocol_MEWTOCOLRcvDataCnt - 7
                    If iRcvLen < C_ECOPOWERMETER_1WORDLEN Then
                        iRetCode = 1
                    ElseIf (iRcvLen Mod C_ECOPOWERMETER_1WORDLEN) <> 0 Then
                        iRetCode = 2
                    Else

                        ' The last two stored bytes are read as the received BCC, and
                        ' DoCalcMEWTOCOLBCCAll is given the position just before them to produce
                        ' the value compared against it.
                        StPnt = G_Protocol_MEWTOCOLRcvDataCnt - 2
                        iRcvBcc = DoMEWTOCOL_Get1Word16(StPnt)
                        ModMEWTOCOL.DoCalcMEWTOCOLBCCAll(StPnt)
                        If iRcvBcc <> G_Protocol_MEWTOCOL_BCC Then
                            iRetCode = 3
                            Exit Select
                        End If
                        ' Index 2 is the third byte after the '%', because the '%' itself was
                        ' never stored.
                        If G_Protocol_MEWTOCOLRcvData(C_ECOPOWERMETER_RESLOC) <> Asc("$") Then
                            iRetCode = 4
                            Exit Select
                        End If

                        DoSaveMEWTOCOLData(G_Protocol_MEWTOCOLRcvDataCnt)
                        sRcv = DoPanaPowerMeter_Sav2Str(G_Protocol_MEWTOCOLSavDataCnt)
                        iRetCode = DoRetEcoPowerMeterData(sRcv)

                        ' The save count is reset after every decode attempt so that the next
                        ' frame is copied to index 0 of the save buffer.
                        G_Protocol_MEWTOCOLSavDataCnt = 0
                        If iRetCode <> 0 Then Exit Select

                        ' Each value is formatted with one decimal place, giving, for example,
                        ' "#ECOPWMETER#,100.0,5.0,2.5,0.0".
                        sDT = GC_ECOPWMETER_HEADER & "," & Loc_EcoPowerMeterValue(1).ToString("0.0")
                        If Loc_EcoPowerMeterValueNum > 1 Then
                            For iLoop = 2 To Loc_EcoPowerMeterValueNum
                                sDT = sDT & "," & Loc_EcoPowerMeterValue(iLoop).ToString("0.0")
                            Next iLoop
                        End If
                        DoSetQueueRecvBeLinks_CheckMax(sDT)

                        If G_Debug1 > 0 Then
                            KSPLogging("DATA-LENGTH[" & sRcv.Length & "]" & "[" & sRcv & "]" & " VALUE[" & Loc_EcoPowerMeterValue(1).ToString("0.0") & "]")
                        End If

                    End If
                Else
                    ' Bytes beyond the buffer limit are discarded silently, but the frame still
                    ' ends at the next carriage return.
                    DoSetRcvDataToRcvBuff(b1Chr)
                End If

            Case Else
        End Select


        '	ERR PROC
        Select Case iRetCode
            Case 0 'OK
            ' A -1 from DoRetEcoPowerMeterData, meaning the text was too short to decode, is
            ' logged with the same length message as code 1.
            Case 1, -1
                KSPWrite_Logging(G_MyLOGLevelNow, 2, GC_ECOPWMETER_HEADER & GC_ErrString & "DATA-LENGTH-ERR Length[" & iRcvLen.ToString & "]")
                G_Protocol_Phase = GC_Protocol_Phase_ERR
            Case 2
                KSPWrite_Logging(G_MyLOGLevelNow, 2, GC_ECOPWMETER_HEADER & GC_ErrString & "DATA-LENGTH-ERR Length[" & iRcvLen.ToString & "]")
                G_Protocol_Phase = GC_Protocol_Phase_ERR
            Case 3
                KSPWrite_Logging(G_MyLOGLevelNow, 2, GC_ECOPWMETER_HEADER & GC_ErrString & "BCC-ERR RcvBCC[" & Convert.ToString(iRcvBcc, 16) & "] calcBCC[" & Convert.ToString(G_Protocol_MEWTOCOL_BCC, 16) & "]")
                G_Protocol_Phase = GC_Protocol_Phase_ERR
            Case 4
                KSPWrite_Logging(G_MyLOGLevelNow, 2, GC_ECOPWMETER_HEADER & GC_ErrString & "RES-ERR Rcv[" & DoPanaPowerMeter_Rcv2Str(G_Protocol_MEWTOCOLRcvDataCnt) & "]")
                G_Protocol_Phase = GC_Protocol_Phase_ERR
            Case Else
        End Select


    End Sub


    ''' <summary>
    ''' Returns 0 after decoding four values in fixed order, or -1 without decoding if the text is
    ''' shorter than 35 characters. The fields are 8, 4, 8 and 8 hex characters starting at index 5
    ''' and scaled by 0.01, 1, 0.01 and 0.01; the last field ends at index 32.
    ''' </summary>
    Private Function DoRetEcoPowerMeterData(ByVal sDATA As String) As Integer

        Dim dblKANZAN As Double
        Dim ipanaMaxLengthVal As Integer
        Dim ipanaStartPnt As Integer

        Dim iReadRegPnt As Integer

        DoRetEcoPowerMeterData = 0

        ipanaMaxLengthVal = 15
        ipanaStartPnt = C_ECOPOWERMETER_RESLOC + 3 + GC_ECOPOWERMETER_MINDATALEN
        Loc_EcoPowerMeterValueNum = 0
        Loc_EcoPowerMeterValue(1) = 0
        Loc_EcoPowerMeterValue(2) = 0
        Loc_EcoPowerMeterValue(3) = 0
        Loc_EcoPowerMeterValue(4) = 0

        '   CHECKLENGTH
        If sDATA.Length < ipanaStartPnt Then
            DoRetEcoPowerMeterData = -1
            Exit Function
        End If

        intPnt = C_ECOPOWERMETER_RESLOC + 3
        Loc_EcoPowerMeterValueNum += 1
        dblKANZAN = 0.01
        ' A value of 2 reads four hex pairs, while 1 reads two pairs and sets the two upper bytes
        ' to zero.
        iReadRegPnt = 2
        Loc_EcoPowerMeterValue(Loc_EcoPowerMeterValueNum) = DoRetEcoPowerMeterData_Sub(sDATA, dblKANZAN, iReadRegPnt)

        Loc_EcoPowerMeterValueNum += 1
        dblKANZAN = 1
        iReadRegPnt = 1
        Loc_EcoPowerMeterValue(Loc_EcoPowerMeterValueNum) = DoRetEcoPowerMeterData_Sub(sDATA, dblKANZAN, iReadRegPnt)

        Loc_EcoPowerMeterValueNum += 1
        dblKANZAN = 0.01
        iReadRegPnt = 2
        Loc_EcoPowerMeterValue(Loc_EcoPowerMeterValueNum) = DoRetEcoPowerMeterData_Sub(sDATA, dblKANZAN, iReadRegPnt)

        Loc_EcoPowerMeterValueNum += 1
        dblKANZAN = 0.01
        iReadRegPnt = 2
        Loc_EcoPowerMeterValue(Loc_EcoPowerMeterValueNum) = DoRetEcoPowerMeterData_Sub(sDATA, dblKANZAN, iReadRegPnt)

    End Function

    ''' <summary>
    ''' Reads hex pairs at intPnt through the shared G_dblPanaVal slots 1 to 4, least significant
    ''' pair first, and leaves intPnt just past the characters it consumed. For example, "10270000"
    ''' gives 0x10, 0x27, 0 and 0, which assemble to 10000; with a factor of 0.01 the result is 100.
    ''' </summary>
    Private Function DoRetEcoPowerMeterData_Sub(ByVal sDATA As String, ByVal dblKANZAN As Double, ByVal intNumReg As Integer) As Double

        G_intPanaCnt = 0

        G_intPanaCnt += 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sDATA.Substring(intPnt, 2))
        intPnt += 2
        G_intPanaCnt += 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sDATA.Substring(intPnt, 2))
        intPnt += 2

        If intNumReg > 1 Then
            G_intPanaCnt += 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sDATA.Substring(intPnt, 2))
            intPnt += 2
            G_intPanaCnt += 1
            G_dblPanaVal(G_intPanaCnt) = Val("&H" & sDATA.Substring(intPnt, 2))
            intPnt += 2
        Else
            G_intPanaCnt += 1
            G_dblPanaVal(G_intPanaCnt) = 0
            G_intPanaCnt += 1
            G_dblPanaVal(G_intPanaCnt) = 0
        End If

        Dim dblRet As Double
        dblRet = DoConvertDblRegToVal(G_dblPanaVal(1), G_dblPanaVal(2), G_dblPanaVal(3), G_dblPanaVal(4))
        dblRet = dblRet * dblKANZAN

        Return dblRet

    End Function

    ''' <summary>
    ''' Decodes a single value from the first eight hex characters after index 5, scales it by 0.01,
    ''' and stores it as entry 1; it needs only 15 characters of text.
    ''' </summary>
    Private Function DoRetEcoPowerMeterData_OLD(ByVal sDATA As String) As Integer

        Dim dblRet As Double
        Dim dblKANZAN As Double
        Dim ipanaMaxLengthVal As Integer
        Dim ipanaStartPnt As Integer

        DoRetEcoPowerMeterData_OLD = 0

        ipanaMaxLengthVal = 15
        Loc_EcoPowerMeterValueNum = 0
        Loc_EcoPowerMeterValue(1) = 0
        '   CHECKLENGTH
        If sDATA.Length < ipanaMaxLengthVal Then
            DoRetEcoPowerMeterData_OLD = -1
            Exit Function
        End If

        G_intPanaCnt = 0
        ipanaStartPnt = C_ECOPOWERMETER_RESLOC + 3
        G_intPanaCnt += 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sDATA.Substring(ipanaStartPnt, 2))
        ipanaStartPnt += 2
        G_intPanaCnt += 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sDATA.Substring(ipanaStartPnt, 2))
        ipanaStartPnt += 2
        G_intPanaCnt += 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sDATA.Substring(ipanaStartPnt, 2))
        ipanaStartPnt += 2
        G_intPanaCnt += 1
        G_dblPanaVal(G_intPanaCnt) = Val("&H" & sDATA.Substring(ipanaStartPnt, 2))

        dblRet = DoConvertDblRegToVal(G_dblPanaVal(1), G_dblPanaVal(2), G_dblPanaVal(3), G_dblPanaVal(4))

        dblKANZAN = 0.01
        dblRet = dblRet * dblKANZAN

        Loc_EcoPowerMeterValueNum += 1
        Loc_EcoPowerMeterValue(Loc_EcoPowerMeterValueNum) = dblRet

    End Function

    ''' <summary>
    ''' Performs a full reset: the counters, both byte buffers and the stored meter values.
    ''' </summary>
    Sub DoProtocol_ClearProc()
        DoProtocol_ClearProc2()
        DoProtocol_ClearProc3()
        DoPanaPowerMeter_DataOpeInit()
    End Sub

    ''' <summary>
    ''' Resets only the counters, phase and BCC; buffer contents stay in place but are overwritten
    ''' because the count restarts at 0.
    ''' </summary>
    Sub DoProtocol_ClearProc2()
        G_Protocol_Phase = GC_Protocol_Phase_IDLE
        G_Protocol_ErrFlag = 0

        Loc_ResultCodePnt = 0
        G_Protocol_MEWTOCOLRcvDataCnt = 0

        G_Protocol_MEWTOCOL_BCC = 0

    End Sub

    Sub DoProtocol_ClearProc3()
        Dim i As Integer

        ' The loop includes the upper bound, so all 1025 elements of each array are zeroed.
        For i = 0 To GC_Protocol_MEWTOCOL_MaxRcvData
            G_Protocol_MEWTOCOLRcvData(i) = 0
        Next i

        G_Protocol_MEWTOCOLSavDataCnt = 0
        For i = 0 To GC_Protocol_MEWTOCOL_MaxRcvData
            G_Protocol_MEWTOCOLSavData(i) = 0
        Next i

    End Sub

    Private Sub DoSetRcvDataToRcvBuff(ByVal byt1Chr As Byte)

        If (G_Protocol_MEWTOCOLRcvDataCnt < GC_Protocol_MEWTOCOL_MaxRcvData) Then
            G_Protocol_MEWTOCOLRcvData(G_Protocol_MEWTOCOLRcvDataCnt) = byt1Chr
            G_Protocol_MEWTOCOLRcvDataCnt += 1
        End If
    End Sub

    ''' <summary>
    ''' Builds a string with one character per stored byte, limited to the current receive count; it
    ''' is used to show the raw frame in the RES-ERR log.
    ''' </summary>
    Private Function DoPanaPowerMeter_Rcv2Str(ByVal intLen As Integer) As String

        Dim i As Integer
        Dim sRet As String
        Dim intLen2 As Integer

        intLen2 = intLen
        If intLen2 > G_Protocol_MEWTOCOLRcvDataCnt Then
            intLen2 = G_Protocol_MEWTOCOLRcvDataCnt
        End If

        sRet = ""
        For i = 0 To intLen2 - 1
            sRet = sRet & Chr(G_Protocol_MEWTOCOLRcvData(i))
        Next i

        Return sRet

    End Function

    ''' <summary>
    ''' The copy has no length limit of its own, so the caller keeps the total within the save
    ''' buffer by resetting the save count after each frame.
    ''' </summary>
    Sub DoSaveMEWTOCOLData(ByVal intNumByte As Integer)

        Dim i As Integer
        Dim intNumByte2 As Integer

        intNumByte2 = intNumByte

        For i = 0 To intNumByte2 - 1
            G_Protocol_MEWTOCOLSavData(G_Protocol_MEWTOCOLSavDataCnt + i) = G_Protocol_MEWTOCOLRcvData(i)
        Next i

        G_Protocol_MEWTOCOLSavDataCnt = G_Protocol_MEWTOCOLSavDataCnt + intNumByte2

    End Sub

    Private Function DoPanaPowerMeter_Sav2Str(ByVal intLen As Integer) As String

        Dim i As Integer
        Dim sRet As String
        Dim intLen2 As Integer

        intLen2 = intLen
        If intLen2 > G_Protocol_MEWTOCOLSavDataCnt Then
            intLen2 = G_Protocol_MEWTOCOLSavDataCnt
        End If

        sRet = ""
        For i = 0 To intLen2 - 1
            sRet = sRet & Chr(G_Protocol_MEWTOCOLSavData(i))
        Next i

        Return sRet

    End Function

    ''' <summary>
    ''' Reads words of C_ECOPOWERMETER_1WORDLEN bytes starting at intStartPnt and appends each one
    ''' to G_EcoPowerMeter as first word plus second word times 65536. The end position is clamped
    ''' to the received data. For example, a start of 5 and a length of 2 give an end of 12, so
    ''' words at 5 and 9 are read. The function returns how many values this call stored.
    ''' </summary>
    Function DoPanaPowerMeter_StoreData(ByVal intStartPnt As Integer, ByVal intLen As Integer) As Integer

        Dim intEndPnt As Integer
        Dim i As Integer
        Dim iCnt As Integer

        iCnt = 0
        intEndPnt = intStartPnt + intLen * C_ECOPOWERMETER_1WORDLEN - 1

        If intEndPnt > G_Protocol_MEWTOCOLRcvDataCnt - 1 Then
            intEndPnt = G_Protocol_MEWTOCOLRcvDataCnt - 1
        End If

        For i = intStartPnt To intEndPnt Step C_ECOPOWERMETER_1WORDLEN

            ' The counter is raised before the limit check, so once four values are held it passes
            ' GC_ECOPOWERMETER_MAXDT and nothing more is stored until DoPanaPowerMeter_DataOpeInit
            ' resets it.
            G_EcoPowerMeterCnt += 1
            If G_EcoPowerMeterCnt > GC_ECOPOWERMETER_MAXDT Then
                Exit For
            End If
            G_EcoPowerMeter(G_EcoPowerMeterCnt) = DoMEWTOCOL_Get1Word16(i)
            G_EcoPowerMeter(G_EcoPowerMeterCnt) += DoMEWTOCOL_Get1Word16(i + 2) * C_16BITSVAL
            iCnt += 1
        Next i
        Return iCnt
    End Function

    Sub DoPanaPowerMeter_DataOpeInit()
        Dim i As Integer
        G_EcoPowerMeterCnt = 0
        For i = 0 To GC_ECOPOWERMETER_MAXDT
            G_EcoPowerMeter(i) = 0
        Next i
    End Sub

    ''' <summary>
    ''' Builds a number from four bytes in little-endian order: dblVal1 is the lowest byte and
    ''' dblVal4 the highest, so (0x10, 0x27, 0, 0) gives 0x2710, which is 10000.
    ''' </summary>
    Public Function DoConvertDblRegToVal(ByVal dblVal1 As Double, ByVal dblVal2 As Double, ByVal dblVal3 As Double, ByVal dblVal4 As Double) As Double

        DoConvertDblRegToVal = dblVal4

        DoConvertDblRegToVal = DoConvertDblRegToVal * 256 + dblVal3
        DoConvertDblRegToVal = DoConvertDblRegToVal * 256 + dblVal2
        DoConvertDblRegToVal = DoConvertDblRegToVal * 256 + dblVal1

    End Function

End Module

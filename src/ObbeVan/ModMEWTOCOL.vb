'*****************************************************************************************
' ModMEWTOCOL : 電力計(エコパワーメータ)との MEWTOCOL 通信 (G_MyMode <> 0)
'   要求 DT 読出し : "%" + 局番2桁 + "#RDD" + 開始DT5桁 + 終了DT5桁 + BCC + CR
'                    例 "%01#RDD0020000206" + BCC + CR (DT200..DT206)
'   正常応答       : "%" + 局番2桁 + "$RD" + データ + BCC + CR
'                    データ = 1 DT 4文字 (16進, 下位バイト, 上位バイトの順)
'   異常応答       : "%" + 局番2桁 + "!" + エラーコード2桁 + BCC + CR
'   BCC            : "%" から BCC の前までの全文字の XOR (16進2文字)
'   受信伝文の解析は ModProtocolECOPOWERMETER (受信バッファには "%" の次の文字から入る)
'*****************************************************************************************
Module ModMEWTOCOL

    'レジスタのバイト値 (1..4: DT下位/上位, 次の DT の下位/上位) と その件数
    Public G_intPanaCnt As Integer
    Public G_dblPanaVal(4) As Double

    '1文字を BCC に加える
    Public Sub DoCalcMEWTOCOLBCC(ByVal b As Byte)
        G_Protocol_MEWTOCOL_BCC = G_Protocol_MEWTOCOL_BCC Xor b
    End Sub

    '受信バッファの先頭から intEndPnt 文字を BCC に加える
    Public Sub DoCalcMEWTOCOLBCCAll(ByVal intEndPnt As Integer)
        For i As Integer = 0 To intEndPnt - 1
            DoCalcMEWTOCOLBCC(G_Protocol_MEWTOCOLRcvData(i))
        Next i
    End Sub

    '受信バッファの intPnt から 16進2文字 (1バイト) を値にする
    Public Function DoMEWTOCOL_Get1Word16(ByVal intPnt As Integer) As Integer
        Return CInt(Val("&H" & Chr(G_Protocol_MEWTOCOLRcvData(intPnt)) & Chr(G_Protocol_MEWTOCOLRcvData(intPnt + 1))))
    End Function

    'DT 読出しコマンド (局番, 開始DT, DT数)
    Public Function DoMEWTOCOL_MakeCMD_RD(ByVal intStation As Integer, ByVal intStartReg As Integer, ByVal intRegLen As Integer) As String
        Dim sCmd As String = "%" & intStation.ToString("00") & "#RDD" & intStartReg.ToString("00000") & (intStartReg + intRegLen - 1).ToString("00000")
        Dim intBCC As Integer = 0
        For Each c As Char In sCmd
            intBCC = intBCC Xor AscW(c)
        Next
        Return sCmd & intBCC.ToString("X2") & vbCr
    End Function

End Module

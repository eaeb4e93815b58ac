' Declarations that ObbeVan needs to compile before the issue that fills them is done.
' Each block names its issue; the issue moves its members out of this file into their real
' module with their real bodies. When the last is done this file is gone.

' ===== Issue: Demand controller over TCP/IP: connect, poll, show demand, disconnect =====
Module ModBeLinksProtocol
    Public G_TCP As Boolean = True
    Public G_TCPOpenFlag As Integer
    Public G_BeLinksConnectFlag As Integer
    Public G_SendRoutineEnableFlag As Integer
    Public G_RxData As String = ""
    Public G_STX_CHAR As String = Chr(2)
    Public G_ETX_CHAR As String = Chr(3)
    Public G_IP00 As String = "127.0.0.1"
    Public G_PORT00 As Integer = 5000
    Public G_ConnectRS232C_Port As String = "COM1"
    Public G_RS232CBaudRate As Integer = 38400
    Public G_RS232CDataBits As Integer = 8
    Public G_RS232CParity As System.IO.Ports.Parity = System.IO.Ports.Parity.None
    Public G_RS232CStopBits As System.IO.Ports.StopBits = System.IO.Ports.StopBits.One
    Public G_KoKiTotal As Double
    Public Class clsProtocolResult
        Public Function DoGetBeLinksTimeOut() As Integer
            Return 0
        End Function
        Public Sub DoDecrementBeLinksTimeOut()
        End Sub
        Public Sub DoClearBeLinksTimeOut()
        End Sub
        Public Sub DoSetBeLinksEcoDataTimeOut()
        End Sub
        Public Sub DoSetBeLinksTimeOut()
        End Sub
        Public Sub DoSetLastSentCMD(ByVal sCmd As String)
        End Sub
        Public Sub DoClearAnalyzePhaseNo()
        End Sub
    End Class
    Public G_ProtocolResult As New clsProtocolResult
    Public Structure ST_DMWATCH
        Public strALM As String
        Public strALF As String
        Public strVDM As String
        Public strVYS As String
    End Structure
    Public Structure ST_DMWATCHS
        Public strTTL As String
    End Structure
    Public G_DMWatch As ST_DMWATCH
    Public G_DMWatchS As ST_DMWATCHS
    Public Structure ST_DMDISP
        Public DmVal As Double
        Public YsVal As Double
        Public TimZan As String
        Public dmDate As String
        Public dmTime As String
    End Structure
    Public G_DMDisp As ST_DMDISP
    Public Structure ST_DMDATA
        Public dmTime6 As String
        Public DmVal As Double
        Public YsVal As Double
    End Structure
    Public G_DMData(2000) As ST_DMDATA
    Public G_DMDataCount As Integer
    Public Sub DoInitBeLinksProtocol()
    End Sub
    Public Sub DoAnalyzeRcv1Proc(ByVal b As Byte)
    End Sub
    Public Function DoAnalyzeCmd(ByVal sReply As String) As String
        Return ""
    End Function
    Public Function DoMakeCMD_GTDM() As String
        Return ""
    End Function
    Public Function DoMakeCMD_E101RS(ByVal intPage As Integer) As String
        Return ""
    End Function
    Public Function DoMakeCMD_E101RT(ByVal intPage As Integer) As String
        Return ""
    End Function
    Public Sub DoClearBeforeReceive()
    End Sub
    Public Function DoRetQueueCntRecvBeLinks() As Integer
        Return 0
    End Function
    Public Function DoGetQueueRecvBeLinks() As String
        Return ""
    End Function
    Public Sub DoSetQueueRecvBeLinks_CheckMax(ByVal sReply As String)
    End Sub
    Public Function DoRetQueueCntBeLinksCMDREQ() As Integer
        Return 0
    End Function
    Public Function DoGetQueueBeLinksCMDREQ() As String
        Return ""
    End Function
    Public Sub DoClearQueueBeLinksMDD()
    End Sub
    ' Puts a request into the queue that FrmMain's send timer drains (the call dialogs use).
    Public Sub DoSetQueueBeLinksCMDREQ(ByVal sCmd As String)
    End Sub
    Public Sub DoMakeCNTable()
    End Sub
    Public Sub DoMakeCNTable2()
    End Sub
    Public Function DoGetMsgForDemandDisp() As String
        Return ""
    End Function
    Public Sub DoSetDMData_ForGraphDisp(ByVal d As ST_DMDISP)
    End Sub
    Public Sub DoDMDVarInit()
    End Sub
End Module

' ===== Issue: Power-meter mode: MEWTOCOL polling and display =====
Module ModMEWTOCOL
    Public G_intPanaCnt As Integer
    Public G_dblPanaVal(10) As Double
    Public Sub DoCalcMEWTOCOLBCCAll(ByVal intEndPnt As Integer)
    End Sub
    Public Sub DoCalcMEWTOCOLBCC(ByVal b As Byte)
    End Sub
    Public Function DoMEWTOCOL_Get1Word16(ByVal intPnt As Integer) As Integer
        Return 0
    End Function
    Public Function DoMEWTOCOL_MakeCMD_RD(ByVal intStation As Integer, ByVal intStartReg As Integer, ByVal intRegLen As Integer) As String
        Return ""
    End Function
End Module

' ===== Issue: Alarms: PC alarm check, sound, UDP notice, alarm mail, and the alarm and mail dialogs =====
Module ModAlarmCheck
    Public Class clsAlarmCheck
        Public Sub DoAlarmCheck_Init()
        End Sub
        Public Function DoAlarmCheck_SetAndCheckVal(ByVal dblVDM As Double, ByVal dblVYS As Double) As Integer
            Return 0
        End Function
        Public Function DoAlarmCheck_RetAlarmFlag() As Integer
            Return 0
        End Function
    End Class
    Public G_AlarmCheck As New clsAlarmCheck
    Public G_CHUUIKW As Double
    Public G_KEIKAIKW As Double
    Public G_GENKAIKW As Double
    Public G_CHUUIEXEMM As Integer
    Public G_KEIKAIEXEMM As Integer
    Public G_GENKAISTOPMM As Integer
    Public G_KEIHOUENDMM As Integer
    Public G_OYAKIALARMMAILONOFF As Integer
    Public G_PCALARMMAILONOFF As Integer
    Public G_OYATITLE As String = ""
    Public G_PCTITLE As String = ""
    Public G_ALARM1_TITLE As String = ""
    Public G_ALARM2_TITLE As String = ""
    Public G_ALARM3_TITLE As String = ""
    Public Function DoRetAlarmTypeFromNo(ByVal intAlarmNo As Integer) As String
        Return ""
    End Function
    Public Sub DoReadMailBaseInf()
    End Sub
    Public Function DoSendMail_ByAlarm(ByVal intAlarmNo As Integer, ByVal dblVDM As Double, ByVal dblVYS As Double) As String
        Return ""
    End Function
    Public Sub DoUDPSendAlarmInit()
    End Sub
    Public Sub DoUDPSendAlarm(ByVal intAlarmNo As Integer)
    End Sub
End Module

' ===== Issue: Data acquisition from the controller: demand, eco and temperature data, daily and monthly automatic reads =====
Module ModBeLinksFileECO
    Public G_BeLinksFileBuf(100) As String
    Public G_BeLinksFileBufCnt As Integer
    Public Function DoMakeBeLinksFileFullPathDMD4Write(ByVal intYear As Integer, ByVal intMonth As Integer) As String
        Return ""
    End Function
End Module

' ===== Pending forms, each under its issue =====
' Issue: The controller over RS-232C, and the link settings dialogs
Public Class FrmCommSelect : Inherits System.Windows.Forms.Form : End Class
Public Class FrmLANSet : Inherits System.Windows.Forms.Form : End Class
Public Class FrmCOMMPORTSet : Inherits System.Windows.Forms.Form : End Class
' Issue: Alarms: PC alarm check, sound, UDP notice, alarm mail, and the alarm and mail dialogs
Public Class FrmAlarmOptionSet : Inherits System.Windows.Forms.Form : End Class
Public Class FrmMailBaseInfSet : Inherits System.Windows.Forms.Form : End Class
Public Class FrmSENDTO : Inherits System.Windows.Forms.Form : End Class
Public Class FrmSendTestMail : Inherits System.Windows.Forms.Form : End Class
' Issue: Controller settings: time set, AC control, alarm control, order control, slave units, weekday control
Public Class FrmTimeSet : Inherits System.Windows.Forms.Form : End Class
Public Class FrmKUUCHOUKIONOF : Inherits System.Windows.Forms.Form : End Class
Public Class FrmKEIHOUCTLOnOF : Inherits System.Windows.Forms.Form : End Class
Public Class FrmKEIHOUControlPercent : Inherits System.Windows.Forms.Form : End Class
Public Class FrmJUNJOCONTROL : Inherits System.Windows.Forms.Form : End Class
Public Class FrmKOKISet : Inherits System.Windows.Forms.Form : End Class
Public Class FrmYOUBICTLEXESET : Inherits System.Windows.Forms.Form : End Class
Public Class FrmYOUBICTLSET : Inherits System.Windows.Forms.Form : End Class
' Issue: Seasonal control settings: season zones, time zones, control rates, and their simple screens
Public Class FrmKISETUTAISet : Inherits System.Windows.Forms.Form : End Class
Public Class FrmKISETUBETUTimeSet : Inherits System.Windows.Forms.Form : End Class
Public Class FrmKISETUBETUTimeSetSimple : Inherits System.Windows.Forms.Form : End Class
Public Class FrmKISETUBETUControl : Inherits System.Windows.Forms.Form : End Class
Public Class FrmKISETUBETUControlSimple : Inherits System.Windows.Forms.Form : End Class
' Issue: Data acquisition from the controller: demand, eco and temperature data, daily and monthly automatic reads
Public Class FrmDemandRead : Inherits System.Windows.Forms.Form : End Class
Public Class FrmEcoRead : Inherits System.Windows.Forms.Form : End Class
Public Class FrmTempRead : Inherits System.Windows.Forms.Form : End Class
' Issue: Raw data and history display, CSV export
Public Class FrmCalenderSelectDMD : Inherits System.Windows.Forms.Form : End Class
Public Class FrmCalenderSelect : Inherits System.Windows.Forms.Form : End Class
Public Class FrmCalenderSelectTEMP : Inherits System.Windows.Forms.Form : End Class
Public Class FrmRireki : Inherits System.Windows.Forms.Form : End Class
' Issue: CH comparison graph, eco-data analysis and the monthly mail
Public Class FrmEcoGraph : Inherits System.Windows.Forms.Form : End Class
Public Class FrmAnalyzeEcoData : Inherits System.Windows.Forms.Form : End Class

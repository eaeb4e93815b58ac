' Declarations that ObbeVan needs to compile before the issue that fills them is done.
' Each block names its issue; the issue moves its members out of this file into their real
' module with their real bodies. When the last is done this file is gone.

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
' Issue: Raw data and history display, CSV export
Public Class FrmCalenderSelectDMD : Inherits System.Windows.Forms.Form : End Class
Public Class FrmCalenderSelect : Inherits System.Windows.Forms.Form : End Class
Public Class FrmCalenderSelectTEMP : Inherits System.Windows.Forms.Form : End Class
Public Class FrmRireki : Inherits System.Windows.Forms.Form : End Class
' Issue: CH comparison graph, eco-data analysis and the monthly mail
Public Class FrmEcoGraph : Inherits System.Windows.Forms.Form : End Class
Public Class FrmAnalyzeEcoData : Inherits System.Windows.Forms.Form : End Class

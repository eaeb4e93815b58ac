' Declarations that ObbeVan needs to compile before the issue that fills them is done.
' Each block names its issue; the issue moves its members out of this file into their real
' module with their real bodies. When the last is done this file is gone.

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

' ===== Pending forms, each under its issue =====

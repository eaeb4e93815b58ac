Imports ObbeVan
Imports System.Windows.Forms

' The controller-settings dialogs, through their own buttons: a wrong entry is refused with a
' message, 登録 saves to CONTROL.INI and queues the command, a reopened dialog reads the file,
' 戻る changes nothing. Slave units 1, 2 and 4 of 5 exist.
Public Class ControllerSettingsTests
    Implements IDisposable
    Private ReadOnly Loc_Ini As String
    Private ReadOnly Loc_MainIni As String
    Private ReadOnly Loc_MainIniText As String

    Public Sub New()
        G_MyPath = KSPMyAppDir()
        G_Language = 0
        Loc_Ini = G_MyPath & "\" & GC_CONTROL_INIFILE
        Loc_MainIni = G_MyPath & "\" & GC_INIFILE
        File.Delete(Loc_Ini)
        Loc_MainIniText = If(File.Exists(Loc_MainIni), File.ReadAllText(Loc_MainIni), Nothing)
        For Each a As Integer() In {G_KOKI_ExistFlag, G_ONDOKOKI_ExistFlag, G_KUUCHOUKI_CTL, G_KEIHOU_ONOF, G_KEIHOU_RATE, G_JUNJO_ORDER, G_YOUBI_EXE, G_YOUBI_RATE}
            Array.Clear(a, 0, a.Length)
        Next
        For d As Integer = 0 To 6
            G_YOUBI_START(d) = 900 : G_YOUBI_END(d) = 1700
        Next
        G_NumKOKI = 5
        G_KOKI_ExistFlag(1) = 1 : G_KOKI_ExistFlag(2) = 1 : G_KOKI_ExistFlag(4) = 1
        ModSETTEIFileOpe.DoSaveKOKIExistFlag()
        DoQueued()
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Loc_Ini)
        If Loc_MainIniText Is Nothing Then File.Delete(Loc_MainIni) Else File.WriteAllText(Loc_MainIni, Loc_MainIniText)
    End Sub

    Private Function DoQueued() As List(Of String)
        Dim lst As New List(Of String)
        Do While DoRetQueueCntBeLinksCMDREQ() > 0
            lst.Add(DoGetQueueBeLinksCMDREQ())
        Loop
        Return lst
    End Function
    Private Function DoIni(ByVal sSec As String, ByVal sKey As String) As String
        Return KSPDoGetIniString(sSec, sKey, "-", Loc_Ini)
    End Function
    Private Function DoField(ByVal frm As Form, ByVal sName As String) As TextBox
        Return CType(frm.Controls.Find("txt" & sName, True).Single(), TextBox)
    End Function
    ' Shows frm, types the values ("row_col=text") and presses the button; returns the messages.
    Private Function DoPress(ByVal frm As Form, ByVal sButton As String, ByVal ParamArray sVals() As String) As List(Of String)
        If Not frm.Visible Then frm.Show()
        For Each s As String In sVals
            DoField(frm, s.Split("="c)(0)).Text = s.Split("="c)(1)
        Next
        Return TestUi.DoAnswerMessageBoxes(Sub() CType(frm.Controls.Find(sButton, True).Single(), Button).PerformClick())
    End Function
    ' A wrong entry: one message, the dialog stays open, nothing saved or queued.
    Private Sub DoCheckRefused(ByVal frm As Form, ByVal sMsg As String, ByVal ParamArray sVals() As String)
        Dim msgs = DoPress(frm, "btnOK", sVals)
        Assert.Equal({sMsg}, msgs)
        Assert.False(frm.IsDisposed)
        Assert.Empty(DoQueued())
    End Sub
    ' 登録 with good values: closed, the one command queued.
    Private Sub DoCheckRegistered(ByVal frm As Form, ByVal sCmd As String, ByVal ParamArray sVals() As String)
        Assert.Empty(DoPress(frm, "btnOK", sVals))
        Assert.True(frm.IsDisposed)
        Assert.Equal({sCmd}, DoQueued())
    End Sub
    ' 戻る after a change: closed, nothing queued.
    Private Sub DoCheckCancelled(ByVal frm As Form, ByVal ParamArray sVals() As String)
        Assert.Empty(DoPress(frm, "btnCancel", sVals))
        Assert.True(frm.IsDisposed)
        Assert.Empty(DoQueued())
    End Sub
    Private Const C_WRONG As String = "入力データが間違っています。"

    <Fact>
    Public Sub TimeSet_SendsPCClock()
        DoCheckCancelled(New FrmTimeSet)
        Dim t0 As Date = Now
        Assert.Empty(DoPress(New FrmTimeSet, "btnOK"))
        Dim f() As String = DoQueued().Single().Split(","c)
        Assert.Equal("JGOY", f(0))
        Dim t As Date = Date.ParseExact(f(1) & " " & f(2), "yyyy/MM/dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        Assert.InRange(t, t0.AddSeconds(-1), Now)
        Assert.Equal(CInt(t.DayOfWeek).ToString, f(3))
    End Sub

    <Fact>
    Public Sub KUUCHOUKIONOF_ExistingUnitsOnly()
        Dim frm As New FrmKUUCHOUKIONOF
        DoCheckRefused(frm, C_WRONG, "0_0=1", "2_0=")
        Assert.Empty(frm.Controls.Find("txt3_0", True))
        DoCheckRegistered(frm, "E101XA,10010", "2_0=1")
        Assert.Equal({"1", "0", "0", "1"}, {DoIni("KUUCHOUKI", "CTL01"), DoIni("KUUCHOUKI", "CTL02"), DoIni("KUUCHOUKI", "CTL03"), DoIni("KUUCHOUKI", "CTL04")})
        G_KUUCHOUKI_CTL(4) = 0
        frm = New FrmKUUCHOUKIONOF
        frm.Show()
        Assert.Equal("1", DoField(frm, "2_0").Text)
        DoCheckCancelled(frm, "2_0=0")
        Assert.Equal({"1", "1"}, {DoIni("KUUCHOUKI", "CTL04"), G_KUUCHOUKI_CTL(4).ToString})
    End Sub

    <Fact>
    Public Sub KEIHOUCTLOnOF_ExistingUnitsOnly()
        Dim frm As New FrmKEIHOUCTLOnOF
        DoCheckRefused(frm, C_WRONG, "1_0=1", "2_0=2")
        DoCheckRegistered(frm, "AL2ON,01010", "2_0=1")
        Assert.Equal({"0", "1", "1"}, {DoIni("KEIHOU", "ONOF01"), DoIni("KEIHOU", "ONOF02"), DoIni("KEIHOU", "ONOF04")})
        DoCheckCancelled(New FrmKEIHOUCTLOnOF, "1_0=0")
        Assert.Equal({"1", "1"}, {DoIni("KEIHOU", "ONOF02"), G_KEIHOU_ONOF(2).ToString})
    End Sub

    <Fact>
    Public Sub KEIHOUControlPercent_ZeroTo100()
        Dim frm As New FrmKEIHOUControlPercent
        DoCheckRefused(frm, C_WRONG, "0_0=10", "1_0=20", "2_0=150")
        DoCheckRegistered(frm, "AL2PC,10,20,100", "2_0=100")
        Assert.Equal({"10", "20", "100"}, {DoIni("KEIHOU", "RATE1"), DoIni("KEIHOU", "RATE2"), DoIni("KEIHOU", "RATE3")})
        G_KEIHOU_RATE(1) = 0
        frm = New FrmKEIHOUControlPercent
        frm.Show()
        Assert.Equal("10", DoField(frm, "0_0").Text)
        DoCheckCancelled(frm, "0_0=50")
        Assert.Equal({"10", "10"}, {DoIni("KEIHOU", "RATE1"), G_KEIHOU_RATE(1).ToString})
    End Sub

    <Fact>
    Public Sub JUNJOCONTROL_EachUnitOnce()
        Dim frm As New FrmJUNJOCONTROL
        frm.Show()
        Assert.Equal({"1", "2", "4"}, {DoField(frm, "0_0").Text, DoField(frm, "1_0").Text, DoField(frm, "2_0").Text})
        DoCheckRefused(frm, "子機番号が重複しています。", "0_0=4", "1_0=4")
        DoCheckRefused(frm, "その子機はありません。", "1_0=3")
        DoCheckRegistered(frm, "JNJO,04,01,02", "1_0=1", "2_0=2")
        Assert.Equal({"4", "1", "2", "0"}, {DoIni("JUNJO", "ORDER01"), DoIni("JUNJO", "ORDER02"), DoIni("JUNJO", "ORDER03"), DoIni("JUNJO", "ORDER04")})
        DoCheckCancelled(New FrmJUNJOCONTROL, "0_0=1", "1_0=4")
        Assert.Equal({"4", "4"}, {DoIni("JUNJO", "ORDER01"), G_JUNJO_ORDER(1).ToString})
    End Sub

    <Fact>
    Public Sub KOKISet_UnitsAndTablesFollow()
        Dim frm As New FrmKOKISet
        DoCheckRefused(frm, C_WRONG, "NumAC=90", "2_0=1", "4_1=1")
        DoCheckRegistered(frm, "KOKI,6," & "1111".PadRight(89, "0"c) & "," & "00001".PadRight(89, "0"c), "NumAC=6")
        Assert.Equal({"1", "1", "6"}, {DoIni("KOKI", "EXIST03"), DoIni("ONDOKOKI", "EXIST05"), KSPDoGetIniString("BASEINF", "NUMBER_AC", "-", Loc_MainIni)})
        Assert.Equal("E101RS,1,01,02,03,04", DoMakeCMD_E101RS(1))
        Assert.Equal("E101RT,1,05", DoMakeCMD_E101RT(1))
        DoCheckCancelled(New FrmKOKISet, "NumAC=3", "0_0=0")
        Assert.Equal({"1", "6"}, {DoIni("KOKI", "EXIST01"), G_NumKOKI.ToString})
    End Sub

    <Fact>
    Public Sub YOUBICTLEXESET_PerWeekday()
        Dim frm As New FrmYOUBICTLEXESET
        DoCheckRefused(frm, C_WRONG, "0_0=1", "6_0=3")
        DoCheckRegistered(frm, "YBEX,1000001", "6_0=1")
        Assert.Equal({"1", "0", "1"}, {DoIni("YOUBI", "EXE0"), DoIni("YOUBI", "EXE1"), DoIni("YOUBI", "EXE6")})
        G_YOUBI_EXE(6) = 0
        DoCheckCancelled(New FrmYOUBICTLEXESET, "6_0=0")
        Assert.Equal({"1", "1"}, {DoIni("YOUBI", "EXE6"), G_YOUBI_EXE(6).ToString})
    End Sub

    <Fact>
    Public Sub YOUBICTLSET_EndAfterStart()
        Dim frm As New FrmYOUBICTLSET
        DoCheckRefused(frm, "終了時刻が開始時刻より前です。", "1_0=1000", "1_1=0900", "1_2=30")
        DoCheckRefused(frm, C_WRONG, "1_1=1260")
        DoCheckRegistered(frm, "YBDT,0900,1700,0,1000,1230,30,0900,1700,0,0900,1700,0,0900,1700,0,0900,1700,0,0900,1700,0", "1_1=1230")
        Assert.Equal({"1000", "1230", "30"}, {DoIni("YOUBI", "START1"), DoIni("YOUBI", "END1"), DoIni("YOUBI", "RATE1")})
        G_YOUBI_END(1) = 0
        frm = New FrmYOUBICTLSET
        frm.Show()
        Assert.Equal("1230", DoField(frm, "1_1").Text)
        DoCheckCancelled(frm, "1_1=1100")
        Assert.Equal({"1230", "1230"}, {DoIni("YOUBI", "END1"), G_YOUBI_END(1).ToString})
    End Sub
End Class

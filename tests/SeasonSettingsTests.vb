Imports ObbeVan
Imports System.Windows.Forms
Imports Tests.ControllerSettingsTests  ' DoPress, DoField, DoQueued, DoCheck*, C_WRONG

' Issue 10: the seasonal control dialogs through their own buttons (as the controller-settings
' dialogs), and the two simple screens through FrmMain's menu: confirmed -> the full screen opens
' with what they registered; cancelled -> it does not.
Public Class SeasonSettingsTests
    Implements IDisposable
    ''' <summary>
    ''' Deleted by the constructor so every test starts without saved season settings; Dispose puts
    ''' the old text back.
    ''' </summary>
    Private ReadOnly Loc_Ini As String
    Private ReadOnly Loc_IniText As String

    ''' <summary>
    ''' Fixed globals, so each expected command follows from them plus what the test types.
    ''' </summary>
    Public Sub New()
        G_MyPath = KSPMyAppDir()
        G_Language = 0
        Loc_Ini = G_MyPath & "\" & GC_CONTROL_INIFILE
        Loc_IniText = If(File.Exists(Loc_Ini), File.ReadAllText(Loc_Ini), Nothing)
        File.Delete(Loc_Ini)
        ' Indexes 1 to 12 are the months; field "5_0" edits month 6 (MONTH6) and "6_0" edits month
        ' 7.
        G_KISETU_MONTH = {0, 3, 3, 3, 2, 2, 2, 1, 1, 1, 2, 2, 3}
        ' Field "i_0" or "i_1" is the start or end of pair i, saved as START or END plus (i \ 3 +
        ' 1)(i Mod 3 + 1): pair 3 is START21/END21 and pair 8 is END33.
        G_KISETU_START = {900, 1300, 1700, 900, 1300, 1700, 900, 1300, 1700}
        G_KISETU_END = {1200, 1700, 2200, 1200, 1700, 2200, 1200, 1700, 2200}
        ' Field "r_c" is index r * 3 + c, saved as RATE(r+1)(c+1): "0_1" is index 1, RATE12.
        G_KISETU_RATE = New Integer(8) {}
        ' The result is dropped because the later checks expect DoQueued to list only what was
        ' queued since its last call.
        DoQueued()
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Loc_Ini)
        If Loc_IniText IsNot Nothing Then File.WriteAllText(Loc_Ini, Loc_IniText)
    End Sub

    ''' <summary>
    ''' "-" comes back for a missing key, so an unsaved value never matches an expected number.
    ''' </summary>
    Private Function DoIni(ByVal sKey As String) As String
        Return KSPDoGetIniString("KISETU", sKey, "-", Loc_Ini)
    End Function

    ' open shows dialogs one after another with ShowDialog; acts(i) runs on the i-th one shown.
    ' Returns the names of the dialogs shown.
    Private Shared Function DoOnDialogs(ByVal open As Action, ByVal ParamArray acts() As Action(Of Form)) As String()
        Dim Shown As New List(Of Form)
        Dim Err As Exception = Nothing
        ' A Windows Forms timer ticks on the UI thread, so it still fires inside the modal loop of
        ' each ShowDialog that open starts.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 Dim d = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.Name.StartsWith("FrmKISETU") AndAlso Not Shown.Contains(x))
                                 If d Is Nothing Then Exit Sub
                                 ' Stopped so no tick re-enters while the action runs; Finally
                                 ' restarts it for the next dialog.
                                 tmr.Stop()
                                 Shown.Add(d)
                                 Try
                                     ' After a failure, later dialogs are only closed. A dialog
                                     ' beyond the last action throws an index error here, which is
                                     ' kept like any other.
                                     If Err Is Nothing Then acts(Shown.Count - 1)(d)
                                 Catch ex As Exception
                                     ' Kept rather than thrown, so it cannot escape the Tick
                                     ' handler into the message loop; it is rethrown after open
                                     ' returns.
                                     Err = ex
                                 Finally
                                     ' Lets ShowDialog return so open can go on.
                                     If d.Visible Then d.Close()
                                     tmr.Start()
                                 End Try
                             End Sub
        tmr.Start()
        Try
            open()
        Finally
            tmr.Dispose()
        End Try
        If Err IsNot Nothing Then Throw New Exception("in the dialog", Err)
        Return Shown.Select(Function(x) x.Name).ToArray()
    End Function

    <Fact>
    Public Sub KISETUTAISet_EachMonthASeason()
        Dim frm As New FrmKISETUTAISet
        DoCheckRefused(frm, C_WRONG, "5_0=1", "6_0=")
        ' Months were 3,3,3,2,2,2,1,1,1,2,2,3. The command has month 6 at 1 and month 7 at 2, so
        ' the "5_0" typed in the refused attempt stays in the field.
        DoCheckRegistered(frm, "KSTA,3,3,3,2,2,1,2,1,1,2,2,3", "6_0=2")
        Assert.Equal({"1", "2"}, {DoIni("MONTH6"), DoIni("MONTH7")})
        ' The new dialog still shows 1, so it does not take month 6 from this global, which is
        ' back at 1 after the cancel.
        G_KISETU_MONTH(6) = 0
        frm = New FrmKISETUTAISet
        frm.Show()
        Assert.Equal("1", DoField(frm, "5_0").Text)
        DoCheckCancelled(frm, "5_0=3")
        Assert.Equal({"1", "1"}, {DoIni("MONTH6"), G_KISETU_MONTH(6).ToString})
    End Sub

    <Fact>
    Public Sub KISETUBETUTimeSet_EndAfterStart()
        Dim frm As New FrmKISETUBETUTimeSet
        ' Refused because pair 3 would end at 0730, before its 0800 start.
        DoCheckRefused(frm, "終了時刻が開始時刻より前です。", "3_0=0800", "3_1=0730")
        DoCheckRegistered(frm, "KSTM,0900,1200,1300,1700,1700,2200,0800,1130,1300,1700,1700,2200,0900,1200,1300,1700,1700,2300", "3_1=1130", "8_1=2300")
        Assert.Equal({"0800", "1130", "2300"}, {DoIni("START21"), DoIni("END21"), DoIni("END33")})
        ' This is pair 3's end (END21), zeroed so the shown 1130 cannot come from the global.
        G_KISETU_END(3) = 0
        frm = New FrmKISETUBETUTimeSet
        frm.Show()
        Assert.Equal("1130", DoField(frm, "3_1").Text)
        DoCheckCancelled(frm, "3_1=1000")
        Assert.Equal({"1130", "1130"}, {DoIni("END21"), G_KISETU_END(3).ToString})
    End Sub

    <Fact>
    Public Sub KISETUBETUControl_ZeroTo100()
        Dim frm As New FrmKISETUBETUControl
        ' 150 is refused; the typed 30 stays and shows at index 1 of the registered command.
        DoCheckRefused(frm, C_WRONG, "0_1=30", "2_2=150")
        DoCheckRegistered(frm, "KSPC,0,30,0,0,0,0,0,0,50", "2_2=50")
        Assert.Equal({"30", "50"}, {DoIni("RATE12"), DoIni("RATE33")})
        G_KISETU_RATE(1) = 0
        frm = New FrmKISETUBETUControl
        frm.Show()
        Assert.Equal("30", DoField(frm, "0_1").Text)
        DoCheckCancelled(frm, "0_1=60")
        Assert.Equal({"30", "30"}, {DoIni("RATE12"), G_KISETU_RATE(1).ToString})
    End Sub

    ' A simple screen from FrmMain's menu: 戻る -> nothing sent, no full screen (even if an earlier
    ' screen left G_IF_SimpleRegScreenRet at 1); 登録 -> sent, then the full screen shows it.
    Private Sub DoCheckSimple(ByVal item As ToolStripMenuItem, ByVal sSimple As String, ByVal sFull As String, ByVal sBad As String(), ByVal sMsg As String,
                              ByVal sGood As String(), ByVal sCmd As String, ByVal checkFull As Action(Of Form))
        G_IF_SimpleRegScreenRet = 1
        ' The stale 1 must not open the full screen. Valid values are typed, so cancelling gives
        ' no message.
        Assert.Equal({sSimple}, DoOnDialogs(Sub() item.PerformClick(), Sub(d) Assert.Empty(DoPress(d, "btnCancel", sGood))))
        Assert.Empty(DoQueued())
        Assert.Equal({sSimple, sFull}, DoOnDialogs(Sub() item.PerformClick(),
                                                   Sub(d)
                                                       ' Bad values give exactly the expected message and
                                                       ' leave the same dialog open for the second press.
                                                       Assert.Equal({sMsg}, DoPress(d, "btnOK", sBad))
                                                       Assert.Empty(DoPress(d, "btnOK", sGood))
                                                       Assert.Equal({sCmd}, DoQueued())
                                                   End Sub,
                                                   Sub(d)
                                                       ' It is 1 while the full screen opened from a simple
                                                       ' one is up, and 0 after that screen closes.
                                                       Assert.Equal(1, G_IF_SimpleRegScreen)
                                                       checkFull(d)
                                                       DoPress(d, "btnCancel")
                                                   End Sub))
        Assert.Equal(0, G_IF_SimpleRegScreen)
        Assert.Empty(DoQueued())
    End Sub

    <Fact>
    Public Sub TimeSetSimple_ConfirmedOpensFullScreen_CancelledDoesNot()
        Dim f As New FrmMain
        f.Show()
        Try
            ' The one pair typed lands in the middle pair of every season, so the command repeats
            ' 0900,1200,1400,1600,1700,2200 three times. The full screen shows it at pair 7, whose
            ' end is END32.
            DoCheckSimple(f.季節別時間帯設定簡易版ToolStripMenuItem, "FrmKISETUBETUTimeSetSimple", "FrmKISETUBETUTimeSet",
                          {"1_0=1400", "1_1=1330"}, "終了時刻が開始時刻より前です。", {"1_1=1600"},
                          "KSTM," & String.Join(",", Enumerable.Repeat("0900,1200,1400,1600,1700,2200", 3)),
                          Sub(d) Assert.Equal({"1400", "1600"}, {DoField(d, "7_0").Text, DoField(d, "7_1").Text}))
            Assert.Equal("1600", DoIni("END32"))
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ControlSimple_ConfirmedOpensFullScreen_CancelledDoesNot()
        Dim f As New FrmMain
        f.Show()
        Try
            ' The typed row is copied to all three rows, giving 20,0,40 each time; RATE23 is index
            ' 5, which holds row 1's 40.
            DoCheckSimple(f.季節別制御設定簡易版ToolStripMenuItem, "FrmKISETUBETUControlSimple", "FrmKISETUBETUControl",
                          {"0_0=20", "0_2=150"}, C_WRONG, {"0_2=40"}, "KSPC,20,0,40,20,0,40,20,0,40",
                          Sub(d) Assert.Equal({"20", "40"}, {DoField(d, "2_0").Text, DoField(d, "2_2").Text}))
            Assert.Equal("40", DoIni("RATE23"))
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub
End Class

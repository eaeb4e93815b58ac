Imports System.Windows.Forms
Imports ObbeVan

' Helpers of the alarm and mail tests: INI files of the test folder kept and put back, a modal
' dialog driven while it is open.
Public Module AlarmTestUi
    ' Runs act with the named INI files of the test folder saved first and put back after.
    Public Sub DoWithIniFiles(ByVal act As Action, ParamArray Names() As String)
        Dim Saved As New Dictionary(Of String, Byte())
        For Each s As String In Names
            Dim f As String = Path.Combine(KSPMyAppDir(), s)
            Saved(f) = If(File.Exists(f), File.ReadAllBytes(f), Nothing)
            If File.Exists(f) Then File.Delete(f)
        Next
        Try
            act()
        Finally
            For Each kv In Saved
                If kv.Value Is Nothing Then File.Delete(kv.Key) Else File.WriteAllBytes(kv.Key, kv.Value)
            Next
        End Try
    End Sub

    Public Function DoGetPrivate(ByVal frm As FrmMain, ByVal sName As String) As Object
        Return GetType(FrmMain).GetField(sName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)
    End Function
End Module

Public Class AlarmTests
    Implements IDisposable
    ' The alarm settings are put back to the program's defaults after each test.
    Public Sub Dispose() Implements IDisposable.Dispose
        G_CHUUIKW = 0 : G_KEIKAIKW = 0 : G_GENKAIKW = 0
        DoSetLimitMinutes(0, 0)
        G_PCALARMMAILONOFF = 0
        G_SendUDPOnAlarm = 0
    End Sub
    Private Sub DoSetLimitMinutes(ByVal intMM As Integer, ByVal intEndMM As Integer)
        G_CHUUIEXEMM = intMM : G_KEIKAIEXEMM = intMM : G_GENKAISTOPMM = intMM : G_KEIHOUENDMM = intEndMM
    End Sub
    Private Sub DoSetLimits(ByVal intMM As Integer, ByVal intEndMM As Integer)
        G_CHUUIKW = 100 : G_KEIKAIKW = 200 : G_GENKAIKW = 300
        DoSetLimitMinutes(intMM, intEndMM)
    End Sub

    ' Job 1: the PC check in FrmMain's alarm handler raises each level in turn: the level blinks,
    ' a UDP notice names it, PlayWav.exe plays the level's sound (ALSA stand-in), and without the
    ' mail licence the status bar says no mail was sent.
    <Fact>
    Public Sub PcAlarm_EachLevel_BlinksSendsUdpPlaysSound_NoMailWithoutLicence()
        Dim sWav As String = Path.Combine(KSPMyAppDir(), "alarmtest.wav")
        Dim sOut As String = Path.GetTempFileName()
        File.Delete(sOut)
        DoSoundToFile(sOut)
        Dim Samples As Byte() = DoMakeWav(sWav)
        Dim sWavs() As String = {G_WAV_ALARM_CHUUI, G_WAV_ALARM_KEIKAI, G_WAV_ALARM_GENKAI}
        DoWithIniFiles(
            Sub()
                Dim frm As FrmMain = StartTests.DoStartMain()
                Using Listener As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Loopback, 0))
                    Try
                        Listener.Client.ReceiveTimeout = 5000
                        DoSetLimits(0, 0)
                        G_PCALARMMAILONOFF = 1
                        G_SendUDPOnAlarm = 1
                        G_UDPAlarmIP = "127.0.0.1"
                        G_UDPAlarmPort = CType(Listener.Client.LocalEndPoint, Net.IPEndPoint).Port
                        G_WAV_ALARM_CHUUI = "" : G_WAV_ALARM_KEIKAI = "" : G_WAV_ALARM_GENKAI = sWav
                        Dim mi = GetType(FrmMain).GetMethod("DoAlarmMailProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        Dim fi = GetType(FrmMain).GetField("LoctmrBeLinksRECVCnt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        Dim Names() As String = {"", "注意", "警戒", "限界"}
                        For lv As Integer = 1 To 3
                            fi.SetValue(frm, 3)
                            mi.Invoke(frm, New Object() {0, lv * 100.0 + 50, 0.0})
                            Assert.Equal(lv, CInt(DoGetPrivate(frm, "Loc_BlinkSelect")))
                            Assert.Equal(Names(lv) & "【PC】警報発生、メール送信なし。", frm.lblStsLeft.Text)
                            Dim ep As New Net.IPEndPoint(Net.IPAddress.Any, 0)
                            Assert.StartsWith("ALARM," & lv & "," & Names(lv) & ",", G_encSjis.GetString(Listener.Receive(ep)))
                        Next
                        ' The stand-in writes the samples when PlayWav stops the sound (10 s).
                        For i As Integer = 1 To 300
                            If File.Exists(sOut) AndAlso New FileInfo(sOut).Length >= Samples.Length Then Exit For
                            Threading.Thread.Sleep(100)
                        Next
                        Assert.True(File.Exists(sOut), "nothing played")
                        Assert.Equal(Samples, File.ReadAllBytes(sOut).Take(Samples.Length).ToArray())
                    Finally
                        frm.Close()
                        G_WAV_ALARM_CHUUI = sWavs(0) : G_WAV_ALARM_KEIKAI = sWavs(1) : G_WAV_ALARM_GENKAI = sWavs(2)
                        DoEndPlayWav(sWav)
                        File.Delete(sWav)
                        File.Delete(sOut)
                    End Try
                End Using
            End Sub, "ALARMOPTION.INI", "DemandWatch.ini")
    End Sub

    ' A level is raised once its limit has been reached for its minutes, by demand or prediction,
    ' and is notified once; a limit of 0 raises nothing.
    <Fact>
    Public Sub Check_LevelAfterItsMinutes_NotifiedOnce()
        DoSetLimits(2, 1)
        Dim chk As New ModAlarmCheck.clsAlarmCheck
        chk.DoAlarmCheck_Init()
        Assert.Equal(0, chk.DoAlarmCheck_SetAndCheckVal(150, 0))
        Assert.Equal(1000, chk.DoAlarmCheck_RetAlarmFlag())
        chk.Loc_OverTime(1) = chk.Loc_OverTime(1).AddMinutes(-2)
        Assert.Equal(1, chk.DoAlarmCheck_SetAndCheckVal(150, 0))
        Assert.Equal(1001, chk.DoAlarmCheck_RetAlarmFlag())
        Assert.Equal(1, chk.DoAlarmCheck_SetAndCheckVal(150, 0))
        Assert.Equal(1000, chk.DoAlarmCheck_RetAlarmFlag())
        ' The prediction reaches 警戒 and 限界 (限界 only for one minute so far).
        Assert.Equal(1, chk.DoAlarmCheck_SetAndCheckVal(50, 350))
        chk.Loc_OverTime(2) = chk.Loc_OverTime(2).AddMinutes(-2)
        chk.Loc_OverTime(3) = chk.Loc_OverTime(3).AddMinutes(-1)
        Assert.Equal(2, chk.DoAlarmCheck_SetAndCheckVal(50, 350))
        Assert.Equal(1002, chk.DoAlarmCheck_RetAlarmFlag())
        chk.Loc_OverTime(3) = chk.Loc_OverTime(3).AddMinutes(-1)
        Assert.Equal(3, chk.DoAlarmCheck_SetAndCheckVal(50, 350))
        Assert.Equal(1003, chk.DoAlarmCheck_RetAlarmFlag())
        ' Limits of 0 are no alarms.
        G_CHUUIKW = 0 : G_KEIKAIKW = 0 : G_GENKAIKW = 0
        DoSetLimitMinutes(0, 0)
        Dim chk2 As New ModAlarmCheck.clsAlarmCheck
        chk2.DoAlarmCheck_Init()
        Assert.Equal(0, chk2.DoAlarmCheck_SetAndCheckVal(500, 500))
    End Sub

    ' The alarm holds until the values stay below 注意 for the end minutes; a new rise is then
    ' notified again. Init clears the alarm at once.
    <Fact>
    Public Sub Check_EndAfterEndMinutesBelowCaution_InitClears()
        DoSetLimits(0, 3)
        Dim chk As New ModAlarmCheck.clsAlarmCheck
        chk.DoAlarmCheck_Init()
        Assert.Equal(3, chk.DoAlarmCheck_SetAndCheckVal(350, 0))
        Assert.Equal(3, chk.DoAlarmCheck_SetAndCheckVal(150, 0))
        Assert.Equal(3, chk.DoAlarmCheck_SetAndCheckVal(50, 0))
        chk.Loc_UnderTime = chk.Loc_UnderTime.AddMinutes(-2)
        Assert.Equal(3, chk.DoAlarmCheck_SetAndCheckVal(50, 0))
        ' Back above 注意 restarts the end minutes.
        Assert.Equal(3, chk.DoAlarmCheck_SetAndCheckVal(150, 0))
        Assert.Equal(3, chk.DoAlarmCheck_SetAndCheckVal(50, 0))
        chk.Loc_UnderTime = chk.Loc_UnderTime.AddMinutes(-3)
        Assert.Equal(0, chk.DoAlarmCheck_SetAndCheckVal(50, 0))
        Assert.Equal(1000, chk.DoAlarmCheck_RetAlarmFlag())
        Assert.Equal(1, chk.DoAlarmCheck_SetAndCheckVal(150, 0))
        Assert.Equal(1001, chk.DoAlarmCheck_RetAlarmFlag())
        chk.DoAlarmCheck_Init()
        Assert.Equal(1000, chk.DoAlarmCheck_RetAlarmFlag())
        Assert.Equal(0, chk.DoAlarmCheck_SetAndCheckVal(50, 0))
        Assert.Equal(2, chk.DoAlarmCheck_SetAndCheckVal(250, 0))
    End Sub

    ' Job 2: 警報条件設定 from the main window's menu refuses a limit that is not a number, saves
    ' the new limits, shows them on the main screen at once and again after a restart.
    <Fact>
    Public Sub AlarmOptionDialog_RefusesText_SavesAndShowsLimits()
        DoWithIniFiles(
            Sub()
                Dim frm As FrmMain = StartTests.DoStartMain()
                Dim Msgs As List(Of String) = Nothing
                Try
                    TestUi.DoOnDialog(Of FrmAlarmOptionSet)(
                        Sub() frm.警報条件設定ToolStripMenuItem1.PerformClick(),
                        Sub(dlg)
                            Msgs = DoAnswerMessageBoxes(Sub()
                                                            dlg.txtCHUUIKW.Text = "abc"
                                                            dlg.btnOK.PerformClick()
                                                        End Sub)
                            Assert.True(dlg.Visible)
                            dlg.txtCHUUIKW.Text = "120.5"
                            dlg.txtKEIKAIKW.Text = "220"
                            dlg.txtGENKAIKW.Text = "320"
                            dlg.txtCHUUIEXEMM.Text = "2"
                            dlg.chkPCALARMMAIL.Checked = True
                            dlg.btnOK.PerformClick()
                            Assert.False(dlg.Visible)
                        End Sub)
                    Assert.Equal({"入力データが間違っています。"}, Msgs)
                    Assert.Equal("120.5 kW", frm.txtLimitCHUUI.Text)
                    Assert.Equal("320 kW", frm.txtLimitGENKAI.Text)
                Finally
                    frm.Close()
                End Try
                G_CHUUIKW = 0 : G_GENKAIKW = 0 : G_CHUUIEXEMM = 0 : G_PCALARMMAILONOFF = 0
                frm = StartTests.DoStartMain()
                Try
                    Assert.Equal("120.5 kW", frm.txtLimitCHUUI.Text)
                    Assert.Equal("220 kW", frm.txtLimitKEIKAI.Text)
                    Assert.Equal(2, G_CHUUIEXEMM)
                    Assert.Equal(1, G_PCALARMMAILONOFF)
                Finally
                    frm.Close()
                End Try
            End Sub, "ALARMOPTION.INI", "DemandWatch.ini")
    End Sub
End Class

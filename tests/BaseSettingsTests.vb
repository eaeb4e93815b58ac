Imports System.Windows.Forms
Imports ObbeVan

' Issue 8: the basic, display and comm-base settings, the masters and the multi-group dialog.
Public Class BaseSettingsTests

    ''' <summary>
    ''' The settings files a test may write. DoWithFilesKept saves and removes each one before the
    ''' test, so every test starts with none of them present and reads defaults.
    ''' </summary>
    Private Shared ReadOnly C_FILES As String() = {GC_INIFILE, "FOLDER.INI", GC_MAS_CLIENT_INIFILE, GC_MAS_GROUP_INIFILE, GC_MAS_CH_INIFILE}

    ' Runs act with the settings files of the test folder put back as they were afterwards.
    Private Shared Sub DoWithFilesKept(ByVal act As Action)
        ' G_MyPath is set first because the file paths below, DoIni and the app's own settings
        ' code are all built from it.
        G_MyPath = KSPMyAppDir()
        Dim Kept As New Dictionary(Of String, Byte())
        For Each s In C_FILES
            Dim sFile = Path.Combine(G_MyPath, s)
            ' Only files that existed are kept. Each is deleted, so the action starts as if it had
            ' never been saved.
            If File.Exists(sFile) Then Kept(sFile) = File.ReadAllBytes(sFile) : File.Delete(sFile)
        Next
        ' The action runs under Try, so the files are put back even when an assertion inside it
        ' throws.
        Try
            act()
        Finally
            For Each s In C_FILES
                Dim sFile = Path.Combine(G_MyPath, s)
                ' Whatever the action wrote is deleted first. A file that was absent before stays
                ' absent; a kept one is written back byte for byte.
                If File.Exists(sFile) Then File.Delete(sFile)
                If Kept.ContainsKey(sFile) Then File.WriteAllBytes(sFile, Kept(sFile))
            Next
        End Try
    End Sub

    Private Shared Function DoIni(ByVal sSection As String, ByVal sKey As String, Optional ByVal sFile As String = "DemandWatch.ini") As String
        ' "(none)" is the default, so a key that was never written can be told apart from one
        ' saved as an empty string. For example, NAME01 reads "" after a delete while NAME03 reads
        ' "(none)".
        Return KSPDoGetIniString(sSection, sKey, "(none)", G_MyPath & "\" & sFile)
    End Function

    ' The samples that reached the ALSA stand-in's file (waits up to 10 s for intLen bytes).
    Private Shared Function DoWaitSound(ByVal sOut As String, ByVal intLen As Integer) As Byte()
        ' Polls at most 100 times, 100 ms apart, which is about 10 s. It stops early once the file
        ' holds at least intLen bytes.
        For i As Integer = 1 To 100
            If File.Exists(sOut) AndAlso New FileInfo(sOut).Length >= intLen Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' A file that never appears fails here. A file that appears but stays shorter than intLen
        ' is still returned, and the caller compares only that many bytes.
        Assert.True(File.Exists(sOut), "nothing played")
        Return File.ReadAllBytes(sOut)
    End Function

    ' A file dropped on a box, as Explorer drops it.
    Private Shared Sub DoDropFile(ByVal box As Control, ByVal sFile As String)
        ' The data object holds one path under FileDrop, the format the box's DragDrop handler
        ' reads.
        Dim ev As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {sFile}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        ' OnDragDrop is protected, so reflection calls it on the control. This raises its DragDrop
        ' event without a real drag.
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {ev})
    End Sub

    ' Job 1: the toolbar's 基本設定 and the right-click 基本設定 both open FrmBaseInfSet1; a sound
    ' file dropped on its box is played by 試聴 through PlayWav.exe (ALSA stand-in).
    <Fact>
    Public Sub BaseInf_BothMenus_ContractSavedAndBarRedrawn_DroppedSoundPlays_EmptyRefused()
        DoWithFilesKept(
            Sub()
                ' The form must be shown so its menu items can be clicked and picProgress paints.
                Dim f As New FrmMain
                f.Show()
                Dim Paints As Integer = 0
                ' A GUID in the name keeps repeated runs from colliding. sOut is the same path
                ' plus ".raw".
                Dim sWav As String = Path.Combine(G_MyPath, "i8try_" & Guid.NewGuid().ToString("N") & ".wav")
                Dim sOut As String = sWav & ".raw"
                ' The returned bytes are compared later with what DoWaitSound reads back from
                ' sOut.
                Dim Samples As Byte() = DoMakeWav(sWav)
                ' Points sound output at sOut, the file DoWaitSound later polls.
                DoSoundToFile(sOut)
                ' Counts paints of the progress bar. Paints is zeroed just before OK, so a
                ' positive count shows the save caused a redraw.
                AddHandler f.picProgress.Paint, Sub() Paints += 1
                Try
                    ' Every message box raised while the dialog runs is answered and its text
                    ' collected, so the single expected message can be checked after the dialog
                    ' closes.
                    Dim Msgs = TestUi.DoAnswerMessageBoxes(
                        Sub() TestUi.DoOnDialog(Of FrmBaseInfSet1)(Sub() f.子機数設定ToolStripMenuItem.PerformClick(),
                                                            Sub(d)
                                                                ' With the box emptied, the try button must raise
                                                                ' the one message asserted after the dialog, not
                                                                ' play anything.
                                                                d.txtCHUUI.Text = ""
                                                                d.btnTryMusicCHUUI.PerformClick()
                                                                ' The drop must put the full path into txtKEIKAI,
                                                                ' which is what the try button plays.
                                                                DoDropFile(d.txtKEIKAI, sWav)
                                                                Assert.Equal(sWav, d.txtKEIKAI.Text)
                                                                d.btnTryMusicKEIKAI.PerformClick()
                                                                ' Waits for 4000 bytes. Played may be shorter than
                                                                ' the whole file, so only that prefix of Samples is
                                                                ' compared.
                                                                Dim Played As Byte() = DoWaitSound(sOut, 4000)
                                                                Assert.Equal(Samples.Take(Played.Length), Played)
                                                                d.txtDMDKEIYAKU.Text = "450"
                                                                Paints = 0
                                                                d.btnOK.PerformClick()
                                                            End Sub))
                    ' Exactly one message shows that the dropped file played without complaint and
                    ' that OK with 450 was accepted.
                    Assert.Equal({"音声ファイル(Wavファイル)を指定してください。"}, Msgs)
                    ' The global holds a Double while the INI holds the text "450". Both must
                    ' change.
                    Assert.Equal(450.0, G_DMDKEIYAKU)
                    Assert.Equal("450", DoIni("BASEINF", "DEMANDCONTRACT"))
                    Assert.True(Paints > 0, "progress bar not redrawn (toolbar)")

                    ' Second route to the same dialog. 520 differs from 450, so the check proves
                    ' this save ran.
                    TestUi.DoOnDialog(Of FrmBaseInfSet1)(Sub() f.基本設定ToolStripMenuItem.PerformClick(),
                                                  Sub(d)
                                                      d.txtDMDKEIYAKU.Text = "520"
                                                      Paints = 0
                                                      d.btnOK.PerformClick()
                                                  End Sub)
                    Assert.Equal(520.0, G_DMDKEIYAKU)
                    Assert.Equal("520", DoIni("BASEINF", "DEMANDCONTRACT"))
                    Assert.True(Paints > 0, "progress bar not redrawn (right click)")
                Finally
                    f.Close()
                    f.Dispose()
                    ' G_DMDKEIYAKU is shared state, so it is cleared for later tests.
                    G_DMDKEIYAKU = 0
                    ' Playback of sWav is ended before the WAV and its output file are deleted.
                    DoEndPlayWav(sWav)
                    File.Delete(sWav)
                    File.Delete(sOut)
                End Try
            End Sub)
    End Sub

    ' Job 2: COMMSCREENVIEW on opens the comm monitor at the next start; a graph scale out of
    ' GC_GRAPH_MEMORISCALE_MIN..MAX is refused and changes nothing.
    <Fact>
    Public Sub DispBaseInf_CommMonitorAfterRestart_ScaleOutOfRangeRefused()
        DoWithFilesKept(
            Sub()
                ' Known starting values let the refused OK be shown to change nothing.
                G_CommScreenView = 0
                G_Graph1Scale = 150
                Dim d As New FrmDispBaseInfSet
                d.Show()
                d.chkCommScreenView.Checked = True
                ' One above GC_GRAPH_MEMORISCALE_MAX, so the whole entry is refused, the checked
                ' box included.
                d.txtGraphScale.Text = (GC_GRAPH_MEMORISCALE_MAX + 1).ToString
                Assert.Equal({"入力データが間違っています。"}, TestUi.DoAnswerMessageBoxes(Sub() d.btnOK.PerformClick()))
                Assert.True(d.Visible)
                Assert.Equal(0, G_CommScreenView)
                ' "(none)" shows that not even COMMSCREENVIEW was written on refusal.
                Assert.Equal("(none)", DoIni("SYSTEM", "COMMSCREENVIEW"))
                ' 200 is accepted. The dialog hides, and both the global and GRAPH/DMDSCALE take
                ' it.
                d.txtGraphScale.Text = "200"
                d.btnOK.PerformClick()
                Assert.False(d.Visible)
                Assert.Equal(200, G_Graph1Scale)
                Assert.Equal("200", DoIni("GRAPH", "DMDSCALE"))

                ' Cleared again, so the 1 seen after Show can only come from reading the saved
                ' setting at startup.
                G_CommScreenView = 0
                Dim f As New FrmMain
                Try
                    f.Show()
                    Assert.Equal(1, G_CommScreenView)
                    Assert.True(Application.OpenForms.OfType(Of FrmComm)().Any(Function(x) x.Visible), "comm monitor not open")
                Finally
                    ' OpenForms is copied with ToList because closing a form changes the
                    ' collection being walked.
                    For Each c In Application.OpenForms.OfType(Of FrmComm)().ToList()
                        c.Close()
                    Next
                    f.Close()
                    f.Dispose()
                    ' Restores the values the other tests expect.
                    G_CommScreenView = 0
                    G_Graph1Scale = 150
                End Try
            End Sub)
    End Sub

    ' Job 3: the daily read at a set time (and the power factor) saved and read back at the next
    ' start; an hour outside InitDefault's range is refused; an empty power factor reads as 0.
    <Fact>
    Public Sub GetDataPara_DailyReadTimeSavedAndReadAtNextStart()
        DoWithFilesKept(
            Sub()
                Dim d As New FrmGetDataParaSet
                d.Show()
                d.chkLastDayAutoRecv.Checked = True
                ' Hour 24 must be refused with one message, and the hour key stays unwritten.
                d.txtLastDayHOUR.Text = "24"
                d.txtLastDayMINU.Text = "45"
                d.txtRIKIRITU.Text = "85"
                Assert.Single(TestUi.DoAnswerMessageBoxes(Sub() d.btnOK.PerformClick()))
                Assert.Equal("(none)", DoIni("BASEINF", "LASTDAYREADHOUR"))
                ' Only the hour changes; the other boxes keep what was typed before the refusal.
                d.txtLastDayHOUR.Text = "7"
                d.btnOK.PerformClick()
                Assert.False(d.Visible)

                ' Globals are set to values unlike the saved ones, so each assertion below can
                ' pass only if Init reads the file.
                G_LastDayAutoRecv = 0 : G_LastDayAutoHOUR = 0 : G_LastDayAutoMINU = 15 : G_RIKIRITU = 92
                Try
                    ModMain.Init("DemandSurvei")
                    Assert.Equal(1, G_LastDayAutoRecv)
                    Assert.Equal(7, G_LastDayAutoHOUR)
                    Assert.Equal(45, G_LastDayAutoMINU)
                    Assert.Equal(85, G_RIKIRITU)
                    ' 85 saved as the power factor gives G_PowerRate 0.85 (85 / 100), compared to
                    ' 6 decimal places.
                    Assert.Equal(0.85, G_PowerRate, 6)
                    ' Writes an empty POWERFACTOR straight into the file, so the second Init must
                    ' read it as 0.
                    KSPDoSetIniString("BASEINF", "POWERFACTOR", "", G_MyPath & "\DemandWatch.ini")
                    ModMain.Init("DemandSurvei")
                    Assert.Equal(0, G_RIKIRITU)
                Finally
                    ' Restores the globals to the values the other tests assume.
                    G_LastDayAutoRecv = 1 : G_LastDayAutoHOUR = 0 : G_LastDayAutoMINU = 15 : G_RIKIRITU = 92 : G_PowerRate = 0.92
                End Try
            End Sub)
    End Sub

    ' Job 4: each master: two entries added, one renamed, one deleted; the file keeps the rest for
    ' the next opening; an empty name is refused. The CH entry takes a location from its master.
    <Fact>
    Public Sub Masters_AddRenameDelete_KeptInFile_EmptyNameRefused()
        DoWithFilesKept(
            Sub()
                ' All three master forms are driven through the FrmMasChannel type, so one routine
                ' covers each.
                DoMasterJob(New FrmMasClient, GC_MAS_CLIENT_INIFILE, "LOCATION")
                DoMasterJob(New FrmMasGroup, GC_MAS_GROUP_INIFILE, "GROUP")
                DoMasterJob(New FrmMasChannel, GC_MAS_CH_INIFILE, "CH")
                ' Channel 1 was deleted and channel 2 renamed. LOCATION02 reads 2, the number of
                ' the only client entry the first job leaves.
                Assert.Equal("", DoMasRetCHName(1))
                Assert.Equal("B2", DoMasRetCHName(2))
                Assert.Equal("2", DoIni("CH", "LOCATION02", GC_MAS_CH_INIFILE))
            End Sub)
    End Sub

    Private Shared Sub DoMasterJob(ByVal d As FrmMasChannel, ByVal sFile As String, ByVal sSection As String)
        d.Show()
        ' Adds entries 1 and 2. A location is picked only where the combo holds more than one
        ' item.
        For Each s In {"1:A", "2:B"}
            d.txtNo.Text = s.Split(":"c)(0)
            d.txtName.Text = s.Split(":"c)(1)
            If d.cmbLocation.Items.Count > 1 Then d.cmbLocation.SelectedIndex = 1
            d.btnAdd.PerformClick()
        Next
        ' Renaming works by number: entry 2 gets the new name B2.
        d.txtNo.Text = "2" : d.txtName.Text = "B2" : d.btnChange.PerformClick()
        ' Deleting also needs only the number. The entry's key stays in the file with an empty
        ' value, as NAME01 shows.
        d.txtNo.Text = "1" : d.btnDelete.PerformClick()
        ' A name of one space counts as empty and is refused, so NAME03 is never written.
        d.txtNo.Text = "3" : d.txtName.Text = " "
        Assert.Equal({"名称を入力してください。"}, TestUi.DoAnswerMessageBoxes(Sub() d.btnAdd.PerformClick()))
        d.btnOK.PerformClick()
        Assert.Equal("", DoIni(sSection, "NAME01", sFile))
        Assert.Equal("B2", DoIni(sSection, "NAME02", sFile))
        Assert.Equal("(none)", DoIni(sSection, "NAME03", sFile))

        ' A fresh instance of the same concrete form, so the grid must be filled from the file.
        Dim d2 As FrmMasChannel = CType(Activator.CreateInstance(d.GetType()), FrmMasChannel)
        d2.Show()
        ' Only entry 2 is left, with its name in the second cell.
        Assert.Equal(1, d2.DataGridView1.Rows.Count)
        Assert.Equal("B2", d2.DataGridView1.Rows(0).Cells(1).Value)
        ' Cancel closes the form without writing the file again.
        d2.btnCancel.PerformClick()
    End Sub

    ' Job 5: マルチGRP設定 stays hidden without the licence; behind the check the dialog saves a
    ' group's address and the group in use to FOLDER.INI, and the link and the data folder follow.
    <Fact>
    Public Sub MultiGRP_HiddenWithoutLicence_GroupAddressSavedBehindTheCheck()
        DoWithFilesKept(
            Sub()
                Dim f As New FrmMain
                f.Show()
                ' Nothing in this test enables the menu item, so it must be unavailable.
                Assert.False(f.マルチＧＲＰ設定ToolStripMenuItem.Available)
                f.Close()
                f.Dispose()

                ' The single-group address is saved here and restored in Finally.
                Dim sIP00 As String = G_IP00
                Dim intPORT00 As Integer = G_PORT00
                Try
                    G_IP00 = "" : G_PORT00 = 0
                    DoDataPath_InitDefault()
                    Dim d As New FrmSetMultiGRPInf
                    d.Show()
                    ' cmbNo index 2 writes IP03 and PORT03, while cmbCurrentFolderNo index 3
                    ' writes CURRENTFOLDERNO 3, so the two lists are offset by one.
                    d.cmbNo.SelectedIndex = 2
                    d.txtIPADR.Text = "127.0.0.1"
                    d.txtPortNo.Text = "6021"
                    d.cmbCurrentFolderNo.SelectedIndex = 3
                    d.btnSET.PerformClick()
                    ' SET has already saved, so Cancel only closes and the saved values stay.
                    d.btnCancel.PerformClick()
                    ' The data path follows the group in use: folder 03 under C:\GRPMULTI.
                    Assert.Equal("C:\GRPMULTI\03", DoDataPath_RetStatus())
                    Assert.Equal("127.0.0.1", DoIni("FOLDER", "IP03", "FOLDER.INI"))
                    Assert.Equal("6021", DoIni("FOLDER", "PORT03", "FOLDER.INI"))
                    Assert.Equal("3", DoIni("SYSTEM", "CURRENTFOLDERNO", "FOLDER.INI"))

                    ' The in-memory copies are cleared, so InitDefault must reread FOLDER.INI for
                    ' the address and port.
                    G_CurrentFolderNo = 0 : G_FolderIPADR(3) = "" : G_FolderPORT(3) = 0
                    DoDataPath_InitDefault()
                    Assert.Equal("127.0.0.1", DoMultiGRP_RetIP())
                    Assert.Equal(6021, DoMultiGRP_RetPORT())
                Finally
                    G_IP00 = sIP00 : G_PORT00 = intPORT00
                    G_CurrentFolderNo = 0 : G_FolderIPADR(3) = "" : G_FolderPORT(3) = 0
                    ' With the group number cleared, the data path is set back before the folders
                    ' are removed.
                    DoDataPath_SetParentFolder()
                    If Directory.Exists("C:/GRPMULTI/03") Then Directory.Delete("C:/GRPMULTI/03")
                    ' The parent folder is removed only when empty, so anything else in it
                    ' survives.
                    If Directory.Exists("C:/GRPMULTI") AndAlso Not Directory.EnumerateFileSystemEntries("C:/GRPMULTI").Any() Then Directory.Delete("C:/GRPMULTI")
                End Try
            End Sub)
    End Sub
End Class

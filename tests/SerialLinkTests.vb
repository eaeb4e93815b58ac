Imports System.Windows.Forms
Imports ObbeVan

' Issue 5: the controller over RS-232C (a socat pty joined to the controller stand-in; the test
' host runs with stubs/serialshim in LD_PRELOAD, see Tests.vbproj) and the link settings dialogs.
Public Class SerialLinkTests
    Implements IDisposable
    ''' <summary>
    ''' Restores the program's INI and log files on Dispose, undoing the SetIni writes.
    ''' </summary>
    Private ReadOnly Files As New AppFilesBackup()
    ''' <summary>
    ''' Controller and socat processes, killed in Dispose.
    ''' </summary>
    Private ReadOnly Loc_Procs As New List(Of Process)
    Private ReadOnly Loc_Links As New List(Of String)
    ''' <summary>
    ''' Controller stdout lines, appended from the output reader's thread, hence the SyncLock around
    ''' every access.
    ''' </summary>
    Private ReadOnly Loc_CtlOut As New List(Of String)
    Private Loc_Port As Integer

    Public Sub New()
        G_MyPath = KSPMyAppDir()
        Files.SetIni(GC_INIFILE, "BASEINF", "LASTMONTHAUTOREAD", "0")
    End Sub

    ''' <summary>
    ''' Files are restored first, which also closes every open form; then the processes go, and then
    ''' the pty links they made.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Files.Dispose()
        For Each p In Loc_Procs
            p.Kill() : p.WaitForExit()
        Next
        For Each s In Loc_Links
            File.Delete(s)
        Next
    End Sub

    ''' <summary>
    ''' Listening on port 0 lets the OS pick a free loopback port, which is read before stopping.
    ''' </summary>
    Private Shared Function DoFreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        DoFreePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function

    ''' <summary>
    ''' Copies the matches under the lock, so the caller can enumerate while output keeps arriving.
    ''' </summary>
    Private Function DoCtlLines(ByVal sPart As String) As List(Of String)
        SyncLock Loc_CtlOut
            Return Loc_CtlOut.Where(Function(s) s.Contains(sPart)).ToList()
        End SyncLock
    End Function

    ' The controller stand-in on a free port.
    Private Sub DoStartController()
        Loc_Port = DoFreePort()
        Dim sExe = Path.GetFullPath(Path.Combine(G_MyPath, "../../../../stubs/BeLinksController/bin/Debug/BeLinksController.exe"))
        Dim p = Process.Start(New ProcessStartInfo("mono", """" & sExe & """ " & Loc_Port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Loc_Procs.Add(p)
        ' Attached before BeginOutputReadLine so no early line is missed; Nothing marks the end of
        ' output.
        AddHandler p.OutputDataReceived, Sub(s, e)
                                             If e.Data Is Nothing Then Exit Sub
                                             SyncLock Loc_CtlOut
                                                 Loc_CtlOut.Add(e.Data)
                                             End SyncLock
                                         End Sub
        p.BeginOutputReadLine()
        DoWait(Function() DoCtlLines("listening").Count > 0, 20000)
    End Sub

    ' socat with a pty linked at sLink as its first address.
    Private Sub DoStartPty(ByVal sLink As String, ByVal sOther As String)
        ' Recorded before socat starts, so Dispose removes the link even if a later step fails.
        Loc_Links.Add(sLink)
        ' Raw mode without echo passes bytes unchanged; socat relays them between the pty at sLink
        ' and sOther.
        Loc_Procs.Add(Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & sLink & " " & sOther) With {.UseShellExecute = False}))
        ' The link appears only once socat is up; waits up to 5 s.
        DoWait(Function() File.Exists(sLink), 5000)
        Assert.True(File.Exists(sLink), "no pty")
    End Sub

    ' The controller stand-in reached through a pty (COMPORT), RS-232C chosen: the main window.
    Private Function DoStartSerialMain() As FrmMain
        DoStartController()
        ' The port number makes the temp link name distinct for each controller.
        Dim sLink = Path.Combine(Path.GetTempPath(), "i5pty" & Loc_Port)
        DoStartPty(sLink, "tcp:127.0.0.1:" & Loc_Port)
        ' TCP 0 selects RS-232C, and COMPORT points at the pty link.
        Files.SetIni(GC_PROTOCOL_INIFILE, "COMMSELECT", "TCP", "0")
        Files.SetIni(GC_PROTOCOL_INIFILE, "RS232C", "COMPORT", sLink)
        Dim frm = StartTests.DoStartMain()
        ' The title shows the link as the port, proving the INI was read at start.
        Assert.Contains("[PORT=" & sLink & ",BAUDRATE=38400]", frm.Text)
        Return frm
    End Function

    ' open shows a dialog with ShowDialog; act runs on it once shown. Returns the message boxes.
    Private Shared Function DoOnDialog(Of T As Form)(ByVal open As Action, ByVal act As Action(Of T)) As List(Of String)
        ' Message boxes raised while the dialog is up are answered and returned for the caller to
        ' check.
        Return TestUi.DoAnswerMessageBoxes(Sub() TestUi.DoOnDialog(Of T)(open, act))
    End Function

    Private Shared Function DoIni(ByVal sSection As String, ByVal sKey As String) As String
        ' "(none)" marks a missing key.
        Return KSPDoGetIniString(sSection, sKey, "(none)", G_MyPath & "\" & GC_PROTOCOL_INIFILE)
    End Function

    ' Job 1: 接続 opens the pty, the shown demand is the controller's reply; 切断 closes it.
    <Fact>
    Public Sub Serial_ConnectShowsControllerDemand_DisconnectCloses()
        Dim frm = DoStartSerialMain()
        frm.接続ToolStripMenuItem.PerformClick()
        Assert.True(frm.SerialPortBeLinks.IsOpen)
        DoWait(Function() frm.lblTime.Text.Length = 8 AndAlso DoCtlLines("," & frm.lblTime.Text).Count > 0, 20000)
        ' D,ALM,ALF,VDM,VYS,ZAN,yyyy/MM/dd,HH:mm:ss  (kW x10)
        Dim f = DoCtlLines("-> D,").Last(Function(s) s.EndsWith("," & frm.lblTime.Text)).Split(","c)
        ' Fields 3 and 4 are in tenths of kW: 1234 becomes 123.4_kw, and 5 becomes 0.5_kw.
        Assert.Equal((Val(f(3)) / 10).ToString("###0.0") & "_kw", frm.txtDMVal.Text)
        Assert.Equal((Val(f(4)) / 10).ToString("###0.0") & "_kw", frm.txtYSVal.Text)
        frm.切断ToolStripMenuItem.PerformClick()
        Assert.False(frm.SerialPortBeLinks.IsOpen)
    End Sub

    ' Job 2: 通信選択 戻る changes nothing; TCP/IP 登録 closes the serial link and shows the IP.
    <Fact>
    Public Sub CommSelect_CancelKeepsSerial_TCPClosesItAndIsSaved()
        Dim frm = DoStartSerialMain()
        frm.接続ToolStripMenuItem.PerformClick()
        ' The cancel uses 通信選択ToolStripMenuItem1 and the OK below uses 通信選択ToolStripMenuItem, so
        ' both items open this dialog.
        DoOnDialog(Of FrmCommSelect)(Sub() frm.通信選択ToolStripMenuItem1.PerformClick(), Sub(d) d.btnCancel.PerformClick())
        Assert.False(G_TCP)
        Assert.True(frm.SerialPortBeLinks.IsOpen)
        DoOnDialog(Of FrmCommSelect)(Sub() frm.通信選択ToolStripMenuItem.PerformClick(),
                                     Sub(d)
                                         ' The dialog opens showing the current choice.
                                         Assert.True(d.rbRS232C.Checked)
                                         d.rbTCPIP.Checked = True
                                         d.btnOK.PerformClick()
                                     End Sub)
        Assert.True(G_TCP)
        Assert.False(frm.SerialPortBeLinks.IsOpen)
        ' The title switches to the IP form once TCP/IP is chosen.
        Assert.Contains("[IP=127.0.0.1,PORT#=5000]", frm.Text)
        Assert.Equal("1", DoIni("COMMSELECT", "TCP"))
    End Sub

    ' Job 3: TCP/IP設定 refuses port 0, saves the new port, 接続 uses it; a change closes the link.
    <Fact>
    Public Sub LANSet_NewPortSavedAndUsed_ChangeClosesOpenLink()
        ' Only the controller is started: this test reaches it over TCP on Loc_Port, not through a
        ' pty.
        DoStartController()
        Dim frm = StartTests.DoStartMain()
        Dim Msgs = DoOnDialog(Of FrmLANSet)(Sub() frm.TCPIP設定ToolStripMenuItem1.PerformClick(),
                                            Sub(d)
                                                d.txtPortNo.Text = "0"
                                                d.btnOK.PerformClick()
                                                ' Port 0 gives one message and keeps the dialog open
                                                ' for the retry.
                                                Assert.True(d.Visible)
                                                d.txtPortNo.Text = Loc_Port.ToString
                                                d.btnOK.PerformClick()
                                            End Sub)
        Assert.Equal({"入力データが間違っています。"}, Msgs)
        Assert.Equal(Loc_Port.ToString, DoIni("TCPIP", "PORT"))
        Assert.Contains("[IP=127.0.0.1,PORT#=" & Loc_Port & "]", frm.Text)
        frm.接続ToolStripMenuItem.PerformClick()
        Assert.Equal(1, G_TCPOpenFlag)
        DoWait(Function() DoCtlLines("<- GTDM").Count > 0, 10000)
        Assert.NotEmpty(DoCtlLines("<- GTDM"))
        ' OK with the port unchanged leaves the open link alone.
        DoOnDialog(Of FrmLANSet)(Sub() frm.TCPIP設定ToolStripMenuItem.PerformClick(), Sub(d) d.btnOK.PerformClick())
        Assert.Equal(1, G_TCPOpenFlag)
        DoOnDialog(Of FrmLANSet)(Sub() frm.TCPIP設定ToolStripMenuItem.PerformClick(),
                                 Sub(d)
                                     ' A changed port closes the open link and is saved.
                                     d.txtPortNo.Text = "5000"
                                     d.btnOK.PerformClick()
                                 End Sub)
        Assert.Equal(0, G_TCPOpenFlag)
        Assert.Equal("5000", DoIni("TCPIP", "PORT"))
    End Sub

    ' Job 4: COMポート設定 (toolbar) lists the pty linked under /dev, refuses data length 9, saves
    ' and closes the open serial link; the next start reads it and the right-click COMポート設定 shows it.
    <Fact>
    Public Sub COMPortSet_BothMenus_SavedAndReadAtNextStart_DataLength9Refused_OpenLinkClosed()
        ' The free port number only makes the /dev name unique. socat's second address is another
        ' pty, so the link just has to exist for the dialog to list it.
        Dim sDev = "/dev/ttyUSB" & DoFreePort()
        DoStartPty(sDev, "pty,raw,echo=0")
        Dim frm = DoStartSerialMain()
        frm.接続ToolStripMenuItem.PerformClick()
        Assert.True(frm.SerialPortBeLinks.IsOpen)
        Dim Msgs = DoOnDialog(Of FrmBaseInfSet2)(Sub() frm.COM設定ToolStripMenuItem.PerformClick(),
                                                 Sub(d)
                                                     d.ListBox1.SelectedItem = sDev
                                                     d.ListBox2.SelectedItem = "57600"
                                                     ' "05" is saved as GOUKKINO 5 and shown as 05 again
                                                     ' at the next start.
                                                     d.txtMsNo.Text = "05"
                                                     ' 9 is refused with one message; the dialog stays
                                                     ' open for the corrected values.
                                                     d.txtDataLen.Text = "9"
                                                     d.btnOK.PerformClick()
                                                     Assert.True(d.Visible)
                                                     d.txtDataLen.Text = "8"
                                                     ' Parity index 1 is saved as "1" and later shown as
                                                     ' ODD.
                                                     d.CmbParity.SelectedIndex = 1
                                                     d.txtStopBit.Text = "2"
                                                     d.btnOK.PerformClick()
                                                 End Sub)
        Assert.Equal({"入力データが間違っています。"}, Msgs)
        ' Registering closed the open serial link.
        Assert.False(frm.SerialPortBeLinks.IsOpen)
        For Each kv In {({"COMPORT", sDev}), ({"BAUDRATE", "57600"}), ({"DATABITS", "8"}), ({"PARITY", "1"}), ({"STOPBITS", "2"}), ({"GOUKKINO", "5"})}
            Assert.Equal(kv(1), DoIni("RS232C", kv(0)))
        Next
        frm.Close()
        ' Globals are set to other values, so the checks after the restart pass only if the new
        ' main window reads the saved INI.
        G_ConnectRS232C_Port = "COM1" : G_RS232CBaudRate = 38400 : G_RS232CDataBits = 7 : G_RS232CParity = IO.Ports.Parity.None : G_RS232CStopBits = IO.Ports.StopBits.One : G_GOUKINo = 1
        frm = StartTests.DoStartMain()
        ' The right-click item is used this time; the toolbar one was used above.
        DoOnDialog(Of FrmBaseInfSet2)(Sub() frm.COMポート設定ToolStripMenuItem.PerformClick(),
                                      Sub(d)
                                          Assert.Equal(sDev, d.ListBox1.SelectedItem)
                                          Assert.Equal("57600", d.ListBox2.SelectedItem)
                                          Assert.Equal("8", d.txtDataLen.Text)
                                          Assert.Equal("ODD", d.CmbParity.Text)
                                          Assert.Equal("2", d.txtStopBit.Text)
                                          Assert.Equal("05", d.txtMsNo.Text)
                                          d.btnCancel.PerformClick()
                                      End Sub)
    End Sub
End Class

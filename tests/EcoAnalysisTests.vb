Imports System.Windows.Forms
Imports ObbeVan

' CH comparison graph, eco-data analysis and the monthly mail (issue 13). Eco day files of the
' documented layout are written by DataViewTests.DoWriteTempFile into the data folder "C:" under
' a temporary current folder: each half hour of such a day holds (3075 + n) / 100 kWh, a day
' 1487.28 kWh.
Public Class EcoAnalysisTests
    Implements IDisposable

    ''' <summary>
    ''' Saved before the constructor changes the current folder, so Dispose can put it back.
    ''' </summary>
    Private ReadOnly Loc_SavedDir As String = Environment.CurrentDirectory
    Private ReadOnly Loc_Dir As String = Path.Combine(Path.GetTempPath(), "ecoanalysis_" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The channel-name file in the program folder: it is deleted both in setup and in Dispose, so
    ''' only the name written here is present during a test.
    ''' </summary>
    Private ReadOnly Loc_MasFile As String = Path.Combine(KSPMyAppDir(), GC_MAS_CH_INIFILE)

    Public Sub New()
        G_MyPath = KSPMyAppDir()
        G_Language = 0
        ' With two channels, the analysis grid has a day column, two channel columns and a total
        ' column, four in all, as the header row check shows. Dispose sets it back to 10.
        G_NumKOKI = 2
        File.Delete(Loc_MasFile)
        ' Only channel 1 gets a name, so its label reads "CH01" followed by the name while channel
        ' 2 shows the bare "CH02".
        KSPDoSetIniString("CH", "NAME01", "1F空調機", Loc_MasFile)
        Directory.CreateDirectory(Loc_Dir)
        ' The current folder is switched before DoDataPath_SetParentFolder runs, so the data
        ' folder, and every file DoWriteEco writes, lies under the temporary folder that Dispose
        ' deletes.
        Environment.CurrentDirectory = Loc_Dir
        DoDataPath_SetParentFolder()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The current folder is moved back out of the temporary folder before that folder is
        ' deleted with its contents.
        Environment.CurrentDirectory = Loc_SavedDir
        Directory.Delete(Loc_Dir, True)
        File.Delete(Loc_MasFile)
        ' Puts back the globals that the monthly-mail test changes, so later tests start from the
        ' usual values.
        G_IF_MONTHLYMAIL = 0
        G_NumKOKI = 10
        G_SMTPServer = "" : G_SMTPPort = 25 : G_MailFrom = ""
        For i As Integer = 1 To GC_SENDTO_MAX
            G_SendTo(i) = ""
        Next
    End Sub

    Private Shared Sub DoWriteEco(ByVal d As Date, ByVal intCH As Integer)
        ' The target path comes from DoMakeBeLinksFileFullPathECO, built from the year, month, day
        ' and channel, the same names the graph and analysis dialogs find.
        DataViewTests.DoWriteTempFile(d, intCH, DoMakeBeLinksFileFullPathECO(d.Year, d.Month, d.Day, intCH))
    End Sub

    ' CH毎比較グラフ (FrmMain's menu): a day of two channels draws both series with their names;
    ' a day without data says so.
    <Fact>
    Public Sub Graph_DayOfTwoChannelsDrawsBothWithNames_DayWithoutSaysSo()
        DoWriteEco(#7/9/2024#, 1)
        DoWriteEco(#7/9/2024#, 2)
        Dim Names As List(Of String) = Nothing
        ' The 1×1 bitmap only keeps bmp assigned; the callback replaces it with one the size of
        ' the graph box.
        Dim bmp As New Drawing.Bitmap(1, 1)
        Dim Msgs As List(Of String)
        Using frmMain As New FrmMain
            Msgs = DataViewTests.DoOnDialog(Of FrmEcoGraph)(frmMain.CH毎比較グラフToolStripMenuItem,
                Sub(d)
                    d.calSelect.SetDate(#7/9/2024#)
                    d.btnOK.PerformClick()
                    ' ToList takes a copy, because the next OK on an empty day clears Loc_Names,
                    ' as the assertion after it shows.
                    Names = d.Loc_Names.ToList()
                    bmp = New Drawing.Bitmap(d.picGraph.Width, d.picGraph.Height)
                    ' The graph is captured before the empty day is chosen, while both series are
                    ' still drawn.
                    d.picGraph.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, bmp.Width, bmp.Height))
                    d.calSelect.SetDate(#7/10/2024#)
                    d.btnOK.PerformClick()
                    Assert.Empty(d.Loc_Names)
                End Sub)
        End Using
        Assert.Equal({"CH01 1F空調機", "CH02"}, Names)
        Dim Colors As New HashSet(Of Integer)
        ' Every second pixel in each direction is read, a quarter of the picture, and the distinct
        ' colours are gathered in a set.
        For x As Integer = 0 To bmp.Width - 1 Step 2
            For y As Integer = 0 To bmp.Height - 1 Step 2
                Colors.Add(bmp.GetPixel(x, y).ToArgb())
            Next
        Next
        Assert.Contains(Drawing.Color.Lime.ToArgb(), Colors)
        Assert.Contains(Drawing.Color.Cyan.ToArgb(), Colors)
        ' Only the empty day raises a message box, so exactly one is captured across both OK
        ' clicks.
        Assert.Contains("データがありません", Assert.Single(Msgs))
    End Sub

    ' アナライズ (FrmMain's toolbar button): each channel's day and month totals and the month's
    ' total match the files; a month without data says so.
    <Fact>
    Public Sub Analyze_DayAndMonthTotalsMatchFiles_MonthWithoutSaysSo()
        DoWriteEco(#6/1/2024#, 1)
        DoWriteEco(#6/2/2024#, 1)
        DoWriteEco(#6/2/2024#, 2)
        Dim Rows As New List(Of String)
        Dim Msgs As List(Of String)
        Using frmMain As New FrmMain
            Msgs = DataViewTests.DoOnDialog(Of FrmAnalyzeEcoData)(frmMain.ToolStripButton9,
                Sub(d)
                    d.dtpMonth.Value = #6/15/2024#
                    d.btnOK.PerformClick()
                    ' The header texts are joined first, so Rows(0) is the header and Rows(n) is
                    ' day n of the month.
                    Rows.Add(String.Join("|", d.dgvData.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText)))
                    For Each r As DataGridViewRow In d.dgvData.Rows
                        Rows.Add(String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value))))
                    Next
                    ' A month with no files, to raise the no-data message.
                    d.dtpMonth.Value = #7/1/2024#
                    d.btnOK.PerformClick()
                End Sub)
        End Using
        ' 32 rows: the header, the 30 days of the month and the total row.
        Assert.Equal(32, Rows.Count)
        Assert.Equal("日|CH01 1F空調機|CH02|計(kWh)", Rows(0))
        ' Day 1 holds channel 1 only, so channel 2 shows 0.00 and the total equals that one day,
        ' 1487.28.
        Assert.Equal("1|1487.28|0.00|1487.28", Rows(1))
        ' Both channels were written for day 2: 1487.28 + 1487.28 = 2974.56.
        Assert.Equal("2|1487.28|1487.28|2974.56", Rows(2))
        Assert.Equal("3|0.00|0.00|0.00", Rows(3))
        ' Channel 1 has two days, 2 × 1487.28 = 2974.56; channel 2 has one, 1487.28; the grand
        ' total is 2974.56 + 1487.28 = 4461.84.
        Assert.Equal("合計|2974.56|1487.28|4461.84", Rows(31))
        Assert.Contains("データがありません", Assert.Single(Msgs))
    End Sub

    ' The monthly mail at start stays behind the mail licence (there is no key): nothing is sent
    ' and EVENT.ini keeps no date. Behind the check, the dialog opened as DoExecAutoMonthlyMail
    ' opens it (G_IF_MONTHLYMAIL = 1) mails last month's totals to G_SendTo and closes itself.
    <Fact>
    Public Sub MonthlyMail_AtStartNotSentWithoutLicence_BehindTheCheckMailsLastMonth()
        ' The first day of last month. On the 20th, AddDays(1 - 20) steps back 19 days to the 1st,
        ' and AddMonths(-1) then moves to the month before.
        Dim m As Date = Today.AddDays(1 - Today.Day).AddMonths(-1)
        DoWriteEco(m, 1)
        Using Smtp As New SmtpStandIn
            AlarmTestUi.DoWithIniFiles(
                Sub()
                    KSPDoSetIniString("BASEINF", "MONTHLYMAIL", "1", G_MyPath & "\" & GC_INIFILE)
                    KSPDoSetIniString("BASEINF", "LASTMONTHAUTOREAD", "0", G_MyPath & "\" & GC_INIFILE)
                    KSPDoSetIniString("SENDTO", "ADDRESS01", "boss@example.com", G_MyPath & "\" & GC_INIFILE)
                    KSPDoSetIniString("MAILINF", "SMTPSERVER", "127.0.0.1", G_MyPath & "\" & GC_MAILINF_INIFILE)
                    KSPDoSetIniString("MAILINF", "SMTPPORT", Smtp.Port.ToString, G_MyPath & "\" & GC_MAILINF_INIFILE)
                    KSPDoSetIniString("MAILINF", "MAILFROM", "demand@example.com", G_MyPath & "\" & GC_MAILINF_INIFILE)
                    Using frmMain As FrmMain = StartTests.DoStartMain()
                        Dim sw = Stopwatch.StartNew()
                        ' Pumps the message loop for about 2.5 s so the form's start-up processing
                        ' gets time to run before the checks.
                        Do While sw.ElapsedMilliseconds < 2500
                            Application.DoEvents()
                            Threading.Thread.Sleep(20)
                        Loop
                        ' The send-to address was still read at start, even though no mail went
                        ' out.
                        Assert.Equal("boss@example.com", G_SendTo(1))
                        frmMain.Close()
                    End Using
                    ' With no mail sent, no execution date is recorded.
                    Assert.Equal("", KSPDoGetIniString("AUTOUPDATE", "MONTHLYMAILEXECDATE", "", G_MyPath & "\EVENT.ini"))
                End Sub, GC_INIFILE, GC_MAILINF_INIFILE, "EVENT.ini", "TRIAL.INI")
            Assert.Equal("", Smtp.DoGetMessage())

            G_SMTPServer = "127.0.0.1" : G_SMTPPort = Smtp.Port : G_MailFrom = "demand@example.com"
            G_SendTo(2) = "ops@example.com"
            G_IF_MONTHLYMAIL = 1
            Dim frm As New FrmAnalyzeEcoData
            frm.Show()
            ' A single DoEvents after Show is enough for the dialog to send and dispose itself
            ' before the check.
            Application.DoEvents()
            Assert.True(frm.IsDisposed)
            Assert.Contains("ops@example.com", Smtp.DoGetMessage())
            Dim sBody As String = Smtp.DoGetBody()
            ' The body opens with last month formatted as year/month.
            Assert.StartsWith(m.ToString("yyyy/MM") & " 月間電力量(kWh)", sBody)
            Assert.Contains("日,CH01 1F空調機,計(kWh)" & vbCrLf, sBody)
            ' Only one day of channel 1 was written, so channel 1's total and the grand total are
            ' both 1487.28.
            Assert.Contains("合計,1487.28,1487.28" & vbCrLf, sBody)
        End Using
    End Sub
End Class

Imports System.Windows.Forms
Imports ObbeVan

' Raw data, CSV export and history screens (issue 12). The data tree "C:\..." of the program is a
' folder "C:" under the current folder: each test runs in its own temporary current folder.
Public Class DataViewTests
    Implements IDisposable

    Private ReadOnly Loc_SavedDir As String = Environment.CurrentDirectory
    Private ReadOnly Loc_Dir As String = Path.Combine(Path.GetTempPath(), "dataview_" & Guid.NewGuid().ToString("N"))

    Private ReadOnly Loc_MasFile As String = Path.Combine(KSPMyAppDir(), GC_MAS_CH_INIFILE)

    Public Sub New()
        G_MyPath = KSPMyAppDir()
        G_Language = 0
        G_NumKOKI = 10
        File.Delete(Loc_MasFile)
        KSPDoSetIniString("CH", "NAME01", "1F空調機", Loc_MasFile)
        Directory.CreateDirectory(Loc_Dir)
        Environment.CurrentDirectory = Loc_Dir
        DoDataPath_SetParentFolder()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = Loc_SavedDir
        Directory.Delete(Loc_Dir, True)
        File.Delete(Loc_MasFile)
    End Sub

    ' A day file as DoTempCheckDataFile checks it (temperature, and eco in EC1): header "YY/MM/DD",
    ' 48 half hours of four values.
    Friend Shared Function DoWriteTempFile(ByVal d As Date, ByVal intCH As Integer, Optional ByVal sPath As String = Nothing) As String
        sPath = If(sPath, DoMakeBeLinksFileFullPathTEMP(d.Year, d.Month, d.Day, intCH))
        KSPDoMakeCascadeDir2MakeFile2(sPath)
        Dim Lines As New List(Of String) From {d.ToString("yy\/MM\/dd")}
        For i As Integer = 0 To 47
            Lines.Add(intCH.ToString("00") & vbTab & (i \ 2).ToString("00") & ":" & If(i Mod 2 = 0, "00", "30") &
                      vbTab & (1200 + i).ToString() & vbTab & "1000" & vbTab & "0000" & vbTab & "0875")
        Next
        File.WriteAllLines(sPath.Replace("\"c, "/"c), Lines)
        Return sPath.Replace("\"c, "/"c)
    End Function

    ' Clicks the default button of the file dialog that opens while act runs (Mono's dialog form).
    Private Shared Sub DoAcceptFileDialog(ByVal act As Action)
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                     If f.AcceptButton IsNot Nothing AndAlso f.GetType().Name = "DialogForm" Then f.AcceptButton.PerformClick()
                                 Next
                             End Sub
        tmr.Start()
        Try
            act()
        Finally
            tmr.Stop()
            tmr.Dispose()
        End Try
    End Sub

    ' Clicks FrmMain's menu item; act runs on the dialog T once it is shown, then it is closed.
    Friend Shared Function DoOnDialog(Of T As Form)(ByVal item As ToolStripItem, ByVal act As Action(Of T)) As List(Of String)
        Return TestUi.DoAnswerMessageBoxes(Sub() TestUi.DoOnDialog(Of T)(Sub() item.PerformClick(), act))
    End Function

    ' 生データ表示(デマンド) (FrmMain's menu, no licence gate): a month with a file shows its
    ' channels, a month without one says so.
    <Fact>
    Public Sub DemandRawData_MonthShowsItsChannels_MonthWithoutSaysSo()
        Dim Lines As New List(Of String)
        For ch As Integer = 1 To 20
            Lines.Add(ch.ToString("0000") & (1000 + ch).ToString("00000000") & (4321 + ch).ToString("000000") & "17" & ch.ToString("0000"))
        Next
        File.WriteAllLines(DoMakeBeLinksFileFullPathDMD4Write(2024, 6).Replace("\"c, "/"c), Lines)
        Dim Rows As New List(Of String)
        Dim Msgs As List(Of String) = Nothing
        Using frmMain As New FrmMain
            Msgs = DoOnDialog(Of FrmCalenderSelectDMD)(frmMain.生データ表示デマンドToolStripMenuItem,
                Sub(d)
                    d.calSelect.SetDate(#6/20/2024#)
                    d.btnOK.PerformClick()
                    For Each r As DataGridViewRow In d.dgvData.Rows
                        Rows.Add(String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value))))
                    Next
                    d.calSelect.SetDate(#7/1/2024#)
                    d.btnOK.PerformClick()
                    Assert.Equal(0, d.dgvData.Rows.Count)
                End Sub)
        End Using
        Assert.Equal(20, Rows.Count)
        Assert.Equal("01|1F空調機|1001|432.2|17", Rows(0))
        Assert.Equal("20||1020|434.1|17", Rows(19))
        Assert.Contains("データがありません", Assert.Single(Msgs))
    End Sub

    ' 生データ表示(空調機) (begins behind the licence check): a day's eco file shows its 48 half
    ' hours in kWh with their total, channels named from the CH master; a day without says so.
    <Fact>
    Public Sub EcoRawData_DayShows48RowsInKWh_DayWithoutSaysSo()
        DoWriteTempFile(#7/9/2024#, 1, DoMakeBeLinksFileFullPathECO(2024, 7, 9, 1))
        Using frm As New FrmCalenderSelect
            frm.Show()
            Assert.Equal("01 1F空調機", frm.cmbCH.Items(0))
            Assert.Equal(10, frm.cmbCH.Items.Count)
            frm.calSelect.SetDate(#7/9/2024#)
            Assert.Empty(TestUi.DoAnswerMessageBoxes(Sub() frm.btnOK.PerformClick()))
            Assert.Equal(48, frm.dgvData.Rows.Count)
            Assert.Equal({"01", "00:30", "12.01", "10.00", "0.00", "8.75", "30.76"}, frm.dgvData.Rows(1).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))
            frm.calSelect.SetDate(#7/10/2024#)
            Assert.Contains("データがありません", Assert.Single(TestUi.DoAnswerMessageBoxes(Sub() frm.btnOK.PerformClick())))
        End Using
    End Sub

    Private Shared Function DoShowTemp(ByVal d As Date, ByVal intCH As Integer) As FrmCalenderSelectTEMP
        Dim frm As New FrmCalenderSelectTEMP
        frm.Show()
        frm.calSelect.SetDate(d)
        frm.cmbCH.SelectedIndex = intCH - 1
        Return frm
    End Function

    ' 温度データ表示: a day with a file shows its 48 half hours, a day without one says so.
    <Fact>
    Public Sub TempRawData_DayWithFileShows48Rows_DayWithoutSaysSo()
        DoWriteTempFile(#7/9/2024#, 3)
        Dim frm = DoShowTemp(#7/9/2024#, 3)
        Try
            Assert.Empty(TestUi.DoAnswerMessageBoxes(Sub() frm.btnOK.PerformClick()))
            Assert.Equal(48, frm.dgvData.Rows.Count)
            Assert.Equal("23:30", frm.dgvData.Rows(47).Cells(1).Value)
            Assert.Equal("-12.5", frm.dgvData.Rows(47).Cells(5).Value)
            frm.calSelect.SetDate(#7/10/2024#)
            Dim Msgs = TestUi.DoAnswerMessageBoxes(Sub() frm.btnOK.PerformClick())
            Assert.Contains("データがありません", Assert.Single(Msgs))
            Assert.Equal(0, frm.dgvData.Rows.Count)
        Finally
            frm.Close()
        End Try
    End Sub

    ' 温度データ表示 → CSV: header and one line per half hour; a damaged file is reported.
    <Fact>
    Public Sub TempCsv_SavesHeaderAnd48Lines_DamagedFileReported()
        Dim sTxt As String = DoWriteTempFile(#7/9/2024#, 3)
        Dim sCsv As String = Path.Combine(KSPMyAppDir(), "TEMP20240709CH03.CSV")
        File.Delete(sCsv)
        Dim frm = DoShowTemp(#7/9/2024#, 3)
        Try
            frm.btnOK.PerformClick()
            Dim Msgs = TestUi.DoAnswerMessageBoxes(Sub() DoAcceptFileDialog(Sub() frm.btnCSV.PerformClick()))
            Assert.Contains("保存が完了しました", Assert.Single(Msgs))
            Dim Lines = File.ReadAllLines(sCsv, Text.Encoding.GetEncoding("shift_jis"))
            Assert.Equal(49, Lines.Length)
            Assert.Equal("""時分"",""(+00分)"",""(+07分)"",""(+15分)"",""(+22分)""", Lines(0))
            Assert.Equal("""00:30"",""20.1"",""0"","""",""-12.5""", Lines(2))

            File.AppendAllText(sTxt, "03" & vbTab & "24:00" & vbTab & "1200" & vbTab & "1200" & vbTab & "1200" & vbTab & "1200" & vbCrLf)
            Msgs = TestUi.DoAnswerMessageBoxes(Sub() frm.btnOK.PerformClick())
            Assert.Contains("壊れています", Assert.Single(Msgs))
            Assert.False(frm.btnCSV.Enabled)
        Finally
            frm.Close()
            File.Delete(sCsv)
        End Try
    End Sub
    ' 履歴: each of the four menus' job numbers shows its own file (ModBeLinksFileECO's layout)
    ' newest first under its title; an empty or missing file gives an empty list.
    <Fact>
    Public Sub Histories_EachJobShowsItsFileNewestFirst_EmptyOrMissingShowsNothing()
        Dim Jobs = {({"A2" & vbTab & "0412.5", "A0" & vbTab & "0300.0"}, "デマンド警報履歴", "警戒警報  412.5kW", "警報解除  300.0kW"),
                    ({"E1" & vbTab & "03", "E0" & vbTab & "03"}, "通信エラー履歴", "子機通信エラー  子機03", "通信復旧  子機03"),
                    ({"U1" & vbTab & "KISETU", "U1" & vbTab & "TIME"}, "変更設定履歴", "設定変更  KISETU", "設定変更  TIME"),
                    (New String() {}, "電源履歴", "", "")}
        For j As Integer = 0 To 3
            Dim sFile As String = DoMakeBeLinksFileFullPathRIREKI(j + 1)
            KSPDoMakeCascadeDir2MakeFile2(sFile)
            File.WriteAllLines(sFile.Replace("\"c, "/"c), Jobs(j).Item1.Select(Function(x, n) "2024/07/0" & (n + 1) & " 10:00:00" & vbTab & x), Text.Encoding.GetEncoding("shift_jis"))
            G_IF_RIREKIJobNo = {GC_IF_RIREKI_JOB1, GC_IF_RIREKI_JOB2, GC_IF_RIREKI_JOB3, GC_IF_RIREKI_JOB4}(j)
            Using frm As New FrmRireki
                frm.Show()
                Assert.Equal(Jobs(j).Item2, frm.lblTitle.Text)
                If j < 3 Then
                    Assert.Equal({"2024/07/02 10:00:00  " & Jobs(j).Item4, "2024/07/01 10:00:00  " & Jobs(j).Item3}, frm.lstRireki.Items.Cast(Of String)())
                Else
                    Assert.Empty(frm.lstRireki.Items)
                End If
            End Using
        Next
        File.Delete(DoMakeBeLinksFileFullPathRIREKI(1).Replace("\"c, "/"c))
        G_IF_RIREKIJobNo = GC_IF_RIREKI_JOB1
        Using frm As New FrmRireki
            frm.Show()
            Assert.Empty(frm.lstRireki.Items)
        End Using
    End Sub
End Class

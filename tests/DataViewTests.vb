Imports System.Windows.Forms
Imports ObbeVan

' Raw data, CSV export and history screens (issue 12). The data tree "C:\..." of the program is a
' folder "C:" under the current folder: each test runs in its own temporary current folder.
Public Class DataViewTests
    Implements IDisposable

    Private ReadOnly Loc_SavedDir As String = Environment.CurrentDirectory
    Private ReadOnly Loc_Dir As String = Path.Combine(Path.GetTempPath(), "dataview_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Loc_Dir)
        Environment.CurrentDirectory = Loc_Dir
        DoDataPath_SetParentFolder()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = Loc_SavedDir
        Directory.Delete(Loc_Dir, True)
    End Sub

    ' A temperature day file as ModBeLinksFileTEMP checks it: header "YY/MM/DD", 48 half hours.
    Private Shared Function DoWriteTempFile(ByVal d As Date, ByVal intCH As Integer) As String
        Dim sPath As String = DoMakeBeLinksFileFullPathTEMP4Write(d.Year, d.Month, d.Day, intCH)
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
    ' 履歴: each of the four menus' job numbers shows its own file newest first with its title; an
    ' empty or missing file gives an empty list.
    <Fact>
    Public Sub Histories_EachJobShowsItsFileNewestFirst_EmptyOrMissingShowsNothing()
        Dim sDir As String = DoRetPath_DMDRIREKI().Replace("\"c, "/"c)
        Directory.CreateDirectory(sDir)
        Dim Jobs = {("DMDRIREKI.TXT", "デマンド警報履歴"), ("COMRIREKI.TXT", "通信エラー履歴"), ("UPDRIREKI.TXT", "変更設定履歴"), ("PWRRIREKI.TXT", "電源履歴")}
        For j As Integer = 0 To 2
            File.WriteAllLines(sDir & Jobs(j).Item1, {"2024/07/01 10:00 " & Jobs(j).Item2, "2024/07/02 11:00 " & Jobs(j).Item2}, Text.Encoding.GetEncoding("shift_jis"))
        Next
        File.WriteAllText(sDir & Jobs(3).Item1, "")
        For j As Integer = 0 To 3
            G_IF_RIREKIJobNo = {GC_IF_RIREKI_JOB1, GC_IF_RIREKI_JOB2, GC_IF_RIREKI_JOB3, GC_IF_RIREKI_JOB4}(j)
            Using frm As New FrmRireki
                frm.Show()
                Assert.Equal(Jobs(j).Item2, frm.lblTitle.Text)
                If j < 3 Then
                    Assert.Equal({"2024/07/02 11:00 " & Jobs(j).Item2, "2024/07/01 10:00 " & Jobs(j).Item2}, frm.lstRireki.Items.Cast(Of String)())
                Else
                    Assert.Empty(frm.lstRireki.Items)
                End If
            End Using
        Next
        File.Delete(sDir & Jobs(0).Item1)
        G_IF_RIREKIJobNo = GC_IF_RIREKI_JOB1
        Using frm As New FrmRireki
            frm.Show()
            Assert.Empty(frm.lstRireki.Items)
        End Using
    End Sub
End Class

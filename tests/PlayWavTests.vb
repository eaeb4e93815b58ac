Imports PlayWav

' PlayWav's jobs; the sound device is the ALSA stand-in (stubs/alsa): the samples played land in
' the file named by PLAYWAV_SOUND_OUT.
Public Class PlayWavTests
    Private ReadOnly Loc_Dir As String = KSPMyAppDir()
    Private ReadOnly Loc_Out As String = Path.Combine(Path.GetTempPath(), "playwav_" & Guid.NewGuid().ToString("N") & ".raw")

    Public Sub New()
        DoSoundToFile(Loc_Out)
        Environment.SetEnvironmentVariable("MONO_IOMAP", "all")
    End Sub

    Private Function DoMakeMp3(ByVal sName As String) As Byte()
        Dim data As Byte() = DoMakeWav(Path.Combine(Loc_Dir, "mp3src.wav"))
        Process.Start("lame", "--quiet """ & Path.Combine(Loc_Dir, "mp3src.wav") & """ """ & Path.Combine(Loc_Dir, sName) & """").WaitForExit()
        Return data
    End Function

    ' Runs PlayWav.exe as ObbeVan does (full path) with the arguments; true when it ended in time.
    Private Function DoRunPlayWav(ByVal sArgs As String) As Boolean
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(Loc_Dir, "PlayWav.exe") & """ " & sArgs) With {.UseShellExecute = False}
        Using p As Process = Process.Start(psi)
            Return p.WaitForExit(30000)
        End Using
    End Function

    Private Function DoWaitOut() As Long
        For i As Integer = 1 To 50
            If File.Exists(Loc_Out) AndAlso New FileInfo(Loc_Out).Length > 0 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return If(File.Exists(Loc_Out), New FileInfo(Loc_Out).Length, 0)
    End Function

    ' Job 1: a relative name is taken from the exe folder; the WAV's samples reach the device.
    <Fact>
    Public Sub WavByRelativeName_PlaysItsSamples()
        Dim data As Byte() = DoMakeWav(Path.Combine(Loc_Dir, "t1.wav"))
        Try
            Assert.True(DoRunPlayWav("t1.wav 1"))
            Dim outData As Byte() = File.ReadAllBytes(Loc_Out)
            Assert.True(outData.Length > data.Length \ 2)
            Assert.Equal(data.Take(outData.Length), outData)
        Finally
            File.Delete(Path.Combine(Loc_Dir, "t1.wav")) : File.Delete(Loc_Out)
        End Try
    End Sub

    ' Job 2: an MP3 by full path is decoded to the device (through the winmm stand-in).
    <Fact>
    Public Sub Mp3ByFullPath_IsDecodedToTheDevice()
        Dim data As Byte() = DoMakeMp3("t2.mp3")
        Try
            Assert.True(DoRunPlayWav("""" & Path.Combine(Loc_Dir, "t2.mp3") & """ 1"))
            Assert.True(DoWaitOut() >= data.Length)
        Finally
            File.Delete(Path.Combine(Loc_Dir, "t2.mp3")) : File.Delete(Path.Combine(Loc_Dir, "mp3src.wav")) : File.Delete(Loc_Out)
        End Try
    End Sub

    ' A file that isn't there, or another PlayWav running, ends the program with nothing played.
    <Fact>
    Public Sub MissingFileOrSecondRun_EndsWithNothingPlayed()
        DoMakeWav(Path.Combine(Loc_Dir, "t3.wav"))
        Dim first As Process = Nothing
        Try
            Assert.True(DoRunPlayWav("nothere.wav 1"))
            Assert.False(File.Exists(Loc_Out))
            first = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Loc_Dir, "PlayWav.exe") & """") With {.UseShellExecute = False})
            Threading.Thread.Sleep(2000)
            Assert.False(first.HasExited)
            Assert.True(DoRunPlayWav("t3.wav 1"))
            Assert.False(File.Exists(Loc_Out))
        Finally
            If first IsNot Nothing AndAlso Not first.HasExited Then first.Kill() : first.WaitForExit()
            File.Delete(Path.Combine(Loc_Dir, "t3.wav")) : File.Delete(Loc_Out)
        End Try
    End Sub

    ' Job 3: the window shows the exe folder, date, time and argument count; Start plays the box's
    ' file, Stop stops it so that Start plays again; an empty box plays nothing.
    <Fact>
    Public Sub Window_StartPlaysTheBoxFile_StopLetsItPlayAgain_EmptyBoxPlaysNothing()
        DoMakeMp3("t4.mp3")
        Dim frm As New frmMain()
        Try
            frm.Show()
            Assert.Equal(Loc_Dir, frm.txtMsg.Text)
            Assert.Equal(Date.Now.ToString("yyyy/MM/dd"), frm.ListBox1.Items(0))
            Assert.Equal("Arg Count=" & G_CmdCnt, frm.ListBox1.Items(2))
            frm.txtMsg.Text = "t4.mp3"
            For i As Integer = 1 To 2
                frm.btnStart.PerformClick()
                Assert.True(DoWaitOut() >= 16000)
                frm.btnStop.PerformClick()
                File.Delete(Loc_Out)
            Next
            frm.txtMsg.Text = " "
            frm.btnStart.PerformClick()
            Threading.Thread.Sleep(1000)
            Assert.False(File.Exists(Loc_Out))
        Finally
            frm.Close()
            File.Delete(Path.Combine(Loc_Dir, "t4.mp3")) : File.Delete(Path.Combine(Loc_Dir, "mp3src.wav")) : File.Delete(Loc_Out)
        End Try
    End Sub
End Class

Imports System.Windows.Forms

' Test helpers for the programs' windows: message boxes are answered, and their texts kept.
Public Module TestUi
    ' Runs act; every message box that opens meanwhile is closed (its default answer) and its
    ' text is returned in order.
    Public Function DoAnswerMessageBoxes(ByVal act As Action) As List(Of String)
        Dim Texts As New List(Of String)
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                     If f.GetType().Name = "MessageBoxForm" Then
                                         Dim fi = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                         Texts.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                                         f.Close()
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Try
            act()
        Finally
            tmr.Stop()
            tmr.Dispose()
        End Try
        Return Texts
    End Function

    ' Runs open, which shows a dialog of type T modally; act runs on the dialog once it is shown,
    ' then the dialog is closed. What act throws is thrown here; a dialog that never opens fails.
    Public Sub DoOnDialog(Of T As Form)(ByVal open As Action, ByVal act As Action(Of T))
        Dim Err As Exception = Nothing
        Dim Acted As Boolean = False
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 Dim d = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                 If d Is Nothing OrElse Not d.Visible Then Exit Sub
                                 tmr.Stop()
                                 Acted = True
                                 Try
                                     act(d)
                                 Catch ex As Exception
                                     Err = ex
                                 Finally
                                     If d.Visible Then d.Close()
                                 End Try
                             End Sub
        tmr.Start()
        Try
            open()
        Finally
            tmr.Stop()
            tmr.Dispose()
        End Try
        If Err IsNot Nothing Then Throw New Exception("in " & GetType(T).Name, Err)
        Assert.True(Acted, GetType(T).Name & " did not open")
    End Sub

    ' Runs the message loop until cond holds or intMs have passed; true when cond held.
    Public Function DoWait(ByVal cond As Func(Of Boolean), ByVal intMs As Integer) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until cond()
            If sw.ElapsedMilliseconds > intMs Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ' A WAV of 1 second (8 kHz, 16 bit, mono) of random samples; returns the samples.
    Public Function DoMakeWav(ByVal sFile As String) As Byte()
        Dim Data(15999) As Byte
        Call New Random(8).NextBytes(Data)
        Using w As New BinaryWriter(File.Create(sFile))
            w.Write("RIFF".ToCharArray()) : w.Write(36 + Data.Length) : w.Write("WAVEfmt ".ToCharArray())
            w.Write(16) : w.Write(1S) : w.Write(1S) : w.Write(8000) : w.Write(16000) : w.Write(2S) : w.Write(16S)
            w.Write("data".ToCharArray()) : w.Write(Data.Length) : w.Write(Data)
        End Using
        Return Data
    End Function

    ' A PlayWav.exe started from now on plays to the ALSA stand-in (stubs/alsa), which writes the
    ' samples to sOut.
    Public Sub DoSoundToFile(ByVal sOut As String)
        Environment.SetEnvironmentVariable("ALSA_CONFIG_PATH", "/usr/share/alsa/alsa.conf:" & Path.GetFullPath(Path.Combine(ObbeVan.KSPMyAppDir(), "../../../../stubs/alsa/asound.conf")))
        Environment.SetEnvironmentVariable("PLAYWAV_SOUND_OUT", sOut)
    End Sub

    ' Ends a PlayWav.exe still playing sFile (found by its command line).
    Public Sub DoEndPlayWav(ByVal sFile As String)
        For Each sDir In Directory.GetDirectories("/proc")
            Dim intId As Integer
            If Integer.TryParse(Path.GetFileName(sDir), intId) AndAlso File.Exists(sDir & "/cmdline") Then
                Try
                    If File.ReadAllText(sDir & "/cmdline").Contains(sFile) Then Process.GetProcessById(intId).Kill()
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub
End Module

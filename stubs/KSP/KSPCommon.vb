' Stand-in for the author's shared KSP utility library (not in the repository): the members
' that both programs call, written from their callers. Compiled into PlayWav and ObbeVan.
Module KSPCommon

    ' The folder of the running program, without a trailing separator.
    Public Function KSPMyAppDir() As String
        Return System.AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
    End Function

    ' 0: the file exists, 1: it does not.
    Public Function KSPFileIsExist(ByVal sFullPath As String) As Integer
        If sFullPath Is Nothing OrElse sFullPath.Length < 1 Then Return 1
        Return If(System.IO.File.Exists(sFullPath.Replace("\"c, System.IO.Path.DirectorySeparatorChar)), 0, 1)
    End Function

    Public Function KSPGetCurrentDir() As String
        Return System.Environment.CurrentDirectory
    End Function

    Public Sub KSPSetCurrentDir(ByVal sDir As String)
        If sDir Is Nothing OrElse sDir.Length < 1 Then Exit Sub
        System.Environment.CurrentDirectory = sDir
    End Sub

    ' Negative when another process of this program is already running. Mono names the other
    ' managed processes "mono-sgen": the exe they run is read from their command line (/proc).
    Public Function KSPCheckDuplicateRun() As Integer
        Dim Me1 As Process = Process.GetCurrentProcess()
        For Each p As Process In Process.GetProcesses()
            Try
                If p.Id = Me1.Id Then Continue For
                If p.ProcessName = Me1.ProcessName Then Return -1
                If Not p.ProcessName.StartsWith("mono") Then Continue For
                Dim sExe As String = System.IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Split(ChrW(0)).Skip(1).FirstOrDefault(Function(a) Not a.StartsWith("-"))
                If String.Compare(System.IO.Path.GetFileName(sExe), Me1.ProcessName & ".exe", True) = 0 Then Return -1
            Catch ex As Exception   ' the process has ended meanwhile
            End Try
        Next
        Return 0
    End Function

End Module

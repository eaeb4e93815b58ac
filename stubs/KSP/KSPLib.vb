' Stand-in for the author's shared KSP utility library (not in the repository): INI files,
' logging, date texts, fields, folders, MAC address and its one-way hex encoding, the UDP
' socket. Written from ObbeVan's callers; compiled into ObbeVan beside KSPCommon.vb.
Imports System.IO
Imports System.Text

Module KSPLib
    Private ReadOnly Loc_IniEncoding As Encoding = New UTF8Encoding(False)
    Private Loc_LogName As String = "LOG"

    ' Windows paths of the program (backslashes, "C:" as a folder) made usable here.
    Private Function DoLocalPath(ByVal sPath As String) As String
        Return sPath.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    ' Reads a key as GetPrivateProfileString does: a missing file, section or key gives the
    ' default, and a Nothing default gives "".
    Public Function KSPDoGetIniString(ByVal sSection As String, ByVal sKey As String, ByVal sDefault As String, ByVal sIniFile As String) As String
        Dim sRet As String = If(sDefault, "")
        Dim sFile As String = DoLocalPath(sIniFile)
        If Not File.Exists(sFile) Then Return sRet
        Dim bInSection As Boolean = False
        For Each sLine As String In File.ReadAllLines(sFile, Loc_IniEncoding)
            Dim s As String = sLine.Trim()
            If s.StartsWith("[") AndAlso s.EndsWith("]") Then
                bInSection = String.Equals(s.Substring(1, s.Length - 2).Trim(), sSection, StringComparison.OrdinalIgnoreCase)
            ElseIf bInSection AndAlso s.IndexOf("="c) > 0 Then
                If String.Equals(s.Substring(0, s.IndexOf("="c)).Trim(), sKey, StringComparison.OrdinalIgnoreCase) Then
                    Return s.Substring(s.IndexOf("="c) + 1).Trim()
                End If
            End If
        Next
        Return sRet
    End Function

    Public Function KSPDoGetIniString2(ByVal sSection As String, ByVal sKey As String, ByVal sDefault As String, ByVal sIniFile As String) As String
        Return KSPDoGetIniString(sSection, sKey, sDefault, sIniFile)
    End Function

    ' Writes a key as WritePrivateProfileString does: the file and the section are created
    ' when missing, an existing key is replaced in place.
    Public Sub KSPDoSetIniString(ByVal sSection As String, ByVal sKey As String, ByVal sValue As String, ByVal sIniFile As String)
        Dim sFile As String = DoLocalPath(sIniFile)
        Dim Lines As New List(Of String)
        If File.Exists(sFile) Then Lines.AddRange(File.ReadAllLines(sFile, Loc_IniEncoding))
        Dim iSection As Integer = -1
        Dim iInsert As Integer = -1
        For i As Integer = 0 To Lines.Count - 1
            Dim s As String = Lines(i).Trim()
            If s.StartsWith("[") AndAlso s.EndsWith("]") Then
                If iSection >= 0 Then Exit For
                If String.Equals(s.Substring(1, s.Length - 2).Trim(), sSection, StringComparison.OrdinalIgnoreCase) Then iSection = i : iInsert = i + 1
            ElseIf iSection >= 0 AndAlso s.IndexOf("="c) > 0 Then
                If String.Equals(s.Substring(0, s.IndexOf("="c)).Trim(), sKey, StringComparison.OrdinalIgnoreCase) Then
                    Lines(i) = sKey & "=" & sValue
                    File.WriteAllLines(sFile, Lines, Loc_IniEncoding)
                    Exit Sub
                End If
                iInsert = i + 1
            End If
        Next
        If iSection < 0 Then
            Lines.Add("[" & sSection & "]")
            iInsert = Lines.Count
        End If
        Lines.Insert(iInsert, sKey & "=" & sValue)
        KSPDoMakeCascadeDir2MakeFile2(sIniFile)
        File.WriteAllLines(sFile, Lines, Loc_IniEncoding)
    End Sub

    ' Creates every missing folder of a file path; the file itself is not made.
    Public Function KSPDoMakeCascadeDir2MakeFile2(ByVal sFileFullPath As String) As Integer
        Try
            Dim sDir As String = Path.GetDirectoryName(DoLocalPath(sFileFullPath))
            If sDir IsNot Nothing AndAlso sDir.Length > 0 Then Directory.CreateDirectory(sDir)
            Return 0
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ' A name without a folder is taken from the program's folder; a full path stays as it is.
    Public Function KSPMakeFullpath(ByVal sFileName As String) As String
        If sFileName.Length < 1 Then Return ""
        If sFileName.IndexOf(":") > 0 OrElse Path.IsPathRooted(sFileName) Then Return sFileName
        Return KSPMyAppDir() & "\" & sFileName
    End Function

    ' The log file is <program folder>\<name>.log.
    Public Sub KSPLoggingInit_WithMainName(ByVal sName As String)
        Loc_LogName = sName
    End Sub

    Public Sub KSPLogging(ByVal sMsg As String)
        Try
            File.AppendAllText(Path.Combine(KSPMyAppDir(), Loc_LogName & ".log"),
                               Date.Now.ToString("yyyy/MM/dd HH:mm:ss ") & sMsg & vbCrLf, Loc_IniEncoding)
        Catch ex As Exception
        End Try
    End Sub

    Public Function KSPToday2() As String
        Return Date.Now.ToString("yyyyMMdd")
    End Function

    Public Function KSPToday3() As String
        Return Date.Now.ToString(" yyyy/MM/dd")
    End Function

    Public Function KSPTime2() As String
        Return Date.Now.ToString("HH:mm:ss")
    End Function

    Public Function KSPTime3() As String
        Return Date.Now.ToString("yyyy/MM/dd HH:mm:ss")
    End Function

    Public Function KSPToday2YYYYMMDD() As Integer
        Return CInt(Date.Now.ToString("yyyyMMdd"))
    End Function

    Public Function KSPToday2YYYYMM() As Integer
        Return CInt(Date.Now.ToString("yyyyMM"))
    End Function

    Public Sub KSPSleep(ByVal intMilliSec As Integer)
        System.Threading.Thread.Sleep(intMilliSec)
    End Sub

    ' The comma field number pnt (from 1) of sText; pnt moves on to the next field.
    Public Function KSPGetField(ByRef pnt As Integer, ByVal sText As String) As String
        Dim Fields() As String = sText.Split(","c)
        Dim sRet As String = ""
        If pnt >= 1 AndAlso pnt <= Fields.Length Then sRet = Fields(pnt - 1)
        pnt += 1
        Return sRet
    End Function

    ' The socket of the UDP alarm notice.
    Public KSPUDP_Client As System.Net.Sockets.UdpClient

    Public Sub KSPUDP_Close()
        If KSPUDP_Client Is Nothing Then Exit Sub
        KSPUDP_Client.Close()
        KSPUDP_Client = Nothing
    End Sub

End Module

Module Logging
    ' Writes the message when its level is within the level in force (2 errors, 3 traffic, 4 detail).
    Public Sub KSPWrite_Logging(ByVal intLevelNow As Integer, ByVal intLevel As Integer, ByVal sMsg As String)
        If intLevel <= intLevelNow Then KSPLogging(sMsg)
    End Sub
End Module

Module KSP_MACADR
    Private Const C_MACFILE As String = "MACADDRESS.TXT"
    Private Const C_CRYPTMACFILE As String = "MACADDRESS2.TXT"

    ' This machine's MAC addresses (up interfaces with a hardware address), as XX-XX-XX-XX-XX-XX.
    Private Function DoGetMacList() As List(Of String)
        Dim Ret As New List(Of String)
        For Each nic As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            Dim b() As Byte = nic.GetPhysicalAddress().GetAddressBytes()
            If b.Length = 6 AndAlso Array.Exists(b, Function(x) x <> 0) Then
                Ret.Add(BitConverter.ToString(b))
            End If
        Next
        Return Ret
    End Function

    Public Function KSPDoRetSelectedMACADR(ByVal idx As Integer) As String
        Dim L As List(Of String) = DoGetMacList()
        If idx < 0 OrElse idx >= L.Count Then Return ""
        Return L(idx)
    End Function

    Public Function KSPGetMacAddr() As String
        Return String.Join(",", DoGetMacList())
    End Function

    Public Sub KSPSaveMacAddress(ByVal sFolder As String)
        File.WriteAllLines(Path.Combine(sFolder, C_MACFILE), DoGetMacList())
    End Sub

    Public Sub KSPSaveCryptHexMacAddress(ByVal sFolder As String, ByVal sCryptHex As String)
        File.WriteAllText(Path.Combine(sFolder, C_CRYPTMACFILE), sCryptHex & vbCrLf)
    End Sub
End Module

Module KSPCrypt
    ' Mode 1: a keyed one-way hex encoding (HMAC-SHA256) of the text; other modes give "".
    ' The author's library encodes with a secret that this stand-in cannot have, so its key is
    ' random, made once per run and kept nowhere: no line written outside the running program
    ' (a licence line in LICENSE.DAT, say) can ever match, and every licence check refuses.
    Private ReadOnly Loc_Hmac As New System.Security.Cryptography.HMACSHA256()

    Public Function KSPDoCryptHex(ByVal intMode As Integer, ByVal sText As String) As String
        If intMode <> 1 Then Return ""
        SyncLock Loc_Hmac
            Return BitConverter.ToString(Loc_Hmac.ComputeHash(Encoding.UTF8.GetBytes(sText))).Replace("-", "")
        End SyncLock
    End Function
End Module

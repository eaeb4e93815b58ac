Imports System.Runtime.InteropServices
Imports System.Text

Module ModPlayMP3
    <DllImport("winmm.dll", EntryPoint:="mciSendString", CharSet:=CharSet.Auto)>
    Private Function mciSendString(ByVal command As String, ByVal buffer As StringBuilder, ByVal bufferSize As Integer, ByVal hwndCallback As IntPtr) As Integer
    End Function

    ' Alias name for MCI device
    Private aliasName As String = "MediaFile"

    ''' <summary>
    ''' Quotes keep paths with spaces intact. Any nonzero open result, such as the alias still being
    ''' open, skips playback silently.
    ''' </summary>
    Public Sub PlaySoundMP3(ByVal mp3File As String)
        ' Command to open MP3 file and set the alias name
        Dim command As String = "open """ & mp3File & """ type mpegvideo alias " & aliasName

        ' Execute the command
        Dim result As Integer = mciSendString(command, Nothing, 0, IntPtr.Zero)

        ' Check for errors
        If result <> 0 Then
            ' Error occurred
            Return
        End If

        ' Command to play the MP3 file
        command = "play " & aliasName

        ' Execute the command
        Call mciSendString(command, Nothing, 0, IntPtr.Zero)
    End Sub

    ''' <summary>
    ''' Close releases the alias so a later PlaySoundMP3 can open it again. With nothing open, both
    ''' commands just fail and their results are ignored.
    ''' </summary>
    Public Sub StopSoundMP3()
        ' Command to stop MP3 playback and close the MCI device
        Dim command As String = "stop " & aliasName

        ' Execute the command
        Call mciSendString(command, Nothing, 0, IntPtr.Zero)

        ' Command to close the MCI device
        command = "close " & aliasName

        ' Execute the command
        Call mciSendString(command, Nothing, 0, IntPtr.Zero)
    End Sub
End Module

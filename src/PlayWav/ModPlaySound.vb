''' <summary>
''' Chooses WAV or MP3 playback by file extension and stores the chosen type in Loc_SoundFileType,
''' so that StopSound calls the stop routine that matches the last file played. Type 0, for other
''' extensions, makes both calls do nothing.
''' </summary>
Module ModPlaySound
    Private Loc_SoundFileType As Integer = 0

    Public Sub PlaySound(ByVal sSoundFile As String)
        Loc_SoundFileType = DoCheckSoundFileType(sSoundFile)
        Select Case Loc_SoundFileType
            Case 1
                PlaySoundWav(sSoundFile)
            Case 2
                PlaySoundMP3(sSoundFile)
            Case Else

        End Select
    End Sub

    Public Sub StopSound()
        Select Case Loc_SoundFileType
            Case 1
                StopSoundWav()
            Case 2
                StopSoundMP3()
            Case Else

        End Select
    End Sub

    Private Function DoCheckSoundFileType(ByVal sFileName As String) As Integer

        Dim intPos As Integer
        Dim intRet As Integer = 0

        intPos = sFileName.Length
        If intPos < 5 Then Return intRet
        ' Names shorter than five characters are rejected above. Otherwise the last three
        ' characters are compared in upper case, so "a.Wav" gives 1.
        Dim sTemp As String = sFileName.Substring(intPos - 3, 3).ToUpper()
        If sTemp = "WAV" Then Return 1
        If sTemp = "MP3" Then Return 2

        Return intRet

    End Function
End Module

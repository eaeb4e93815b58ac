Module ModPlayWav
    Private player As System.Media.SoundPlayer = Nothing

    Public Sub PlaySoundWav(ByVal waveFile As String)
        ' Stop any currently playing sound
        If player IsNot Nothing Then
            Call ModPlaySound.StopSound()
        End If

        ' Create a new SoundPlayer instance
        player = New System.Media.SoundPlayer(waveFile)

        ' Play the sound
        Call player.Play()
    End Sub

    Public Sub StopSoundWav()
        ' Check if SoundPlayer instance exists
        If player IsNot Nothing Then
            ' Stop the sound
            Call player.Stop()

            ' Dispose of the SoundPlayer instance
            Call player.Dispose()
            ' Clearing the field makes a repeated call do nothing, so the disposed player is never
            ' stopped or disposed twice.
            player = Nothing
        End If
    End Sub
End Module

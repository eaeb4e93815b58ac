''' <summary>
''' Plays the sound file configured for an alarm level by launching PlayWav.exe through
''' ModProcess.DoExecProc5MULTI. DoPlayWav_ByAlarmNo maps levels 1, 2 and 3 to the ModMain fields
''' G_WAV_ALARM_CHUUI, G_WAV_ALARM_KEIKAI and G_WAV_ALARM_GENKAI. It returns without playing for any
''' other level or for an empty file name. DoPlayWavOperation expands the name with KSPMakeFullpath
''' and passes the quoted path followed by the quoted option 10.
''' </summary>
Module ModPlayWave
    Private Const C_DBLQuot As String = """"
    Private Const C_PLAYWAV_PROCESS As String = "PlayWav.exe"

    Private Const C_KEIHOU_CHUUI As Integer = 1
    Private Const C_KEIHOU_KEIKAI As Integer = 2
    Private Const C_KEIHOU_GENKAI As Integer = 3

    Public Sub DoPlayWav_ByAlarmNo(ByVal intFlagAlarm As Integer, ByVal dblVDM As Double, ByVal dblVYS As Double)
        Dim strWavFile As String = ""

        Select Case intFlagAlarm
            Case (C_KEIHOU_CHUUI)
                strWavFile = G_WAV_ALARM_CHUUI
            Case (C_KEIHOU_KEIKAI)
                strWavFile = G_WAV_ALARM_KEIKAI
            Case (C_KEIHOU_GENKAI)
                strWavFile = G_WAV_ALARM_GENKAI
            Case Else

        End Select

        If strWavFile.Length < 1 Then Exit Sub

        Call DoPlayWavOperation(strWavFile)
    End Sub

    Public Sub DoPlayWavOperation(ByVal sFile As String)
        Const cSync_FILE As Integer = 0

        Dim iOpt As Integer = cSync_FILE + 10
        Dim cmdParam As String
        Dim sFullpath As String

        sFullpath = KSPMakeFullpath(sFile)
        cmdParam = C_DBLQuot & sFullpath & """ """ & iOpt.ToString & C_DBLQuot

        Call ModProcess.DoExecProc5MULTI(C_PLAYWAV_PROCESS, cmdParam)

    End Sub

End Module

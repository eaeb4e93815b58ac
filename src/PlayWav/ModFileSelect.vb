''' <summary>
''' Lets the user pick a sound file through the Windows Forms file dialogs and returns its full
''' path, or an empty string when the dialog is cancelled. DoFileSelect supplies the WAV defaults
''' and the KSPMyAppDir folder to DoShowOpenDialog, then sets the process working directory back to
''' what it was before. DoShowSaveDialog works the same way for choosing a save target, with an
''' overwrite prompt.
''' </summary>
Module ModFileSelect
    Private Const C_FILEEXT As String = ".WAV"
    Private Const C_FILTER As String = "すべて|*.*|WAVファイル|*.WAV"

    Public Function DoFileSelect() As String
        Dim Locret As String = ""
        Dim LocDefaultDir As String
        Dim LocCurrentDir As String
        Dim LocTitle As String
        Dim LocExtName As String
        Dim LocFilter As String

        ' Captured before the dialog so that both return paths below can restore it, whatever
        ' folder the user browsed to.
        LocCurrentDir = System.IO.Directory.GetCurrentDirectory()
        LocDefaultDir = KSPMyAppDir()
        LocTitle = ""
        LocExtName = C_FILEEXT
        LocFilter = C_FILTER

        ' LocTitle is empty and is passed as the default file name, so the dialog starts with
        ' ".WAV" in its name box.
        Dim LocFileName As String = DoShowOpenDialog(LocDefaultDir, LocTitle, LocExtName, LocFilter)

        '開くファイルが選択されなかった
        If LocFileName.Length < 1 Then
            System.Environment.CurrentDirectory = LocCurrentDir
            Return Locret
        End If

        Locret = LocFileName
        System.Environment.CurrentDirectory = LocCurrentDir

        Return Locret
    End Function


    'ファイル選択ダイアログを表示する
    Public Function DoShowOpenDialog(ByVal sDefaultDir As String, _
           ByVal sDefaultFileName As String, _
           ByVal SExtName As String, _
           ByVal sDefaultFilter As String) As String

        Dim sSavedDir As String
        Dim LocRet As String = ""
        sSavedDir = KSPGetCurrentDir()

        Dim OpenDialog1 As New System.Windows.Forms.OpenFileDialog()

        OpenDialog1.FileName = sDefaultFileName & SExtName
        OpenDialog1.InitialDirectory = sDefaultDir
        OpenDialog1.Filter = sDefaultFilter
        ' FilterIndex is one-based, so 2 selects the second pair of the filter string, the *.WAV
        ' entry, rather than all files.
        OpenDialog1.FilterIndex = 2
        OpenDialog1.Title = "開くファイルを選択してください"
        OpenDialog1.RestoreDirectory = True
        ' With CheckFileExists the dialog returns OK only for an existing file, so a non-empty
        ' result names a file that existed when it was picked.
        OpenDialog1.CheckFileExists = True
        OpenDialog1.CheckPathExists = True

        KSPSetCurrentDir(sSavedDir)

        If OpenDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LocRet = OpenDialog1.FileName
        Else
            LocRet = ""
        End If

        Return LocRet
    End Function

    Public Function DoShowSaveDialog(ByVal sDefaultDir As String, _
                                      ByVal sDefaultFileName As String, _
                                      ByVal SExtName As String, _
                                      ByVal sDefaultFilter As String) As String
        Dim LocRet As String = ""
        Dim sSavedDir As String
        sSavedDir = KSPGetCurrentDir()

        Dim SaveFileDialog1 As SaveFileDialog = New SaveFileDialog()

        SaveFileDialog1.FileName = sDefaultFileName & SExtName
        SaveFileDialog1.InitialDirectory = sDefaultDir
        SaveFileDialog1.Filter = sDefaultFilter
        SaveFileDialog1.FilterIndex = 2
        SaveFileDialog1.Title = "保存先のファイルを選択してください"
        SaveFileDialog1.RestoreDirectory = True
        ' OverwritePrompt makes the user confirm before an existing file is returned, and
        ' cancelling there gives the empty result.
        SaveFileDialog1.OverwritePrompt = True
        SaveFileDialog1.CheckPathExists = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LocRet = SaveFileDialog1.FileName
        Else
            LocRet = ""
        End If
        KSPSetCurrentDir(sSavedDir)

        Return LocRet
    End Function

End Module

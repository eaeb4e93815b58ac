''' <summary>
''' A settings dialog that edits three alarm sound paths, a contract power value and an auto-connect
''' choice held in global variables, and stores them in an INI file. On load the globals are copied
''' into the controls. OK reads the controls into the Loc_ fields through DoGetScreen, copies those
''' fields to the globals, saves them with DoSaveParameter and closes. Cancel closes without
''' touching the globals. Each path can be typed, dropped from the file explorer or picked in a
''' dialog, and can be previewed; a one-second timer keeps all three preview buttons disabled for a
''' fixed count of ticks after playback starts.
''' </summary>
Public Class FrmBaseInfSet1
    '警報時音楽ファイル
    Private Loc_WAV_ALARM_CHUUI As String = ""
    Private Loc_WAV_ALARM_KEIKAI As String = ""
    Private Loc_WAV_ALARM_GENKAI As String = ""
    ''' <summary>
    ''' Staging copy of the contract value parsed from txtDMDKEIYAKU; it reaches G_DMDKEIYAKU only
    ''' when OK is pressed.
    ''' </summary>
    Private Loc_DMDKEIYAKU As Double = 0
    ''' <summary>
    ''' Holds the combo index (0 or 1 after DoInitScreen) and is written to the INI file as that
    ''' number.
    ''' </summary>
    Private Loc_AutoConnect As Integer
    '-------------------------------
    'タイマ
    '-------------------------------
    '音楽を試聴するとき、タイマーで再生完了を待つため。
    Const C_WAITPLAYEND = 11
    ''' <summary>
    ''' Ticks left before the preview buttons come back. It is set to 11 and the timer runs at 1000
    ''' ms; the Tick handler counts 11 down to 0 over eleven ticks and re-enables on the twelfth, so
    ''' about 12 seconds.
    ''' </summary>
    Private Loc_WaitPlayEnd As Integer = 0
    '-------------------------------
    'ファイル操作関連
    '------------------------------
    '拡張子指定
    Const C_FILEEXT = ".EXE"
    ''' <summary>
    ''' Pairs of description and pattern separated by bars; the dialog offers two entries, MP3 first
    ''' and then WAV.
    ''' </summary>
    Const C_FILTER = "MP3|*.MP3|Wavファイル(*.WAV)|*.WAV"
    Private pf18 As New System.Drawing.Font("MS GOTHIC", 18)
    '-------------------------------------------------------------------------------
    '%DoInitScr   : デマンド画面初期表示
    '-------------------------------------------------------------------------------
    Private Sub DoInitScreen()
        '警報時音楽ファイル設定
        txtCHUUI.Text = G_WAV_ALARM_CHUUI
        txtKEIKAI.Text = G_WAV_ALARM_KEIKAI
        txtGENKAI.Text = G_WAV_ALARM_GENKAI
        '契約電力
        txtDMDKEIYAKU.Text = G_DMDKEIYAKU.ToString

        ' Clearing first keeps the two entries from being added again if this runs more than once.
        cmbAutoConnect.Items.Clear()
        cmbAutoConnect.Items.Add(G_MSG_NONE_MSG)
        cmbAutoConnect.Items.Add(G_MSG_EXIS_MSG)
        ' Any nonzero value is forced to 1 so SelectedIndex stays inside the two items; for
        ' example 5 becomes 1. This also changes the global itself.
        If G_AutoConnect <> 0 Then G_AutoConnect = 1
        cmbAutoConnect.SelectedIndex = G_AutoConnect

    End Sub
    '-----------------------------------------------------------------------------
    '%DoGetScreen   : デマンド画面情報取得
    '-----------------------------------------------------------------------------
    Private Function DoGetScreen() As Integer
        '警報時音楽ファイル設定
        Loc_WAV_ALARM_CHUUI = Me.txtCHUUI.Text
        Loc_WAV_ALARM_KEIKAI = Me.txtKEIKAI.Text
        Loc_WAV_ALARM_GENKAI = Me.txtGENKAI.Text
        '契約電力
        Loc_DMDKEIYAKU = Val(Me.txtDMDKEIYAKU.Text.Trim)
        ' Val reads only the leading number and yields 0 when there is none, so "500kW" becomes
        ' 500 and "abc" becomes 0. Writing the result back shows the user what will be saved.
        txtDMDKEIYAKU.Text = Loc_DMDKEIYAKU.ToString

        ' Every path through this function returns 0, so the check in btnOK_Click lets the save go
        ' ahead.
        Loc_AutoConnect = Me.cmbAutoConnect.SelectedIndex
        'return値
        DoGetScreen = 0
    End Function
    '--------------------------------------------------------------------------
    'dragdrop  
    '--------------------------------------------------------------------------
    'ドロップされようとしているときに発生する
    Private Sub txtCHUUI_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtCHUUI.DragDrop
        Dim sData() As String

        ' A file drop carries an array of paths and only the first is used. A path that is not an
        ' existing file, such as a folder, leaves the text unchanged.
        sData = DirectCast(e.Data.GetData(DataFormats.FileDrop, False), String())
        If System.IO.File.Exists(sData(0)) Then
            txtCHUUI.Text = sData(0)
        End If

    End Sub
    Private Sub txtCHUUI_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtCHUUI.DragEnter

        ' Only file drops get the Copy effect, so DragDrop is raised only for them, which is what
        ' lets the cast in the DragDrop handler succeed.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If


    End Sub
    'ドロップされようとしているときに発生する
    Private Sub txtKEIKAI_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtKEIKAI.DragDrop
        Dim sData() As String

        ' Same handling as txtCHUUI: first dropped path, kept only if it is an existing file.
        sData = DirectCast(e.Data.GetData(DataFormats.FileDrop, False), String())
        If System.IO.File.Exists(sData(0)) Then
            txtKEIKAI.Text = sData(0)
        End If

    End Sub
    Private Sub txtKEIKAI_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtKEIKAI.DragEnter

        ' Accepts file drops only, as for txtCHUUI.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If


    End Sub

    'ドロップされようとしているときに発生する
    Private Sub txtGENKAI_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtGENKAI.DragDrop
        Dim sData() As String

        ' Same handling as txtCHUUI: first dropped path, kept only if it is an existing file.
        sData = DirectCast(e.Data.GetData(DataFormats.FileDrop, False), String())
        If System.IO.File.Exists(sData(0)) Then
            txtGENKAI.Text = sData(0)
        End If

    End Sub
    Private Sub txtGENKAI_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtGENKAI.DragEnter

        ' Accepts file drops only, as for txtCHUUI.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If


    End Sub
    '-------------------------------------------------------------------------------
    'FrmLoad
    '-------------------------------------------------------------------------------
    'Form Load
    Private Sub FrmBaseInfSet1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon
        DoCenterForm(Me)
        '言語切換
        Call DoSwitchingLanguage()
        ' Runs after the language switch and fills every control from the current globals.
        Call DoInitScreen()
    End Sub
    '-------------------------------------------------------------------------------
    'OK,Cancel
    '-------------------------------------------------------------------------------
    Private Sub tmrWaitPlayEnd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrWaitPlayEnd.Tick
        ' The buttons are re-enabled and the timer stopped only once the counter has already
        ' reached 0.
        If Loc_WaitPlayEnd > 0 Then
            Loc_WaitPlayEnd = Loc_WaitPlayEnd - 1
        Else
            '再生完了タイミング
            tmrWaitPlayEnd.Enabled = False
            Me.btnTryMusicCHUUI.Enabled = True
            Me.btnTryMusicKEIKAI.Enabled = True
            Me.btnTryMusicGENKAI.Enabled = True
        End If
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Ret_I As Integer
        ' The Loc_ fields must be filled before they are copied to the globals below.
        Ret_I = DoGetScreen()
        If Ret_I <> 0 Then Exit Sub
        '警報時音楽ファイル設定
        G_WAV_ALARM_CHUUI = Loc_WAV_ALARM_CHUUI
        G_WAV_ALARM_KEIKAI = Loc_WAV_ALARM_KEIKAI
        G_WAV_ALARM_GENKAI = Loc_WAV_ALARM_GENKAI
        '契約電力
        G_DMDKEIYAKU = Loc_DMDKEIYAKU
        G_AutoConnect = Loc_AutoConnect
        ' Must follow the assignments above: DoSaveParameter writes the sound paths from the
        ' globals but the auto-connect and contract values from the Loc_ fields.
        Call DoSaveParameter()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Edits are discarded, because only btnOK_Click copies them into the globals.
        Me.Close()
    End Sub
    '-------------------------------------------------------------------------------------
    'buttonクリック
    '-------------------------------------------------------------------------------------
    Private Sub btnRefCHUUI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefCHUUI.Click
        Dim sFile As String
        ' An empty result means the dialog was cancelled or the file was missing, and the text box
        ' keeps its old value.
        sFile = DoOpenDialogFile()
        If sFile <> "" Then txtCHUUI.Text = sFile
    End Sub

    Private Sub btnRefKEIKAI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefKEIKAI.Click
        Dim sFile As String
        sFile = DoOpenDialogFile()
        If sFile <> "" Then txtKEIKAI.Text = sFile
    End Sub

    Private Sub btnRefGENKAI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefGENKAI.Click
        Dim sFile As String
        sFile = DoOpenDialogFile()
        If sFile <> "" Then txtGENKAI.Text = sFile
    End Sub

    '-------------------------------------------------------------------------
    '試聴ボタン
    '-------------------------------------------------------------------------
    Private Sub btnTryMusicCHUUI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTryMusicCHUUI.Click
        ' All three buttons are disabled before playing so that a second preview cannot start over
        ' the first.
        btnTryMusicCHUUI.Enabled = False
        btnTryMusicKEIKAI.Enabled = False
        btnTryMusicGENKAI.Enabled = False
        Dim sFile As String = Me.txtCHUUI.Text.Trim
        Dim Ret_I As Integer
        Ret_I = DoPlayCommon(sFile)
        ' On success the timer keeps the buttons disabled; on failure (an empty path) they are
        ' re-enabled at once.
        If Ret_I = 0 Then
            '再生中
            Loc_WaitPlayEnd = C_WAITPLAYEND
            tmrWaitPlayEnd.Interval = 1000
            tmrWaitPlayEnd.Enabled = True
        Else
            btnTryMusicCHUUI.Enabled = True
            btnTryMusicKEIKAI.Enabled = True
            btnTryMusicGENKAI.Enabled = True
        End If
    End Sub

    Private Sub btnTryMusicKEIKAI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTryMusicKEIKAI.Click
        ' Same flow as the txtCHUUI preview, using the txtKEIKAI path.
        btnTryMusicCHUUI.Enabled = False
        btnTryMusicKEIKAI.Enabled = False
        btnTryMusicGENKAI.Enabled = False
        Dim sFile As String = Me.txtKEIKAI.Text.Trim
        Dim Ret_I As Integer
        Ret_I = DoPlayCommon(sFile)
        If Ret_I = 0 Then
            '再生中
            Loc_WaitPlayEnd = C_WAITPLAYEND
            tmrWaitPlayEnd.Interval = 1000
            tmrWaitPlayEnd.Enabled = True
        Else
            btnTryMusicCHUUI.Enabled = True
            btnTryMusicKEIKAI.Enabled = True
            btnTryMusicGENKAI.Enabled = True
        End If
    End Sub

    Private Sub btnTryMusicGENKAI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTryMusicGENKAI.Click
        ' Same flow as the txtCHUUI preview, using the txtGENKAI path.
        btnTryMusicCHUUI.Enabled = False
        btnTryMusicKEIKAI.Enabled = False
        btnTryMusicGENKAI.Enabled = False
        Dim sFile As String = Me.txtGENKAI.Text.Trim
        Dim Ret_I As Integer
        Ret_I = DoPlayCommon(sFile)
        If Ret_I = 0 Then
            '再生中
            Loc_WaitPlayEnd = C_WAITPLAYEND
            tmrWaitPlayEnd.Interval = 1000
            tmrWaitPlayEnd.Enabled = True
        Else
            btnTryMusicCHUUI.Enabled = True
            btnTryMusicKEIKAI.Enabled = True
            btnTryMusicGENKAI.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Returns -1 after a message when the path is empty and 0 otherwise. The result of
    ''' DoPlayWavOperation is not checked, so 0 means only that playback was requested.
    ''' </summary>
    Private Function DoPlayCommon(ByVal sFile As String) As Integer
        If sFile = "" Then
            MsgBox("音声ファイル(Wavファイル)を指定してください。", , Me.Text)
            Return -1
        End If
        ' Only the playback uses the result of KSPMakeFullpath; the text box keeps what the user
        ' typed.
        sFile = KSPMakeFullpath(sFile)
        Call DoPlayWavOperation(sFile)
        Return 0
    End Function
    '-------------------------------------------------------------------------------------
    'Label
    '-------------------------------------------------------------------------------------
    Private Sub txtCHUUI_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHUUI.MouseEnter
        ' The hint label is shown only while the pointer is over the text box; MouseLeave hides it
        ' again.
        Me.lblHintCHUUI.Visible = True
    End Sub

    Private Sub txtCHUUI_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHUUI.MouseLeave
        Me.lblHintCHUUI.Visible = False
    End Sub

    Private Sub txtKEIKAI_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKEIKAI.MouseEnter
        Me.lblHintKEIKAI.Visible = True
    End Sub

    Private Sub txtKEIKAI_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKEIKAI.MouseLeave
        Me.lblHintKEIKAI.Visible = False
    End Sub

    Private Sub txtGENKAI_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGENKAI.MouseEnter
        Me.lblHintGENKAI.Visible = True
    End Sub

    Private Sub txtGENKAI_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGENKAI.MouseLeave
        Me.lblHintGENKAI.Visible = False
    End Sub

    Public Function DoOpenDialogFile() As String
        Dim CurPath As String
        Dim Ret_I As Integer
        Dim msg As String
        DoOpenDialogFile = ""
        ' The working directory is saved before the dialog and restored right after it, so
        ' whatever the dialog does to it is undone even when the user cancels.
        CurPath = IO.Directory.GetCurrentDirectory
        ' The dialog opens in the application folder with C_FILEEXT as the extension argument and
        ' the MP3/WAV filter.
        DoOpenDialogFile = DoShowOpenDialog(KSPMyAppDir(), "", C_FILEEXT, C_FILTER)
        System.Environment.CurrentDirectory = CurPath
        ' An empty result means the user cancelled, and "" is returned.
        If DoOpenDialogFile.Length < 1 Then
            Exit Function
        End If
        Ret_I = KSPFileIsExist(DoOpenDialogFile)
        ' A nonzero result from KSPFileIsExist is treated as not found: the user is told and "" is
        ' returned, so callers leave their text box alone.
        If Ret_I <> 0 Then
            msg = "ファイルがありません。(" & DoOpenDialogFile & ")"
            MsgBox(msg, MsgBoxStyle.Critical, "音声ファイル(WAVファイル)を選択")
            DoOpenDialogFile = ""
            Exit Function
        End If
    End Function

    '-------------------------------------------------------------------------------
    ' 初期画面表示の為の書込み
    '-------------------------------------------------------------------------------
    Private Sub DoSaveParameter()
        Dim pIniFile, pSectionName As String
        ' The INI file sits in the G_MyPath folder under the name GC_INIFILE.
        pIniFile = G_MyPath & "\" & GC_INIFILE
        pSectionName = "SYSTEM"
        ' The three sound paths go in the SYSTEM section, while the auto-connect and contract
        ' values go in BASEINF below.
        Call KSPDoSetIniString(pSectionName, "WAV_CHUUI", G_WAV_ALARM_CHUUI, pIniFile)
        Call KSPDoSetIniString(pSectionName, "WAV_KEIKAI", G_WAV_ALARM_KEIKAI, pIniFile)
        Call KSPDoSetIniString(pSectionName, "WAV_GENKAI", G_WAV_ALARM_GENKAI, pIniFile)
        pSectionName = "BASEINF"
        ' Stored as the combo index, "0" or "1".
        Call KSPDoSetIniString(pSectionName, "AUTOCONNECT", Loc_AutoConnect.ToString, pIniFile)
        '契約電力
        Call KSPDoSetIniString(pSectionName, "DEMANDCONTRACT", Loc_DMDKEIYAKU.ToString, pIniFile)
    End Sub
    '-----------------------------------------------------------------------------------
    'フォームの言語切換
    '-----------------------------------------------------------------------------------
    Private Sub DoSwitchingLanguage()
        ' When G_Language is 0 the designer captions stay. Any other value changes only the title
        ' and the two buttons to English.
        If G_Language = 0 Then Exit Sub
        Me.Text = "Configuration"
        Me.btnCancel.Text = "Exit"
        Me.btnOK.Text = "Submit"

    End Sub

End Class

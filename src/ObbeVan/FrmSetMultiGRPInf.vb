''' <summary>
''' Edits the IP address and port kept for each numbered group in the global arrays G_FolderIPADR
''' and G_FolderPORT, and chooses the group in use through G_CurrentFolderNo. Load sets the locals
''' to group 1, switches the captions when G_Language is non-zero, then DoSetScreen fills both combo
''' boxes, the detail boxes and the grid. Submit writes the chosen group's entry straight into the
''' global arrays and sets Loc_UpdatedFlag. DoDataPath_SaveInf is called only from the exit button,
''' and only when that flag is set or the in-use group changed.
''' </summary>
Public Class FrmSetMultiGRPInf

    Dim Loc_FirstTime As Integer
    ''' <summary>
    ''' Holds a 0-based combo index equal to the folder number, so 0 is a valid choice, while
    ''' Loc_FolderNo runs from 1.
    ''' </summary>
    Dim Loc_CurrentFolderNo As Integer = 0  '本体の%K201(フォルダNo)
    Dim Loc_FolderNo As Integer = 0
    Dim Loc_IPADR As String = ""
    Dim Loc_PortNo As Integer = 0
    ''' <summary>
    ''' Tested as a Boolean at exit, so any non-zero value causes a save.
    ''' </summary>
    Dim Loc_UpdatedFlag As Integer = 0

    Private Sub DoSetDefaultValue()

        ' Only the text boxes change; Submit is still needed to store the defaults in the arrays.
        txtIPADR.Text = G_IP00
        txtPortNo.Text = G_PORT00.ToString

    End Sub

    Private Sub DoSetScreen()
        Dim i As Integer

        ' The in-use list starts at 0, so its index equals the number; cmbNo starts at 1, so group
        ' 1 is index 0.
        For i = 0 To GC_FOLDERNO_MAX
            cmbCurrentFolderNo.Items.Add(i.ToString("00"))  'add items 

        Next i
        cmbCurrentFolderNo.SelectedIndex = G_CurrentFolderNo

        cmbNo.Items.Clear()
        For i = 1 To GC_FOLDERNO_MAX
            cmbNo.Items.Add(i.ToString("00")) 'add items 
        Next i

        ' Moving the index from -1 raises cmbNo_SelectedIndexChanged, which fills the detail boxes
        ' before DoDispScreen does.
        cmbNo.SelectedIndex = Loc_FolderNo - 1

        Call DoDispScreen() 'Display screen


    End Sub

    Private Sub DoDispScreen()
        Call DoDispFolderNoInf(Loc_FolderNo)
        Call DoDispDataGridView() 'Display DATAGRIDVIEW

    End Sub

    Private Sub DoDispFolderNoInf(ByVal intFolderNo As Integer)
        ' An out-of-range number leaves the boxes as they were.
        If intFolderNo < 1 Or intFolderNo > GC_FOLDERNO_MAX Then Exit Sub
        ' A group with an empty address and a port below 1 shows blank boxes instead of "0".
        If G_FolderIPADR(intFolderNo).Length() < 1 And G_FolderPORT(intFolderNo) < 1 Then txtIPADR.Text = "" : txtPortNo.Text = "" : Exit Sub

        txtIPADR.Text = G_FolderIPADR(intFolderNo)
        txtPortNo.Text = G_FolderPORT(intFolderNo).ToString()


    End Sub

    Private Sub DoDispDataGridView()
        Dim i As Integer
        Dim siRow As Integer
        Dim siCol As Integer

        DataGridView1.Rows.Clear() 'clear grid

        ' The grid is rebuilt with one row per group, and a port of 0 or less shows as blank.
        For i = 1 To GC_FOLDERNO_MAX
            DataGridView1.Rows.Add()
            siRow = DataGridView1.Rows.Count - 1
            siCol = 0

            DataGridView1.Rows(siRow).Cells(siCol).Value = i.ToString("00")
            siCol = siCol + 1
            DataGridView1.Rows(siRow).Cells(siCol).Value = G_FolderIPADR(i)

            siCol = siCol + 1

            If G_FolderPORT(i) > 0 Then
                DataGridView1.Rows(siRow).Cells(siCol).Value = G_FolderPORT(i)
            Else
                DataGridView1.Rows(siRow).Cells(siCol).Value = ""

            End If


        Next i

    End Sub

    Private Sub DoGetScreen()

        Loc_FolderNo = cmbNo.SelectedIndex + 1
        Loc_IPADR = txtIPADR.Text.Trim()
        ' Val reads only the leading number, so "8080x" gives 8080 and an empty box gives 0.
        Loc_PortNo = Val(txtPortNo.Text.Trim())
        Loc_CurrentFolderNo = cmbCurrentFolderNo.SelectedIndex
        ' Reading the screen also commits the in-use group to the global.
        G_CurrentFolderNo = Loc_CurrentFolderNo


    End Sub

    Private Sub cmbNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNo.SelectedIndexChanged
        ' Reloads the boxes from the arrays, so unsubmitted edits to the previous group are lost.
        Loc_FolderNo = cmbNo.SelectedIndex + 1

        Call DoDispFolderNoInf(Loc_FolderNo)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim wkIndex As Integer = cmbCurrentFolderNo.SelectedIndex

        ' After a Submit the global already matches the combo, so this branch only catches an
        ' in-use change made without Submit.
        If wkIndex <> G_CurrentFolderNo Then
            Loc_UpdatedFlag = 1
            G_CurrentFolderNo = wkIndex
            Call DoDataPath_Init2()
        End If

        If Loc_UpdatedFlag Then
            Call DoDataPath_SaveInf()
            ' 登録 already set G_CurrentFolderNo, so the data folder follows it here too.
            Call DoDataPath_Init2()
        End If

        Me.Close()

    End Sub

    Private Sub btnSET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSET.Click
        '登録ボタンクリック
        Call DoGetScreen() 'localへcopy

        '入力チェック
        If Loc_FolderNo < 1 Or Loc_FolderNo > GC_FOLDERNO_MAX Then cmbNo.Focus() : Exit Sub


        btnSET.Enabled = False

        'IPADR
        G_FolderIPADR(Loc_FolderNo) = Loc_IPADR
        'PORT NO
        G_FolderPORT(Loc_FolderNo) = Loc_PortNo
        ' Marks the form for saving when it is closed with the exit button.
        Loc_UpdatedFlag = 1
        Call DoDispScreen()  'Display screen
        btnSET.Enabled = True

    End Sub

    Private Sub btnInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInit.Click
        '初期値クリックイベント

        Call DoSetDefaultValue()

    End Sub

    Private Sub FrmSetMultiGRPInf_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Load sets the flag, so only the first activation re-centres the form.
        If Loc_FirstTime = 0 Then Exit Sub
        Loc_FirstTime = 0
        Call DoCenterForm(Me)

    End Sub

    Private Sub FrmSetMultiGRPInf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Loc_FirstTime = 1
        Loc_UpdatedFlag = 0
        '画面を中央に表示
        Call DoCenterForm(Me)
        Loc_CurrentFolderNo = G_CurrentFolderNo
        Loc_FolderNo = 1
        Loc_IPADR = G_FolderIPADR(Loc_FolderNo)
        Loc_PortNo = G_FolderPORT(Loc_FolderNo)


        Call DoSwitchingLanguage()


        '画面セット
        Call DoSetScreen()
    End Sub

    Private Sub DoSwitchingLanguage()
        '言語により画面のタイトル部分を切り替える

        If G_Language = 0 Then Exit Sub

        ' Language 0 keeps the designer captions.
        Me.Text = "Multi Group Configuration"
        lblTitle.Text = "Grp No in use"
        lblTitle01.Text = "Group No"
        lblTitle02.Text = "IP Address"
        lblTitle03.Text = "Port No"

        btnInit.Text = "Default"
        btnCancel.Text = "Exit"
        btnSET.Text = "Submit"

        DataGridView1.Columns(0).HeaderText = "No"
        DataGridView1.Columns(1).HeaderText = "IP Address"
        DataGridView1.Columns(2).HeaderText = "Port No"

    End Sub

End Class

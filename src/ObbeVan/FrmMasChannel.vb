''' <summary>
''' CHマスタ登録 (CH 1～20 の名称・ロケーション・グループ)。FrmMasClient (ロケーション) と
''' FrmMasGroup (グループ) はこの画面を継承し、ファイルと番号の上限を替えて
''' ロケーション・グループ欄を隠す (Load)。ファイルの形式は ModMaster。
''' 追加・変更・削除は画面上の一覧だけを変え、登録でファイルに保存する。戻るは何も変えない。
''' </summary>
Public Class FrmMasChannel

    ''' <summary>
    ''' These fields are Protected and start with the CH values. A constructor that reassigns them
    ''' after InitializeComponent changes which file, section and number range the whole form reads
    ''' and writes, because Load and DoInitScreen read them only later.
    ''' </summary>
    Protected Loc_MasFile As String = GC_MAS_CH_INIFILE
    Protected Loc_MasSection As String = "CH"
    Protected Loc_MasMax As Integer = GC_MAS_CH_MAX
    Protected Loc_TitleEN As String = "Regist CH master"

    ' 添字 = No (1～Loc_MasMax)。名称 "" は未登録。
    Private Loc_Name() As String
    Private Loc_Location() As Integer
    Private Loc_Group() As Integer
    Private Loc_Changed() As Boolean
    Private Loc_No As Integer

    ''' <summary>
    ''' The section name also switches the location and group fields. Only the "CH" section loads,
    ''' edits, shows and saves them, and any other section hides them in Load.
    ''' </summary>
    Private Function DoHasLocGrp() As Boolean
        Return Loc_MasSection = "CH"
    End Function

    Private Sub DoInitScreen()
        ' ReDim to Loc_MasMax gives indices 0 to Loc_MasMax. Index 0 is unused, so an entry's
        ' number indexes the arrays directly. The arrays are rebuilt from the file here, so each
        ' load starts from the saved state.
        ReDim Loc_Name(Loc_MasMax)
        ReDim Loc_Location(Loc_MasMax)
        ReDim Loc_Group(Loc_MasMax)
        ReDim Loc_Changed(Loc_MasMax)
        For i As Integer = 1 To Loc_MasMax
            Loc_Name(i) = DoMasRetValue(Loc_MasFile, Loc_MasSection, "NAME", i)
            If DoHasLocGrp() Then
                ' Val yields 0 for empty or non-numeric text, so a missing key becomes 0, the same
                ' as not set.
                Loc_Location(i) = CInt(Val(DoMasRetValue(Loc_MasFile, Loc_MasSection, "LOCATION", i)))
                Loc_Group(i) = CInt(Val(DoMasRetValue(Loc_MasFile, Loc_MasSection, "GROUP", i)))
            End If
        Next
        If DoHasLocGrp() Then
            ' The combos are filled before DoDispGrid because the grid's location and group text
            ' is looked up from the combo items.
            Call DoSetMasCombo(cmbLocation, GC_MAS_CLIENT_INIFILE, "LOCATION")
            Call DoSetMasCombo(cmbGroup, GC_MAS_GROUP_INIFILE, "GROUP")
        End If
        Call DoDispGrid()
    End Sub

    ' ロケーション・グループの選択肢: 先頭は未設定 (0)、以下 "nn 名称"。
    Private Sub DoSetMasCombo(ByVal cmb As ComboBox, ByVal sFile As String, ByVal sSection As String)
        Dim sName As String
        cmb.Items.Clear()
        cmb.Items.Add("")
        ' Numbers with an empty name are skipped, so item positions don't follow the numbers.
        ' Items are therefore found by their parsed leading number, as in DoSelectMasCombo and
        ' DoRetMasComboText.
        For i As Integer = 1 To GC_MAS_NO_MAX
            sName = DoMasRetValue(sFile, sSection, "NAME", i)
            If sName <> "" Then cmb.Items.Add(i.ToString("00") & " " & sName)
        Next
        cmb.SelectedIndex = 0
    End Sub

    Private Sub DoSelectMasCombo(ByVal cmb As ComboBox, ByVal intNo As Integer)
        ' If no item matches, the blank item stays selected. This happens for 0 or for a number
        ' whose master entry no longer exists. The loop starts at 1, so the blank item is never
        ' parsed.
        cmb.SelectedIndex = 0
        For i As Integer = 1 To cmb.Items.Count - 1
            If CInt(Val(cmb.Items(i).ToString)) = intNo Then cmb.SelectedIndex = i
        Next
    End Sub

    ''' <summary>
    ''' Returns "" for 0 or an unknown number, so that grid cell stays blank.
    ''' </summary>
    Private Function DoRetMasComboText(ByVal cmb As ComboBox, ByVal intNo As Integer) As String
        For i As Integer = 1 To cmb.Items.Count - 1
            If CInt(Val(cmb.Items(i).ToString)) = intNo Then Return cmb.Items(i).ToString
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Rows are added only for registered numbers, in ascending order. Cell 0 holds the two-digit
    ''' number that CellClick parses back.
    ''' </summary>
    Private Sub DoDispGrid()
        DataGridView1.Rows.Clear()
        For i As Integer = 1 To Loc_MasMax
            If Loc_Name(i) <> "" Then
                DataGridView1.Rows.Add(i.ToString("00"), Loc_Name(i), DoRetMasComboText(cmbLocation, Loc_Location(i)), DoRetMasComboText(cmbGroup, Loc_Group(i)))
            End If
        Next
    End Sub

    Private Sub DoErrMessage0()
        MsgBox("入力データが間違っています。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
    End Sub

    ''' <summary>
    ''' Stores the parsed number in Loc_No, which DoSetEntry and the button handlers use as the
    ''' array index. It returns 0 when the input is valid, -1 for a number outside 1 to Loc_MasMax
    ''' and -2 for a missing required name. Non-numeric text such as "abc" becomes 0 and so gives
    ''' -1.
    ''' </summary>
    Private Function DoGetScreen(ByVal blnNeedName As Boolean) As Integer
        Loc_No = CInt(Val(txtNo.Text.Trim))
        If Loc_No < 1 Or Loc_No > Loc_MasMax Then
            DoErrMessage0()
            txtNo.Focus()
            Return -1
        End If
        If blnNeedName And txtName.Text.Trim = "" Then
            MsgBox("名称を入力してください。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            txtName.Focus()
            Return -2
        End If
        Return 0
    End Function

    Private Sub DoSetEntry(ByVal sName As String)
        Loc_Name(Loc_No) = sName
        Loc_Location(Loc_No) = 0
        Loc_Group(Loc_No) = 0
        If DoHasLocGrp() And sName <> "" Then
            ' Combo text starts with the two-digit number, so Val takes it: "03 Office" gives 3,
            ' and the blank item gives 0.
            Loc_Location(Loc_No) = CInt(Val(cmbLocation.Text))
            Loc_Group(Loc_No) = CInt(Val(cmbGroup.Text))
        End If
        ' Marking the entry changed is what makes OK write it. A deleted entry is then saved with
        ' an empty name and zero location and group.
        Loc_Changed(Loc_No) = True
        Call DoDispGrid()
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        If DoGetScreen(True) <> 0 Then Exit Sub
        ' Add only fills an empty number, while Change and Delete need an existing one, so each
        ' number holds at most one entry.
        If Loc_Name(Loc_No) <> "" Then
            MsgBox("既に登録されています。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If
        Call DoSetEntry(txtName.Text.Trim)
    End Sub

    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        If DoGetScreen(True) <> 0 Then Exit Sub
        If Loc_Name(Loc_No) = "" Then
            MsgBox("登録されていません。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If
        Call DoSetEntry(txtName.Text.Trim)
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' Delete needs only a valid number, not a name.
        If DoGetScreen(False) <> 0 Then Exit Sub
        If Loc_Name(Loc_No) = "" Then
            MsgBox("登録されていません。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If
        Call DoSetEntry("")
    End Sub

    ' 一覧の行を選ぶと入力欄に写す。
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' A header click gives row index -1.
        If e.RowIndex < 0 Then Exit Sub
        Dim intNo As Integer = CInt(Val(DataGridView1.Rows(e.RowIndex).Cells(0).Value))
        txtNo.Text = intNo.ToString("00")
        txtName.Text = Loc_Name(intNo)
        If DoHasLocGrp() Then
            Call DoSelectMasCombo(cmbLocation, Loc_Location(intNo))
            Call DoSelectMasCombo(cmbGroup, Loc_Group(intNo))
        End If
    End Sub

    Private Sub FrmMasChannel_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' ロケーション・グループ欄の無いマスタは、その欄を隠して画面を縮める。
        If Not DoHasLocGrp() Then
            ' The gap from the location combo to the buttons is taken as the height of the hidden
            ' rows. The buttons, panel and form are all moved up or shrunk by that same amount.
            Dim intH As Integer = btnAdd.Top - cmbLocation.Top
            For Each c As Control In New Control() {lblLocation, cmbLocation, lblGroup, cmbGroup}
                c.Visible = False
            Next
            For Each c As Control In New Control() {btnAdd, btnChange, btnDelete, btnOK, btnCancel}
                c.Top -= intH
            Next
            colLocation.Visible = False
            colGroup.Visible = False
            pnlMain.Height -= intH
            Me.Height -= intH
        End If
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()
        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Only entries marked changed are written, so untouched entries in the file are left as
        ' they are. Closing any other way drops the edits held in the arrays.
        For i As Integer = 1 To Loc_MasMax
            If Loc_Changed(i) Then
                Call DoMasSaveValue(Loc_MasFile, Loc_MasSection, "NAME", i, Loc_Name(i))
                If DoHasLocGrp() Then
                    Call DoMasSaveValue(Loc_MasFile, Loc_MasSection, "LOCATION", i, Loc_Location(i).ToString)
                    Call DoMasSaveValue(Loc_MasFile, Loc_MasSection, "GROUP", i, Loc_Group(i).ToString)
                End If
            End If
        Next
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        ' With G_Language 0 the texts stay as they are. Any other value sets the English texts.
        If G_Language = 0 Then Exit Sub
        Me.Text = Loc_TitleEN
        lblName.Text = "Name"
        lblLocation.Text = "Location"
        lblGroup.Text = "Group"
        colName.HeaderText = "Name"
        colLocation.HeaderText = "Location"
        colGroup.HeaderText = "Group"
        btnAdd.Text = "Add"
        btnChange.Text = "Change"
        btnDelete.Text = "Delete"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

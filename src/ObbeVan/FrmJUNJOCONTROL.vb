''' <summary>
''' 順序制御設定: 空調子機を制御する順番。順位ごとに子機番号を入れ、存在する子機を一度ずつ並べる。
''' 登録で CONTROL.INI に保存し、JNJO コマンドで親機へ送る。
''' </summary>
Public Class FrmJUNJOCONTROL
    ''' <summary>
    ''' Existing unit numbers in the order DoRetExistKOKI returns them, one screen row per entry.
    ''' </summary>
    Private Loc_KOKI As List(Of Integer)
    Private Loc_txt(,) As TextBox
    ''' <summary>
    ''' The order by rank, indexed from 1. Index 0 stays 0, and so do ranks beyond the number of
    ''' existing units.
    ''' </summary>
    Private Loc_JUNJO(GC_NumKOKIMax) As Integer

    Private Sub DoInitScreen()
        ' Loads G_JUNJO_ORDER from the settings file before the rows are filled from it.
        ModSETTEIFileOpe.DoReadJUNJOControl()
        Loc_KOKI = DoRetExistKOKI()
        Dim sRows() As String = Enumerable.Range(1, Loc_KOKI.Count).Select(Function(i) If(G_Language = 0, "順位", "Order") & i.ToString("00")).ToArray()
        Loc_txt = DoMakeInputRows(pnlMain, 4, sRows, {If(G_Language = 0, "子機No", "Unit No")}, 2, "")
        ' Row r shows rank r + 1.
        For r As Integer = 0 To Loc_KOKI.Count - 1
            '/// 順序が未設定(0)の順位には子機番号順に入れておく
            Loc_txt(r, 0).Text = If(G_JUNJO_ORDER(r + 1) > 0, G_JUNJO_ORDER(r + 1), Loc_KOKI(r)).ToString
        Next
    End Sub
    Private Function DoGetScreen() As Integer
        ' Cleared first, so the duplicate check below sees only the ranks already read in this
        ' pass.
        Array.Clear(Loc_JUNJO, 0, Loc_JUNJO.Length)
        For r As Integer = 0 To Loc_KOKI.Count - 1
            ' A negative result means the field was rejected, and the method stops at once.
            Loc_JUNJO(r + 1) = DoGetFieldInt(Loc_txt(r, 0), 1, GC_NumKOKIMax)
            If Loc_JUNJO(r + 1) < 0 Then Return -1
            If Not Loc_KOKI.Contains(Loc_JUNJO(r + 1)) Then
                DoErrMessage(Loc_txt(r, 0), "その子機はありません。", "No such unit.")
                Return -1
            End If
            ' Array.IndexOf finds the first slot that holds this unit, and rank r + 1 sits at
            ' index r + 1. A hit at index r or lower is therefore an earlier rank: units 2, 5, 2
            ' fail at the third rank because 2 is found at index 1.
            If Array.IndexOf(Loc_JUNJO, Loc_JUNJO(r + 1)) <= r Then
                DoErrMessage(Loc_txt(r, 0), "子機番号が重複しています。", "The unit is given twice.")
                Return -1
            End If
        Next
        Return 0
    End Function

    Private Sub FrmJUNJOCONTROL_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If DoGetScreen() <> 0 Then
            Exit Sub
        End If
        ' The whole array is copied, including the zero slots past the last rank. It is then saved
        ' and sent as the JNJO command.
        Array.Copy(Loc_JUNJO, G_JUNJO_ORDER, Loc_JUNJO.Length)
        ModSETTEIFileOpe.DoSaveJUNJOControl()
        DoSetQueueBeLinksCMDREQ(DoMakeCMD_JNJO())
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSwitchingLanguage()
        If G_Language = 0 Then
            Exit Sub
        End If
        Me.Text = "Set Order Control"
        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"
    End Sub
End Class

Imports System.Windows.Forms

' Test helpers for the programs' windows: message boxes are answered, and their texts kept.
Public Module TestUi
    ' Runs act; every message box that opens meanwhile is closed (its default answer) and its
    ' text is returned in order.
    Public Function DoAnswerMessageBoxes(ByVal act As Action) As List(Of String)
        Dim Texts As New List(Of String)
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                     If f.GetType().Name = "MessageBoxForm" Then
                                         Dim fi = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                         Texts.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                                         f.Close()
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Try
            act()
        Finally
            tmr.Stop()
            tmr.Dispose()
        End Try
        Return Texts
    End Function

    ' Runs open, which shows a dialog of type T modally; act runs on the dialog once it is shown,
    ' then the dialog is closed. What act throws is thrown here; a dialog that never opens fails.
    Public Sub DoOnDialog(Of T As Form)(ByVal open As Action, ByVal act As Action(Of T))
        Dim Err As Exception = Nothing
        Dim Acted As Boolean = False
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 Dim d = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                 If d Is Nothing OrElse Not d.Visible Then Exit Sub
                                 tmr.Stop()
                                 Acted = True
                                 Try
                                     act(d)
                                 Catch ex As Exception
                                     Err = ex
                                 Finally
                                     If d.Visible Then d.Close()
                                 End Try
                             End Sub
        tmr.Start()
        Try
            open()
        Finally
            tmr.Stop()
            tmr.Dispose()
        End Try
        If Err IsNot Nothing Then Throw New Exception("in " & GetType(T).Name, Err)
        Assert.True(Acted, GetType(T).Name & " did not open")
    End Sub
End Module

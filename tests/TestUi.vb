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
End Module

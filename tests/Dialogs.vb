''' <summary>
''' Answers the modal dialog that the program opens next: types the file name into the open-file
''' dialog, or presses a message box's button, so no modal box waits for a person.
''' </summary>
Public Module Dialogs

    Public Messages As New List(Of String)

    Public Sub AnswerNext(ByVal answer As String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub(sender, e)
                               For Each f As Form In Application.OpenForms
                                   If f.Modal Then
                                       t.Stop()
                                       t.Dispose()
                                       Console.WriteLine("modal " & f.GetType().FullName & " active=" & If(f.ActiveControl Is Nothing, "-", f.ActiveControl.GetType().FullName) & " accept=" & If(f.AcceptButton Is Nothing, "-", f.AcceptButton.GetType().FullName))
                                       f.ActiveControl.Text = answer
                                       CType(f.AcceptButton, Button).PerformClick()
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

End Module

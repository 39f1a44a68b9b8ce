Imports System.Reflection

''' <summary>
''' Answers the modal boxes that the program opens next, in turn, so that no box waits for a
''' person: types a file name into the open-file dialog, or presses a button.
''' </summary>
Public Module Dialogs

    ''' <summary>The texts of the message boxes answered so far.</summary>
    Public Messages As New List(Of String)
    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    Private WithEvents Watch As New Timer With {.Interval = 100}
    Private lastAnswered As Form

    Public Sub Answer(ByVal act As Action(Of Form))
        Answers.Enqueue(act)
        Watch.Start()
    End Sub

    Private Sub Watch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watch.Tick
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f IsNot lastAnswered AndAlso Answers.Count > 0 Then
                lastAnswered = f
                Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If text IsNot Nothing Then Messages.Add(CStr(text.GetValue(f)))
                If Answers.Count = 1 Then Watch.Stop()
                Answers.Dequeue()(f)
                Return
            End If
        Next
    End Sub

    ''' <summary>Drops the answers that no box took, so that they go to no later test's boxes, and lets a box shown again be answered.</summary>
    Public Sub DropAnswers()
        Answers.Clear()
        Watch.Stop()
        lastAnswered = Nothing
    End Sub

    Public Sub AnswerFile(ByVal fileName As String)
        Answer(Sub(f)
                   f.ActiveControl.Text = fileName
                   CType(f.AcceptButton, Button).PerformClick()
               End Sub)
    End Sub

    ''' <summary>The print preview answered last by ClosePreview.</summary>
    Public Preview As PrintPreviewDialog

    Public Sub ClosePreview()
        Preview = Nothing
        Answer(Sub(f)
                   Preview = CType(f, PrintPreviewDialog)
                   f.Close()
               End Sub)
    End Sub

    Public Sub Press(ByVal buttonText As String)
        Answer(Sub(f) FindButton(f, buttonText).PerformClick())
    End Sub

    Public Function FindButton(ByVal parent As Control, ByVal buttonText As String) As Button
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text = buttonText Then Return CType(c, Button)
            Dim inner As Button = FindButton(c, buttonText)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

End Module

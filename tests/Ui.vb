Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs WinForms code on a thread of its own, as the program runs it, and answers the dialogs that
''' it opens: a message box with its first button (its text is kept in Messages), a folder dialog
''' with FolderDialogButton. Other forms are handed to onForm.
''' </summary>
Friend Module Ui
    Friend ReadOnly Messages As New List(Of String)
    ''' <summary>The button that answers a folder dialog: okButton or cancelButton.</summary>
    Friend FolderDialogButton As String = "okButton"
    ''' <summary>The folder that the user picks in a folder dialog; Nothing picks none.</summary>
    Friend FolderToChoose As String

    Friend Sub Run(body As Action, Optional onForm As Action(Of Form) = Nothing)
        Messages.Clear()
        Dim failure As Exception = Nothing
        Dim worker As New Thread(
            Sub()
                Using timer As New Windows.Forms.Timer With {.Interval = 100}
                    AddHandler timer.Tick, Sub() Answer(onForm)
                    timer.Start()
                    Try
                        body()
                    Catch ex As Exception
                        failure = ex
                    End Try
                End Using
            End Sub)
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        Assert.True(worker.Join(TimeSpan.FromMinutes(3)), "the UI thread did not end")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub Answer(onForm As Action(Of Form))
        Const flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            Select Case form.GetType().Name
                Case "MessageBoxForm"
                    Messages.Add(CStr(form.GetType().GetField("msgbox_text", flags).GetValue(form)))
                    DirectCast(form.GetType().GetField("buttons", flags).GetValue(form), Button())(0).PerformClick()
                Case "DialogForm"
                    Dim dialog = DirectCast(form.GetType().GetField("owner", flags).GetValue(form), FolderBrowserDialog)
                    If FolderToChoose IsNot Nothing Then dialog.SelectedPath = FolderToChoose
                    DirectCast(dialog.GetType().GetField(FolderDialogButton, flags).GetValue(dialog), Button).PerformClick()
                Case Else
                    If onForm IsNot Nothing Then onForm(form)
            End Select
        Next
    End Sub
End Module

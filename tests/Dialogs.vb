''' <summary>
''' Closes the modal dialogs that a job opens: the test names the dialog's caption (or form name) and the button to press.
''' </summary>
Module Dialogs
    ''' <summary>Runs Job; each time a form with the given caption is open, presses the button with that text.</summary>
    Sub PressWhenShown(ByVal Caption As String, ByVal ButtonText As String, ByVal Job As Action)
        Dim Poll As New Timer With {.Interval = 100}
        AddHandler Poll.Tick, Sub()
                                  For Each F As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                      If F.Visible AndAlso (F.Text = Caption OrElse F.Name = Caption) Then
                                          Dim B As Button = FindButton(F, ButtonText)
                                          If B IsNot Nothing Then B.PerformClick() Else F.Close()
                                      End If
                                  Next
                              End Sub
        Poll.Start()
        Try
            Job()
        Finally
            Poll.Stop()
            Poll.Dispose()
        End Try
    End Sub

    Function FindButton(ByVal Parent As Control, ByVal ButtonText As String) As Button
        For Each C As Control In Parent.Controls
            If TypeOf C Is Button AndAlso C.Text = ButtonText Then Return C
            Dim Inner As Button = FindButton(C, ButtonText)
            If Inner IsNot Nothing Then Return Inner
        Next
        Return Nothing
    End Function
End Module

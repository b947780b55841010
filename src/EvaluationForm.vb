''' <summary>
''' Continue closes the form; Enter Key shows the registration dialog modally and closes this form
''' only after that dialog is dismissed.
''' </summary>
Public Class EvaluationForm

    Private Sub ContinueButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContinueButton.Click
        Me.Close()
    End Sub

    Private Sub EnterKeyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnterKeyButton.Click
        RegistrationForm.ShowDialog()
        Me.Close()
    End Sub

End Class

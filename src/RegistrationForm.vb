Public Class RegistrationForm

    ''' <summary>
    ''' The program holds no way to check a key, so every key is refused and
    ''' RegistrationSuccessfull stays False.
    ''' </summary>
    Private Sub RegisterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterButton.Click
        RegistrationSuccessfull = False
        MessageBox.Show("The product registration key is invalid.  Please purchase Function Plotter and obtain a valid registration key.", MsgBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub QuitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuitButton.Click
        quitProgram = True
        Me.Close()
    End Sub

End Class

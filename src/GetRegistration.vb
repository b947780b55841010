''' <summary>
''' Returns the same hard-coded registration text on every call, computing nothing.
''' </summary>
Module GetRegistration
    Public Function GetRegistrationcode() As String
        GetRegistrationcode = "Registration Key = Alex Sample"
    End Function
End Module

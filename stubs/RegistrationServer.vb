''' <summary>
''' Stand-in for the maker's registration check, which can't be had here. It refuses every name
''' and key, so the program runs as shareware.
''' </summary>
Public Class RegistrationServer
    Public Shared Function Validate(ByVal Name As String, ByVal Key As String) As Boolean
        Return False
    End Function
End Class

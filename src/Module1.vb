''' <summary>
''' The command line of this run and the shareware licence: the run count and the stored
''' registration are kept with SaveSetting under "ShortcutOrganizer", section "Register".
''' </summary>
Public Module Module1
    Public Loaded As Boolean = False
    Public CommandArgs As String = ""
    Public InstallLocation As String = ""
    Public InstallArgs As String = ""

    ''' <summary>
    ''' The first argument is the mode, the second the installer's path and the third the
    ''' installer's arguments. Any that is not given is "".
    ''' </summary>
    Public Sub FileInfo()
        Dim Args = My.Application.CommandLineArgs
        If Args.Count > 0 Then CommandArgs = Args(0)
        If Args.Count > 1 Then InstallLocation = Args(1)
        If Args.Count > 2 Then InstallArgs = Args(2)
    End Sub

    Public Sub Times()
        Dim Count As Integer = CInt(GetSetting("ShortcutOrganizer", "Register", "Times", "0"))
        SaveSetting("ShortcutOrganizer", "Register", "Times", CStr(Count + 1))
    End Sub

    ''' <summary>
    ''' "True" for a registration that the maker's check accepts, else "die" once the shareware
    ''' has run 50 times, else "False".
    ''' </summary>
    Public Function CheckReg() As String
        If RegistrationServer.Validate(GetInfo(), GetSetting("ShortcutOrganizer", "Register", "Key", "")) Then
            Return "True"
        ElseIf CInt(GetSetting("ShortcutOrganizer", "Register", "Times", "0")) >= 50 Then
            Return "die"
        End If
        Return "False"
    End Function

    Public Function GetInfo() As String
        Return GetSetting("ShortcutOrganizer", "Register", "Name", "")
    End Function
End Module

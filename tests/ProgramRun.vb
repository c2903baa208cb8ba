<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts ShortcutOrganizer.exe as a user does: with mono, from a copy of the build output in a
''' new folder, under the test's X display, with HOME pointed at a new folder (fresh run count, own
''' desktop). The program's windows are found and answered with xdotool.
''' </summary>
Public Class ProgramRun
    Implements IDisposable

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "so-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly AppDir As String = Path.Combine(Root, "app")
    Public ReadOnly Home As String = Path.Combine(Root, "home")
    Public ReadOnly Desktop As String = Path.Combine(Home, "Desktop")
    Public Proc As Process

    ''' <summary>RunCount is the shareware count stored where Mono keeps SaveSetting's values.</summary>
    Public Sub New(Optional ByVal RunCount As Integer = 0)
        Directory.CreateDirectory(AppDir)
        Directory.CreateDirectory(Desktop)
        For Each FileName As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            If Path.GetFileName(FileName).StartsWith("ShortcutOrganizer.") Or Path.GetFileName(FileName).StartsWith("System.") Then
                File.Copy(FileName, Path.Combine(AppDir, Path.GetFileName(FileName)))
            End If
        Next
        Dim Registry As String = Path.Combine(Home, ".mono/registry/CurrentUser/software/vb and vba program settings/shortcutorganizer/register")
        Directory.CreateDirectory(Registry)
        File.WriteAllText(Path.Combine(Registry, "values.xml"), "<values><value name=""Times"" type=""string"">" & RunCount & "</value></values>")
    End Sub

    Public Sub Start(ByVal Arguments As String)
        Dim Info As New ProcessStartInfo("mono", "ShortcutOrganizer.exe " & Arguments)
        Info.UseShellExecute = False
        Info.WorkingDirectory = AppDir
        Info.EnvironmentVariables("HOME") = Home
        Info.EnvironmentVariables("MONO_IOMAP") = "all"
        Proc = Process.Start(Info)
    End Sub

    ''' <summary>Runs xdotool and gives the first line it prints; gives up after 30 seconds.</summary>
    Public Shared Function XDo(ByVal Arguments As String) As String
        Dim Info As New ProcessStartInfo("xdotool", Arguments)
        Info.UseShellExecute = False
        Info.RedirectStandardOutput = True
        Dim Tool As Process = Process.Start(Info)
        Dim Output = Tool.StandardOutput.ReadLineAsync()
        If Not Tool.WaitForExit(30000) Then Tool.Kill()
        Return If(Output.Wait(1000), If(Output.Result, ""), "")
    End Function

    Public Shared Function WaitWindow(ByVal Name As String) As String
        Return XDo("search --sync --name ""^" & Name & "$""")
    End Function

    ''' <summary>
    ''' Answers the message box with Return until it is gone: a key pressed before the box takes
    ''' keys is lost.
    ''' </summary>
    Public Sub Answer()
        Dim Id As String = WaitWindow("ShortcutOrganizer")
        If Id = "" Then Exit Sub
        For i As Integer = 1 To 10
            XDo("key Return")
            For Wait As Integer = 1 To 15
                Threading.Thread.Sleep(200)
                If XDo("search --name ""^ShortcutOrganizer$""") <> Id Then Exit Sub
            Next
        Next
    End Sub

    Public Sub Click(ByVal Name As String, Optional ByVal X As Integer = 5, Optional ByVal Y As Integer = 5)
        XDo("mousemove --window " & WaitWindow(Name) & " " & X & " " & Y & " click 1")
    End Sub

    Public Sub WriteSettings(ByVal ParamArray Lines() As String)
        File.WriteAllLines(Path.Combine(AppDir, "shortcut.ini"), Lines)
    End Sub

    Public Shared Function WaitFor(ByVal Condition As Func(Of Boolean)) As Boolean
        For i As Integer = 1 To 100
            If Condition() Then Return True
            Threading.Thread.Sleep(200)
        Next
        Return Condition()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Proc IsNot Nothing AndAlso Not Proc.HasExited Then
            Proc.Kill()
            Proc.WaitForExit()
        End If
        Directory.Delete(Root, True)
    End Sub
End Class

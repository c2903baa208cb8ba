''' <summary>The folder settings, the moving of new files and the command-line modes.</summary>
Public Class FolderTests
    ''' <summary>The program's own path as Form1 sees it: under Mono, the runtime's executable.</summary>
    Private ReadOnly ProgramPath As String = Process.GetCurrentProcess.MainModule.FileName

    ''' <summary>
    ''' The folder lies under the run's root, which Dispose deletes with all it holds.
    ''' </summary>
    Private Function NewFolder(ByVal Run As ProgramRun, ByVal Name As String) As String
        Return Directory.CreateDirectory(Path.Combine(Run.Root, Name)).FullName
    End Function

    ''' <summary>
    ''' An installer that puts a shortcut Game.lnk with its own argument on the desktop. Like a real
    ''' one it takes a moment first: Mono's watcher misses a file made right as it is armed. It
    ''' writes the file beside and moves it in whole: Mono locks no file against another process,
    ''' so the program would not wait for a half-written one.
    ''' </summary>
    Private Function NewInstaller(ByVal Run As ProgramRun) As String
        Dim Installer As String = Path.Combine(Run.Root, "setup.sh")
        ' The script writes Game.lnk in its working folder in the Name=Value form WshShortcut
        ' reads, with Arguments taken from its first argument, so a run given "a b" as one
        ' argument yields the line Arguments=a b.
        File.WriteAllText(Installer, "#!/bin/sh" & vbLf & "sleep 1" & vbLf & "printf 'TargetPath=/opt/game/game\nArguments=%s\nWorkingDirectory=/opt/game\nIconLocation=/opt/game/game.ico,0\n' ""$1"" > Game.lnk" & vbLf & _
            "mv Game.lnk '" & Run.Desktop & "'" & vbLf)
        ' Process.Start on a script needs the execute bit, and chmod is awaited so the script can
        ' run as soon as the program launches it.
        Process.Start("chmod", "+x " & Installer).WaitForExit()
        Return Installer
    End Function

    ''' <summary>Puts a.txt into the original folder whole and waits until it has moved to the target.</summary>
    Private Sub AssertNewFileMoves(ByVal Run As ProgramRun, ByVal Original As String, ByVal Target As String)
        ' The file is written outside the watched folder and then moved in, so the program never
        ' meets it half-written.
        File.WriteAllText(Path.Combine(Run.Root, "a.txt"), "moved")
        File.Move(Path.Combine(Run.Root, "a.txt"), Path.Combine(Original, "a.txt"))
        ' WaitFor polls up to 100 times, 200 ms apart, then checks once more; requiring the
        ' original to be gone rejects a copy that leaves the file behind.
        Assert.True(ProgramRun.WaitFor(Function() File.Exists(Path.Combine(Target, "a.txt")) And Not File.Exists(Path.Combine(Original, "a.txt"))))
        Assert.Equal("moved", File.ReadAllText(Path.Combine(Target, "a.txt")))
    End Sub

    <Fact>
    Public Sub DesktopButtonSavesTheOriginalFolderAndExitEnds()
        Using Run As New ProgramRun
            Dim Target As String = NewFolder(Run, "target")
            Run.WriteSettings("", Target, "", "", "", "", "")
            Run.Start("")
            ' Dismisses the message box shown at start, if any, so the main window can take the
            ' click.
            Run.Answer()
            Run.Click("Desktop")
            ' The click is handled in another process, so the first line is polled before the
            ' whole file is compared.
            Assert.True(ProgramRun.WaitFor(Function() File.ReadAllLines(Path.Combine(Run.AppDir, "shortcut.ini"))(0) = Run.Desktop))
            ' Only line one changes: the target and the five empty settings survive the save.
            Assert.Equal(New String() {Run.Desktop, Target, "", "", "", "", ""}, File.ReadAllLines(Path.Combine(Run.AppDir, "shortcut.ini")))
            Run.Click("Exit")
            ' Exit must end the process within 20 seconds; otherwise Dispose kills it.
            Assert.True(Run.Proc.WaitForExit(20000))
        End Using
    End Sub

    <Fact>
    Public Sub ObjectDesktopSettingsShowsTheCurrentFileThenSavesTheChosenOne()
        Using Run As New ProgramRun
            Dim Theme As String = Path.Combine(Run.Root, "CurrentTheme.ini")
            File.WriteAllText(Theme, "[Item0]")
            ' Line three holds a theme path that does not exist, so the typed path below is the
            ' only real file.
            Run.WriteSettings("", "", "/old/CurrentTheme.ini", "", "", "", "")
            Run.Start("")
            Run.Answer()
            Run.Click("Object Desktop Settings")
            Assert.NotEqual("", ProgramRun.WaitWindow("ShortcutOrganizer"))
            Run.Answer()
            ProgramRun.WaitWindow("Object Desktop Theme Location:")
            ' Keys sent before the prompt takes focus are lost.
            Threading.Thread.Sleep(1000)
            ProgramRun.XDo("type " & Theme)
            ProgramRun.XDo("key Return")
            ' Index 2 is the third line, the theme location.
            Assert.True(ProgramRun.WaitFor(Function() File.ReadAllLines(Path.Combine(Run.AppDir, "shortcut.ini"))(2) = Theme))
        End Using
    End Sub

    <Fact>
    Public Sub StartButtonMovesANewFile()
        Using Run As New ProgramRun
            Dim Original As String = NewFolder(Run, "original")
            Dim Target As String = NewFolder(Run, "target")
            Run.WriteSettings(Original, Target, "", "", "", "", "")
            Run.Start("")
            Run.Answer()
            Run.Click("Start")
            ' Mono's watcher misses a file made right as it is armed, so the test waits before
            ' adding one.
            Threading.Thread.Sleep(1000)
            AssertNewFileMoves(Run, Original, Target)
        End Using
    End Sub

    <Fact>
    Public Sub StartArgumentMovesANewFileAndKeepsOneItCannotCopy()
        Using Run As New ProgramRun
            Dim Original As String = NewFolder(Run, "original")
            ' The target is not created yet, so the first new file has nowhere to go.
            Dim Target As String = Path.Combine(Run.Root, "target")
            Run.WriteSettings(Original, Target, "", "", "", "", "")
            Run.Start("-start")
            Run.Answer()
            ' With -start the watching begins without a click on Start.
            ProgramRun.WaitWindow("Folder/Shortcut Organizer")
            Threading.Thread.Sleep(1000)
            File.WriteAllText(Path.Combine(Original, "kept.txt"), "kept")
            Threading.Thread.Sleep(2000)
            ' After two seconds kept.txt must still be in place, since it could not be copied.
            Assert.True(File.Exists(Path.Combine(Original, "kept.txt")))
            Directory.CreateDirectory(Target)
            ' A later file still moves once the target exists, so the watch outlived the failed
            ' copy.
            AssertNewFileMoves(Run, Original, Target)
        End Using
    End Sub

    <Fact>
    Public Sub ToolbarMovesTheNewShortcutInPlaceOfItsPlaceholder()
        Using Run As New ProgramRun
            Dim Toolbar As String = NewFolder(Run, "toolbar")
            Dim Installer As String = NewInstaller(Run)
            Run.WriteSettings("", "", "", Toolbar, "", "", "")
            ' ProgramPath is what the program sees as its own path under Mono; Placeholder.lnk has
            ' exactly this run's arguments, while Other.lnk differs only by -toolbar2 and must be
            ' left alone.
            File.WriteAllLines(Path.Combine(Toolbar, "Placeholder.lnk"), {"TargetPath=" & ProgramPath, "Arguments=-toolbar """ & Installer & """ ""a b"""})
            File.WriteAllLines(Path.Combine(Toolbar, "Other.lnk"), {"TargetPath=" & ProgramPath, "Arguments=-toolbar2 """ & Installer & """ ""a b"""})
            Run.Start("-toolbar """ & Installer & """ ""a b""")
            Run.Answer()
            ' The program runs the installer, takes Game.lnk and ends on its own.
            Assert.True(Run.Proc.WaitForExit(20000))
            ' Sorted names show the placeholder gone, Game.lnk in its place and Other.lnk kept.
            Assert.Equal(New String() {"Game.lnk", "Other.lnk"}, Directory.GetFiles(Toolbar).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray())
            Assert.Contains("Arguments=a b", File.ReadAllLines(Path.Combine(Toolbar, "Game.lnk")))
            ' The shortcut was moved off the desktop, not copied.
            Assert.Empty(Directory.GetFiles(Run.Desktop))
        End Using
    End Sub

    <Fact>
    Public Sub ToolbarWithoutItsToolbarFolderShowsAMessageAndEnds()
        ' Each mode gets its own ProgramRun, so settings and HOME don't carry over.
        For Each Arguments As String In {"-toolbar", "-toolbar2"}
            Using Run As New ProgramRun
                ' Toolbar folder 1 is set only for -toolbar2, whose own folder is unset.
                Run.WriteSettings("", "", "", If(Arguments = "-toolbar2", NewFolder(Run, "toolbar"), ""), "", "", "")
                Run.Start(Arguments & " /bin/true args")
                Run.Answer()
                ' A message box must follow the start notice; answering it ends the program.
                Assert.NotEqual("", ProgramRun.WaitWindow("ShortcutOrganizer"))
                Run.Answer()
                Assert.True(Run.Proc.WaitForExit(20000))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub ObjectFillsThePlaceholderEntryAndRestartsTheDock()
        Using Run As New ProgramRun
            Dim Installer As String = NewInstaller(Run)
            Dim Theme As String = Path.Combine(Run.Root, "CurrentTheme.ini")
            ' Item1 uses the same mode but another installer, so it must come through unchanged.
            Dim Other As String() = {"[Item1]", "Target=" & ProgramPath, "Args=-object ""/opt/other"" ""a b""", "StartIn=/other", "Title=Other", "Image=/other.png"}
            File.WriteAllLines(Theme, {"[Item0]", "Target=" & ProgramPath, "Args=-object """ & Installer & """ ""a b""", "StartIn=/old", "Title=Old", "Image=/old.png"}.Concat(Other))
            Run.WriteSettings("", "", Theme, "", "", "", "")
            Dim DockPath As String = Path.Combine(Run.Root, "ObjectDock")
            ' A copy of sleep under the dock's file name gives the program a running process of
            ' that name; 600 seconds outlasts the run.
            File.Copy("/bin/sleep", DockPath)
            Process.Start("chmod", "+x " & DockPath).WaitForExit()
            Dim Dock As Process = Process.Start(DockPath, "600")
            Run.Start("-object """ & Installer & """ ""a b""")
            Run.Answer()
            ' And evaluates both sides; the program must have ended and the sleeping process must
            ' have been ended too.
            Dim Ended As Boolean = Run.Proc.WaitForExit(20000) And Dock.HasExited
            ' Killed here when the program left it running.
            If Not Dock.HasExited Then Dock.Kill()
            Assert.True(Ended)
            ' Item0 takes the new shortcut's values: Target from TargetPath, Args from Arguments,
            ' StartIn from WorkingDirectory, Title from "Game.lnk" without its extension, and
            ' Image from "/opt/game/game.ico,0" without ",0".
            Assert.Equal(New String() {"[Item0]", "Target=/opt/game/game", "Args=a b", "StartIn=/opt/game", "Title=Game", "Image=/opt/game/game.ico"}.Concat(Other), File.ReadAllLines(Theme))
            Assert.Empty(Directory.GetFiles(Run.Desktop))
        End Using
    End Sub
End Class

''' <summary>The start, the shareware licence and the registration window.</summary>
Public Class StartTests

    <Fact>
    Public Sub StartWritesTheHelpFileBesideTheExe()
        Using Run As New ProgramRun
            Run.Start("")
            Run.Answer()
            Assert.NotEqual("", ProgramRun.WaitWindow("Folder/Shortcut Organizer"))
            ' The help file is compared byte for byte with the copy embedded in the assembly.
            Dim Embedded As New MemoryStream
            GetType(Template.Form1).Assembly.GetManifestResourceStream("Template.ShortcutOrganizer.chm").CopyTo(Embedded)
            ' It must be written into the run's app folder, beside the exe.
            Assert.Equal(Embedded.ToArray(), File.ReadAllBytes(Path.Combine(Run.AppDir, "ShortcutOrganizer.chm")))
        End Using
    End Sub

    <Fact>
    Public Sub TrialEndsAfterFiftyRuns()
        ' Runs in this process against its own stored settings, so the current count is kept and
        ' restored in Finally.
        Dim Before As String = GetSetting("ShortcutOrganizer", "Register", "Times", "0")
        Try
            SaveSetting("ShortcutOrganizer", "Register", "Times", "49")
            ' At 49, with no accepted registration, the count is under 50, giving "False"; one
            ' Times call raises it to 50, which gives "die".
            Assert.Equal("False", Template.CheckReg())
            Template.Times()
            Assert.Equal("die", Template.CheckReg())
        Finally
            SaveSetting("ShortcutOrganizer", "Register", "Times", Before)
        End Try
    End Sub

    <Fact>
    Public Sub TrialOverShowsThePurchaseNoticeThenTheRegistrationWindow()
        ' A count of 50 starts the program past the trial limit.
        Using Run As New ProgramRun(50)
            Run.Start("")
            Run.Answer()
            Assert.NotEqual("", ProgramRun.WaitWindow("Register ShortcutOrganizer"))
            ' The main window must never appear once the trial is over.
            Assert.True(ProgramRun.WaitFor(Function() ProgramRun.XDo("search --name ""^Folder/Shortcut Organizer$""") = ""))
        End Using
    End Sub

    <Fact>
    Public Sub RegisterRefusesTheKeyAndBackReturnsToTheWindow()
        Using Run As New ProgramRun
            Run.Start("")
            Run.Answer()
            ' About, then Register in its menu.
            Run.Click("MenuStrip1", 15, 8)
            ' The menu needs time to open before its item is clicked.
            Threading.Thread.Sleep(1000)
            Run.Click("MenuStrip1", 75, 81)
            ProgramRun.WaitWindow("Register ShortcutOrganizer")
            Threading.Thread.Sleep(1000)
            ' The name box has focus first; Tab moves to the key box.
            ProgramRun.XDo("type ""Jane Doe""")
            ProgramRun.XDo("key Tab")
            ProgramRun.XDo("type KEY-1234")
            Run.Click("Register")
            ' Dismisses the refusal; the registration window must still be open.
            Run.Answer()
            Assert.NotEqual("", ProgramRun.XDo("search --name ""^Register ShortcutOrganizer$"""))
            Run.Click("Back")
            Assert.NotEqual("", ProgramRun.WaitWindow("Folder/Shortcut Organizer"))
            ' Back closes the registration window once the main window is shown.
            Assert.True(ProgramRun.WaitFor(Function() ProgramRun.XDo("search --name ""^Register ShortcutOrganizer$""") = ""))
        End Using
    End Sub
End Class

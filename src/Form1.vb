' Moves files that appear in a watched folder into a target folder, and can rewrite a dock
' settings file or clean up a toolbar folder, running from a tray icon. Form1_Load restores seven
' paths from shortcut.ini and then picks a mode from CommandArgs: "-start" watches OriginalFolder,
' while the "-toolbar" variants and "-object" watch the desktop and launch the program at
' InstallLocation. FileSystemWatcher1_Created does the work for each new file, and in the
' "-object" and "-toolbar" modes it ends the process through TerminateMe after one file. The
' buttons edit the shared path fields, and each edit is written straight back through
' SaveSettings.
Imports System.IO
Imports System.Runtime.InteropServices

Public Class Form1
    Public IsRegistered = False

    ''' <summary>
    ''' Folder of the running executable; Form1_Load and SaveSettings make it the current directory
    ''' so the relative names "shortcut.ini" and "ShortcutOrganizer.chm" resolve beside the program.
    ''' </summary>
    Public ExecuteDir As String = (New System.IO.FileInfo(Application.ExecutablePath)).DirectoryName
    Public OriginalFolder As String
    Public TargetFolder As String
    Public ObjectSettings As String
    Public ToolbarFolder As String
    Public ToolbarFolder2 As String
    Public ToolbarFolder3 As String
    Public ToolbarFolder4 As String

    ''' <summary>
    ''' Carriage return plus line feed, used to split the current-path messages over lines.
    ''' </summary>
    Public Const vbNewLine As String = Chr(13) & Chr(10)
    ''' <summary>
    ''' Shell event meaning file associations changed; it is sent with null items after a desktop
    ''' move so the shell redraws its icons.
    ''' </summary>
    Private Const SHCNE_ASSOCCHANGED As Integer = &H8000000
    Private Const SHCNF_IDLIST As Integer = 0

    <DllImport("shell32.dll", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Private Shared Sub SHChangeNotify(ByVal wEventId As Integer, ByVal uFlags As Integer, ByVal dwItem1 As IntPtr, ByVal dwItem2 As IntPtr)
    End Sub
    ''' <summary>
    ''' Raised with form4 when the registration check fails or the user asks to register; the
    ''' handler decides what switching means.
    ''' </summary>
    Public Delegate Sub switchToEventHandler(ByVal sender As Form, ByVal formName As MyApplication.MyForms)

    Public Event switchTo As switchToEventHandler
    Public WithEvents TrayIcon As NotifyIcon

    Private Sub MenuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOpen.Click, TrayIcon.DoubleClick
        WindowState = FormWindowState.Normal
    End Sub
    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        TrayIcon.Visible = False
        TerminateMe()
    End Sub

    ''' <summary>
    ''' Copies the embedded manifest resource "Template." &amp; file into a file of the same name in
    ''' the current directory. It reads in chunks of up to 1024 bytes and stops when a read returns
    ''' 0.
    ''' </summary>
    Sub ResToFile(ByVal file As String)
        Dim s As System.IO.Stream
        Dim w As System.IO.FileStream
        Dim rBytes() As Byte
        Dim rLength As Integer

        s = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("Template." & file)
        w = New System.IO.FileStream(file, IO.FileMode.Create, IO.FileAccess.Write)

        rLength = 1024
        ReDim rBytes(rLength - 1)
        rLength = s.Read(rBytes, 0, rLength)

        Do Until rLength = 0
            w.Write(rBytes, 0, rLength)
            rLength = s.Read(rBytes, 0, rLength)
        Loop

        file = Nothing
        rLength = Nothing
        Erase rBytes
        s.Close()
        w.Close()
        s = Nothing
        w = Nothing
    End Sub

    ''' <summary>
    ''' Order matters here: the working directory is set first so every relative file name below
    ''' points beside the executable, and the paths are read from shortcut.ini before any mode uses
    ''' them.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Directory.SetCurrentDirectory(ExecuteDir)
        FileInfo()
        ' The registration check runs only once per process; on "die" it raises switchTo and
        ' leaves before the tray icon or watcher are set up.
        If Loaded = False Then
            Dim Check As String = CheckReg()
            If Check = "die" Then
                MsgBox("To continue using ShortcutOrganizer you must purchase a copy")
                RaiseEvent switchTo(Me, MyApplication.MyForms.form4)
                Exit Sub
            ElseIf Check = "False" Then
                MsgBox("You are running the shareware version of ShortcutOrganizer" & vbCr & vbCr & _
                    "You will only be able to run this program 50 times" & vbCr & _
                    "Please visit www.lorvilia.example on information how to register")
            End If
            Times()
            Loaded = True
        End If
        ' The help file is unpacked from the assembly resources only when it is missing, so an
        ' existing copy is never overwritten.
        If File.Exists("ShortcutOrganizer.chm") = False Then
            ResToFile("ShortcutOrganizer.chm")
        End If


        TrayIcon = New NotifyIcon()
        With TrayIcon
            .Icon = Me.Icon
            .Text = "Choose Setup Options"
            .ContextMenuStrip = IconMenu
            .Visible = True
        End With
        ' Reads the seven lines in the same order SaveSettings writes them; a short file leaves
        ' the later fields as Nothing.
        If File.Exists("shortcut.ini") = True Then
            Dim SR As StreamReader = System.IO.File.OpenText("shortcut.ini")
            OriginalFolder = SR.ReadLine()
            TargetFolder = SR.ReadLine()
            ObjectSettings = SR.ReadLine()
            ToolbarFolder = SR.ReadLine()
            ToolbarFolder2 = SR.ReadLine()
            ToolbarFolder3 = SR.ReadLine()
            ToolbarFolder4 = SR.ReadLine()
            SR.Close()
        End If
        LoadSettings()
        ' Plain "-start" watches the saved OriginalFolder and keeps the saved TargetFolder.
        If CommandArgs = "-start" Then
            FileSystemWatcher1.Path = OriginalFolder
            FileSystemWatcher1.EnableRaisingEvents = True
        ElseIf CommandArgs = "-toolbar" Or CommandArgs = "-toolbar2" Or CommandArgs = "-toolbar3" Or CommandArgs = "-toolbar4" Then

            ' The first toolbar folder must be set for all four toolbar arguments, and the chosen one too.
            If ToolbarFolder = "" Or (CommandArgs = "-toolbar2" And ToolbarFolder2 = "") Or (CommandArgs = "-toolbar3" And ToolbarFolder3 = "") Or (CommandArgs = "-toolbar4" And ToolbarFolder4 = "") Then
                MsgBox("You must setup a toolbar folder prior to running with these arguments")
                TerminateMe()
            End If

            ' The watcher is armed on the desktop before the program at InstallLocation starts, so
            ' files it creates there right away are caught. The target becomes the toolbar folder
            ' matching the argument, e.g. "-toolbar3" gives ToolbarFolder3.
            If InstallLocation <> "" Then
                If CommandArgs = "-toolbar" Then
                    TargetFolder = ToolbarFolder
                ElseIf CommandArgs = "-toolbar2" Then
                    TargetFolder = ToolbarFolder2
                ElseIf CommandArgs = "-toolbar3" Then
                    TargetFolder = ToolbarFolder3
                ElseIf CommandArgs = "-toolbar4" Then
                    TargetFolder = ToolbarFolder4
                End If
                OriginalFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                TrayIcon.Text = "Going to Replace Toolbar shortcut"
                FileSystemWatcher1.Path = OriginalFolder
                FileSystemWatcher1.EnableRaisingEvents = True

                Dim process1 As System.Diagnostics.Process = New System.Diagnostics.Process
                If InstallArgs <> "" Then
                    ' InstallArgs is passed as one quoted argument, e.g. /S becomes "/S", so any
                    ' spaces inside it stay together.
                    process1.StartInfo.Arguments = """" & InstallArgs & """"
                End If
                process1.StartInfo.FileName = InstallLocation
                process1.Start()
            Else
                MsgBox("Couldn't find Application Location")
                TerminateMe()
            End If

        ElseIf CommandArgs = "-object" Then
            If ObjectSettings = "" Then
                MsgBox("You must setup a ObjectDesktop settings file prior to running with these arguments")
                TerminateMe()
            End If
            ' Same launch as the toolbar case, but TargetFolder holds the settings file path
            ' rather than a folder; FileSystemWatcher1_Created reads it as a file in this mode.
            If InstallLocation <> "" Then
                TargetFolder = ObjectSettings
                OriginalFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                TrayIcon.Text = "Going to Replace ObjectDesktop shortcut"
                FileSystemWatcher1.Path = OriginalFolder
                FileSystemWatcher1.EnableRaisingEvents = True

                Dim process1 As System.Diagnostics.Process = New System.Diagnostics.Process
                If InstallArgs <> "" Then
                    process1.StartInfo.Arguments = """" & InstallArgs & """"
                End If
                process1.StartInfo.FileName = InstallLocation
                process1.Start()
            Else
                MsgBox("Couldn't Application Location")
                TerminateMe()
            End If
        End If
    End Sub

    ''' <summary>
    ''' In any command-line mode the window goes straight to a minimized state with no taskbar
    ''' button, leaving only the tray icon.
    ''' </summary>
    Private Sub Form1_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If CommandArgs = "-start" Or CommandArgs = "-object" Or CommandArgs = "-toolbar" Or CommandArgs = "-toolbar2" Or CommandArgs = "-toolbar3" Or CommandArgs = "-toolbar4" Then
            Me.ShowInTaskbar = True
            Me.WindowState = FormWindowState.Minimized
            Me.ShowInTaskbar = False
        End If
    End Sub

    Private Sub VersionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionToolStripMenuItem.Click
        MsgBox("ShortcutOrganizer" & vbCr & _
               "Version 1.00" & vbCr & vbCr & _
               "Created by: lorvilia" & vbCr & _
               "Website: www.lorvilia.example")
    End Sub

    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        Dim Check As String = CheckReg()
        ' Both failing results of CheckReg lead to form4; any other result counts as registered
        ' and shows GetInfo.
        If Check = "False" Or Check = "die" Then
            RaiseEvent switchTo(Me, MyApplication.MyForms.form4)
        Else
            MsgBox("This software is registred to:" & vbCr & GetInfo())
        End If

    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        System.Diagnostics.Process.Start("ShortcutOrganizer.chm")
    End Sub

    Public Sub LoadSettings()
        Label5.Text = TargetFolder
        Label7.Text = OriginalFolder
    End Sub
    ''' <summary>
    ''' Cancelling the dialog keeps the old OriginalFolder, but the label and shortcut.ini are still
    ''' refreshed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim FolderBrowser As New System.Windows.Forms.FolderBrowserDialog
        FolderBrowser.Description = "Directory for original folder:"
        If (FolderBrowser.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            OriginalFolder = FolderBrowser.SelectedPath.ToString
        End If
        Label7.Text = OriginalFolder
        SaveSettings()
    End Sub

    ''' <summary>
    ''' CreateShortcut on an existing .lnk loads it; nothing is written back. The result is
    ''' late-bound, so callers get an Object.
    ''' </summary>
    Public Function GetTargetPath(ByVal FileName As String)
        Dim Obj, Lnk
        Obj = CreateObject("WScript.Shell")
        Lnk = Obj.CreateShortcut(FileName)
        GetTargetPath = Lnk.targetpath
    End Function
    ''' <summary>
    ''' Returns the shortcut's icon location as "path,index", e.g. "C:\App\app.exe,0";
    ''' FileSystemWatcher1_Created splits it at the last comma.
    ''' </summary>
    Public Function GetTargetIcon(ByVal FileName As String)
        Dim Obj, Lnk
        Obj = CreateObject("WScript.Shell")
        Lnk = Obj.CreateShortcut(FileName)
        GetTargetIcon = Lnk.iconlocation
    End Function
    ''' <summary>
    ''' Working directory stored in the shortcut, or "" if none.
    ''' </summary>
    Public Function GetTargetWorkingDir(ByVal FileName As String)
        Dim Obj, Lnk
        Obj = CreateObject("WScript.Shell")
        Lnk = Obj.CreateShortcut(FileName)
        GetTargetWorkingDir = Lnk.WorkingDirectory
    End Function
    ''' <summary>
    ''' Argument string stored in the shortcut; it is compared against "CommandArgs
    ''' "InstallLocation" "InstallArgs"" to recognise shortcuts that point back at this program.
    ''' </summary>
    Public Function GetTargetArgs(ByVal FileName As String)
        Dim Obj, Lnk
        Obj = CreateObject("WScript.Shell")
        Lnk = Obj.CreateShortcut(FileName)
        GetTargetArgs = Lnk.arguments
    End Function
    ''' <summary>
    ''' Handles each new file in the watched folder. With On Error Resume Next, a failing statement
    ''' is skipped and the next one runs, and Err.Number records the failure for the check in the
    ''' copy branch.
    ''' </summary>
    Private Sub FileSystemWatcher1_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Created
        On Error Resume Next
        Dim strOriginalFile As String
        Dim strTargetFile As String
        strOriginalFile = OriginalFolder & "\" & e.Name
        strTargetFile = TargetFolder & "\" & e.Name
        ' Polls until the creating program releases the file; FileInUse returns False once the
        ' file can be locked or no longer exists.
        Do While FileInUse(strOriginalFile)

        Loop
        ' In "-object" mode only .lnk files are handled. The settings file is loaded as lines, and
        ' the entry whose Target= is this executable and whose next line holds this run's exact
        ' Args= value is rewritten to the new shortcut's target.
        If CommandArgs = "-object" Then
            If strOriginalFile.Substring(strOriginalFile.Length - 4, 4) <> ".lnk" Then Exit Sub
            'load io to list    
            Dim List1 As New List(Of String)
            List1.AddRange(System.IO.File.ReadAllLines(TargetFolder))
            Dim i As Integer
            i = 0
            Do While i < List1.Count
                If List1(i) = "Target=" & System.Diagnostics.Process.GetCurrentProcess.MainModule.FileName Then
                    If List1(i + 1) = "Args=" & CommandArgs & " """ & InstallLocation & """ """ & InstallArgs & """" Then
                        List1(i) = "Target=" & GetTargetPath(strOriginalFile)
                        Dim strArg As String = GetTargetArgs(strOriginalFile)
                        If strArg <> "" Then
                            List1(i + 1) = "Args=" & strArg
                        Else
                            ' Lines marked SKIPME are dropped when the list is written out, so a
                            ' shortcut with no arguments or no start folder leaves no empty Args=
                            ' or StartIn= line.
                            List1(i + 1) = "SKIPME"
                        End If
                        strArg = GetTargetWorkingDir(strOriginalFile)
                        If strArg <> "" Then
                            List1(i + 2) = "StartIn=" & strArg
                        Else
                            List1(i + 2) = "SKIPME"
                        End If
                        ' Looks forward from the third line after Target= for the entry's Title=
                        ' line and sets it to the shortcut file name without ".lnk", e.g.
                        ' "...\Desktop\Game.lnk" gives "Game".
                        Dim i2 As Integer = 3
                        Dim Match As Boolean = False
                        Do Until Match = True
                            If List1(i + i2).StartsWith("Title=") Then
                                Dim Title As String = strOriginalFile.Substring(strOriginalFile.LastIndexOf("\") + 1, strOriginalFile.Length - strOriginalFile.LastIndexOf("\") - 1)
                                Title = Title.Substring(0, Title.Length - 4)
                                List1(i + i2) = "Title=" & Title
                                Match = True
                            End If
                            i2 = i2 + 1
                        Loop

                        Dim Match2 As Boolean = False
                        Dim ICONDIR As String
                        Do Until Match2 = True
                            If List1(i + i2).StartsWith("Image=") Then
                                ICONDIR = GetTargetIcon(strOriginalFile)
                                ' An icon location of ",0" carries no file, so the shortcut's
                                ' target path is used as the image instead.
                                If ICONDIR = ",0" Then
                                    ICONDIR = "Image=" & GetTargetPath(strOriginalFile)
                                Else
                                    ' The icon index is cut off the icon location, e.g.
                                    ' "C:\App\app.exe,0" gives "C:\App\app.exe".
                                    ICONDIR = "Image=" & ICONDIR.Substring(0, ICONDIR.LastIndexOf(","))
                                End If
                                List1(i + i2) = ICONDIR
                                Match2 = True
                            End If
                            i2 = i2 + 1
                            ' Stops the Image= search at the end of the list, so an entry without
                            ' an image line leaves the list unchanged.
                            If i + i2 > List1.Count Then Match2 = True
                        Loop
                    End If
                End If
                i = i + 1
            Loop

            ' The backup name swaps the last three characters for "bak", e.g. "CurrentTheme.ini"
            ' becomes "CurrentTheme.bak"; the rewritten list goes there first.
            Dim strNameBack As String = TargetFolder.Substring(0, TargetFolder.Length - 3)
            strNameBack = strNameBack & "bak"
            Dim MyFile As System.IO.StreamWriter
            MyFile = System.IO.File.CreateText(strNameBack)
            i = 0
            Do While i < List1.Count
                If List1(i) <> "SKIPME" Then MyFile.WriteLine(List1(i))
                i = i + 1
            Loop

            MyFile.Close()
            File.Delete(strOriginalFile)
            Dim strDockPath As String = ""
            ' Every process with the name in the check is killed and waited on before the settings
            ' file is replaced, and the executable path of the last one is kept so it can be
            ' restarted with the new settings.
            For Each proc As Process In Process.GetProcesses()
                If proc.ProcessName = "ObjectDock" Then
                    strDockPath = proc.MainModule.FileName.ToString
                    proc.Kill()
                    Do Until proc.HasExited = True

                    Loop
                    proc.Close()
                End If
            Next
            System.IO.File.Copy(strNameBack, TargetFolder, True)
            ' Busy-waits until the copied settings file has the same size as the backup before
            ' deleting the backup.
            Do Until (GetFileSize(TargetFolder) = GetFileSize(strNameBack))

            Loop
            File.Delete(strNameBack)
            If strDockPath <> "" Then
                Dim MyLoadDock As Process = New Process()
                MyLoadDock.StartInfo.FileName = strDockPath
                MyLoadDock.Start()
            End If
            TerminateMe()
        Else
            ' Any other mode moves the file: it is copied over any file of the same name in
            ' TargetFolder, and the original is deleted only after the sizes match.
            System.IO.File.Copy(strOriginalFile, strTargetFile, True)
            ' A failed copy leaves the original where it is.
            If Err.Number = 0 Then
                Do Until (GetFileSize(strTargetFile) = GetFileSize(strOriginalFile))

                Loop
                File.Delete(strOriginalFile)
            End If
            ' In toolbar modes, .lnk files in the toolbar folder whose target path ends with this
            ' executable's path and whose arguments equal this run's argument string are deleted,
            ' then the process ends.
            If CommandArgs = "-toolbar" Or CommandArgs = "-toolbar2" Or CommandArgs = "-toolbar3" Or CommandArgs = "-toolbar4" Then
                Dim MyLoc As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(TargetFolder)
                Dim MyFiles() As System.IO.FileInfo = MyLoc.GetFiles("*.lnk")
                For Each fFile As System.IO.FileInfo In MyFiles
                    Dim strLinkTarget = GetTargetPath(TargetFolder & "\" & fFile.Name)
                    Dim strExePath As String = Process.GetCurrentProcess.MainModule.FileName
                    If strLinkTarget.Substring(strLinkTarget.Length - strExePath.Length, strExePath.Length) = strExePath Then
                        If GetTargetArgs(TargetFolder & "\" & fFile.Name) = CommandArgs & " """ & InstallLocation & """ """ & InstallArgs & """" Then
                            fFile.Delete()
                        End If
                    End If
                Next
                TerminateMe()
            End If
            ' A desktop folder as the source triggers a shell refresh so the moved item disappears
            ' from the desktop view.
            If OriginalFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) Then

                SHChangeNotify(SHCNE_ASSOCCHANGED, SHCNF_IDLIST, IntPtr.Zero, IntPtr.Zero)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Tries to open the file for read and write with an exclusive lock and closes it at once; any
    ''' failure means it is in use. A file that does not exist returns False, the Boolean default.
    ''' </summary>
    Public Function FileInUse(ByVal sFile As String) As Boolean
        Dim Hnd As Short
        If File.Exists(sFile) = True Then
            Try
                Hnd = FreeFile()
                FileOpen(Hnd, sFile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                FileClose(Hnd)
            Catch
                FileInUse = True
            End Try
        End If
    End Function
    ''' <summary>
    ''' Length in bytes of the file at the path, used to wait until a copy has caught up with its
    ''' source.
    ''' </summary>
    Private Function GetFileSize(ByVal MyFilePath As String) As Long
        Dim MyNewFile As New IO.FileInfo(MyFilePath)
        GetFileSize = MyNewFile.Length
    End Function

    ''' <summary>
    ''' The dialog filter lets only a file named CurrentTheme.ini be picked; cancelling keeps the
    ''' current ObjectSettings, which is saved anyway.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If ObjectSettings <> "" Then
            MsgBox("Current ObjectDesktop settings file is:" & vbNewLine & ObjectSettings & vbNewLine & "You may select a different file or hit cancel")
        End If
        Dim openFile As New OpenFileDialog
        openFile.Title = "Object Desktop Theme Location:"
        openFile.Filter = "Object Theme|CurrentTheme.ini"

        If (openFile.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            ObjectSettings = openFile.FileName.ToString
        End If
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Starts redirecting by hand: the form goes to the tray and the watcher is pointed at the
    ''' current OriginalFolder, moving new files into TargetFolder until exit.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.ShowInTaskbar = True
        Me.WindowState = FormWindowState.Minimized
        Me.ShowInTaskbar = False
        TrayIcon.Text = "Redirecting " & OriginalFolder
        FileSystemWatcher1.Path = OriginalFolder
        FileSystemWatcher1.EnableRaisingEvents = True
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        TerminateMe()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim FolderBrowser As New System.Windows.Forms.FolderBrowserDialog
        FolderBrowser.Description = "Directory for target folder:"
        If (FolderBrowser.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            TargetFolder = FolderBrowser.SelectedPath.ToString
        End If
        Label5.Text = TargetFolder
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Resets the source to the user's desktop folder and saves at once; the target label is
    ''' redrawn with the unchanged TargetFolder.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        OriginalFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        Label7.Text = OriginalFolder
        Label5.Text = TargetFolder
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Toolbar folder 1 is needed by all four toolbar arguments in Form1_Load; Button8 to Button10
    ''' set folders 2 to 4 the same way.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If ToolbarFolder <> "" Then
            MsgBox("Current Toolbar Folder is:" & vbNewLine & ToolbarFolder & vbNewLine & "You may select a different folder or hit cancel")
        End If
        Dim FolderBrowser As New System.Windows.Forms.FolderBrowserDialog
        FolderBrowser.Description = "Directory for Toolbar:"
        If (FolderBrowser.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            ToolbarFolder = FolderBrowser.SelectedPath.ToString
        End If
        SaveSettings()
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        MsgBox(GetTargetArgs("C:\download\newtest\fraps.lnk"))
    End Sub

    ''' <summary>
    ''' Every process whose name plus ".exe" equals this executable's file name is killed, which
    ''' includes other running copies and this one; Application.Exit, Close and End follow.
    ''' </summary>
    Public Sub TerminateMe()
        Dim objProcess As Process
        For Each objProcess In Process.GetProcesses()
            If objProcess.ProcessName & ".exe" = System.IO.Path.GetFileName(Application.ExecutablePath) Then
                'Kill process.
                objProcess.Kill()
                objProcess.Close()
            End If
        Next
        Application.Exit()
        Me.Close()
        End
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If ToolbarFolder2 <> "" Then
            MsgBox("Current Toolbar Folder is:" & vbNewLine & ToolbarFolder2 & vbNewLine & "You may select a different folder or hit cancel")
        End If
        Dim FolderBrowser As New System.Windows.Forms.FolderBrowserDialog
        FolderBrowser.Description = "Directory for Toolbar:"
        If (FolderBrowser.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            ToolbarFolder2 = FolderBrowser.SelectedPath.ToString
        End If
        SaveSettings()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If ToolbarFolder3 <> "" Then
            MsgBox("Current Toolbar Folder is:" & vbNewLine & ToolbarFolder3 & vbNewLine & "You may select a different folder or hit cancel")
        End If
        Dim FolderBrowser As New System.Windows.Forms.FolderBrowserDialog
        FolderBrowser.Description = "Directory for Toolbar:"
        If (FolderBrowser.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            ToolbarFolder3 = FolderBrowser.SelectedPath.ToString
        End If
        SaveSettings()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        If ToolbarFolder4 <> "" Then
            MsgBox("Current Toolbar Folder is:" & vbNewLine & ToolbarFolder4 & vbNewLine & "You may select a different folder or hit cancel")
        End If
        Dim FolderBrowser As New System.Windows.Forms.FolderBrowserDialog
        FolderBrowser.Description = "Directory for Toolbar:"
        If (FolderBrowser.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            ToolbarFolder4 = FolderBrowser.SelectedPath.ToString
        End If
        SaveSettings()
    End Sub

    ''' <summary>
    ''' A file dialog can change the working directory, so it is reset to ExecuteDir first and
    ''' shortcut.ini is rewritten beside the executable, seven lines in the order Form1_Load reads
    ''' them.
    ''' </summary>
    Public Sub SaveSettings()
        Directory.SetCurrentDirectory(ExecuteDir)
        Dim MyFile As System.IO.StreamWriter
        MyFile = System.IO.File.CreateText("shortcut.ini")
        MyFile.WriteLine(OriginalFolder)
        MyFile.WriteLine(TargetFolder)
        MyFile.WriteLine(ObjectSettings)
        MyFile.WriteLine(ToolbarFolder)
        MyFile.WriteLine(ToolbarFolder2)
        MyFile.WriteLine(ToolbarFolder3)
        MyFile.WriteLine(ToolbarFolder4)
        MyFile.Close()
    End Sub

End Class

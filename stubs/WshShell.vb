''' <summary>
''' Stand-in for the Windows Script Host's shell object ("WScript.Shell"), which needs COM and
''' can't be had here. A shortcut is a text file of Name=Value lines: TargetPath, Arguments,
''' WorkingDirectory and IconLocation ("path,index").
''' </summary>
<System.Runtime.InteropServices.ProgId("WScript.Shell")> _
Public Class WshShell
    Public Function CreateShortcut(ByVal PathLink As String) As WshShortcut
        Return New WshShortcut(PathLink)
    End Function
End Class

Public Class WshShortcut
    Public TargetPath As String = ""
    Public Arguments As String = ""
    Public WorkingDirectory As String = ""
    Public IconLocation As String = ""

    Public Sub New(ByVal PathLink As String)
        If System.IO.File.Exists(PathLink) Then
            For Each Line As String In System.IO.File.ReadAllLines(PathLink)
                Dim Pos As Integer = Line.IndexOf("=")
                If Pos > 0 Then
                    Dim Value As String = Line.Substring(Pos + 1)
                    Select Case Line.Substring(0, Pos)
                        Case "TargetPath" : TargetPath = Value
                        Case "Arguments" : Arguments = Value
                        Case "WorkingDirectory" : WorkingDirectory = Value
                        Case "IconLocation" : IconLocation = Value
                    End Select
                End If
            Next
        End If
        ' A shortcut that names no icon file gives ",0", as the Script Host does.
        If IconLocation = "" Then IconLocation = ",0"
    End Sub
End Class

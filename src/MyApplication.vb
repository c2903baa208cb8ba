''' <summary>
''' Starts the program with Form1 and switches between its forms: a form that raises switchTo is
''' closed and a new form of the named kind becomes the main form. Closing the main form ends the
''' program.
''' </summary>
Public Class MyApplication
    Inherits ApplicationContext

    Public Enum MyForms
        form1
        form4
    End Enum

    <STAThread()> _
    Public Shared Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New MyApplication)
    End Sub

    Public Sub New()
        MainForm = NewForm1()
    End Sub

    Private Function NewForm1() As Form1
        NewForm1 = New Form1
        AddHandler NewForm1.switchTo, AddressOf SwitchForm
    End Function

    Private Sub SwitchForm(ByVal sender As Form, ByVal formName As MyForms)
        If formName = MyForms.form4 Then
            Dim NewForm As New Form4
            AddHandler NewForm.switchTo, AddressOf SwitchForm
            MainForm = NewForm
        Else
            MainForm = NewForm1()
        End If
        MainForm.Show()
        sender.Close()
    End Sub
End Class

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
        Dim StartForm As New Form1
        AddHandler StartForm.switchTo, AddressOf SwitchForm
        MainForm = StartForm
    End Sub

    Private Sub SwitchForm(ByVal sender As Form, ByVal formName As MyForms)
        If formName = MyForms.form4 Then
            Dim NewForm As New Form4
            AddHandler NewForm.switchTo, AddressOf SwitchForm
            MainForm = NewForm
        Else
            Dim NewForm As New Form1
            AddHandler NewForm.switchTo, AddressOf SwitchForm
            MainForm = NewForm
        End If
        MainForm.Show()
        sender.Close()
    End Sub
End Class

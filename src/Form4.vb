''' <summary>
''' Takes a name and key for registration; an accepted key, or Back, raises switchTo with form1, and
''' MyApplication's handler then shows a new Form1 and closes this window.
''' </summary>
Public Class Form4
    Public Event switchTo As Form1.switchToEventHandler

    ''' <summary>
    ''' Stores the name and key, then asks the registration check whether they are valid.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SaveSetting("ShortcutOrganizer", "Register", "Name", TextBox1.Text)
        SaveSetting("ShortcutOrganizer", "Register", "Key", TextBox2.Text)
        ' CheckReg reads the stored values rather than the text boxes, so both saves must come
        ' first; any answer but "True", "die" included, keeps this window open.
        If CheckReg() = "True" Then
            MsgBox("Thank you for registering ShortcutOrganizer")
            RaiseEvent switchTo(Me, MyApplication.MyForms.form1)
        Else
            MsgBox("The registration key is not valid")
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        RaiseEvent switchTo(Me, MyApplication.MyForms.form1)
    End Sub
End Class

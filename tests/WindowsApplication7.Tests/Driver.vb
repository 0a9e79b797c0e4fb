Imports WindowsApplication7

''' <summary>
''' Runs the program in a process of its own for the tests that need it to end: Form1_Closed ends
''' the process with End, and Setting.ini is written back when the process ends.
''' "missing": starts the program (run it where Setting.ini is missing); message boxes go to
''' standard output. "exit": starts it, changes the window, the history and the section, then
''' closes it with 終了. "ini FILE": sets two keys in FILE through IniControl, then ends.
''' </summary>
Public Class Driver
    Public Shared Sub Main(ByVal args As String())
        If args(0) = "ini" Then
            IniControl.SetSections(New IniIOControl(args(1)))
            IniControl.SetIniKey("changed", "Second", "k")
            IniControl.SetIniKey("c=d", "Third", "eq")
            Return
        End If
        Dim answers As New Answers()
        If args(0) = "exit" Then
            Dim script As New Timer With {.Interval = 500}
            AddHandler script.Tick, Sub()
                                        script.Stop()
                                        ChangeAndClose(CType(Application.OpenForms(0), Form1))
                                    End Sub
            script.Start()
        End If
        Form1.Main()
    End Sub

    Private Shared Sub ChangeAndClose(ByVal f As Form1)
        f.MenuItem8.PerformClick()
        f.MenuItem4.PerformClick()
        f.MenuItem27.PerformClick()
        f.Location = New Point(60, 70)
        f.ComboBox1.Text = New Uri(Path.Combine(Gui.Folder, "typed.png")).AbsoluteUri
        f.CheckBox1.Checked = True
        f.CheckBox1.Checked = False
        Dim second As New SettingProfile("Second")
        second.Initialize()
        Raise(f.MenuItem23, "OnSelect", EventArgs.Empty)
        f.MenuItem23.MenuItems(1).PerformClick()
        f.MenuItem2.PerformClick()
    End Sub
End Class

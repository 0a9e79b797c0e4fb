Imports WindowsApplication7

''' <summary>What happens at the program's start and end, each in a process of its own (Driver).</summary>
Public Class RestartTests
    ''' <summary>Runs the Driver from the folder, in the working directory.</summary>
    Private Function Run(ByVal folder As String, ByVal workingDirectory As String, ByVal ParamArray args() As String) As String
        ' The Driver's assembly file name is joined to folder, so a copied folder runs the copy of
        ' the Driver inside it.
        Dim exe As String = Path.Combine(folder, Path.GetFileName(GetType(Driver).Assembly.Location))
        ' The exe and each argument are wrapped in double quotes and run through mono, with output
        ' redirected so the function can return it.
        Dim info As New ProcessStartInfo("mono", """" & exe & """ " & String.Join(" ", args.Select(Function(arg) """" & arg & """"))) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = workingDirectory}
        Using driven As Process = Process.Start(info)
            ' Output is read to the end before waiting for exit, so the child can never block on a
            ' full redirected pipe while the test waits.
            Dim output As String = driven.StandardOutput.ReadToEnd()
            ' The test fails if the child runs longer than 60 seconds or exits with a code other
            ' than 0.
            Assert.True(driven.WaitForExit(60000))
            Assert.Equal(0, driven.ExitCode)
            Return output
        End Using
    End Function

    <Fact>
    Public Sub Start_WithoutSettingIni_SaysSoAndEnds()
        ' A unique temp folder receives every file from Folder except Setting.ini.
        Dim copy As String = Path.Combine(Path.GetTempPath(), "noini-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(copy)
        For Each name As String In Directory.GetFiles(Folder)
            If Path.GetFileName(name) <> "Setting.ini" Then File.Copy(name, Path.Combine(copy, Path.GetFileName(name)))
        Next
        ' The two runs give the same message, and the file is still absent afterwards, so a start
        ' without the ini does not create one.
        For Each start As Integer In {1, 2}
            Assert.Equal("Setting.iniファイルが見つかりません", Run(copy, copy, "missing").Trim())
        Next
        Assert.False(File.Exists(Path.Combine(copy, "Setting.ini")))
    End Sub

    <Fact>
    Public Sub Exit_WritesTheWindowHistoryAndSection_AndTheNextStartRestoresThem()
        ' Ten history keys, URL.0 to URL.9, are seeded before the "exit" run rewrites them.
        Fresh(Enumerable.Range(0, 10).Select(Function(key) "URL." & key & "=http://127.0.0.1/" & key & ".png").ToArray())
        ' Started from another folder, as from a shortcut: the program's own Setting.ini is used.
        Run(Folder, Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "elsewhere-" & Guid.NewGuid().ToString("N"))).FullName, "exit")
        ' typed is the file URI of typed.png in Folder, which the exit run is expected to write as
        ' history key 0.
        Dim typed As String = New Uri(Path.Combine(Folder, "typed.png")).AbsoluteUri
        Dim written As String() = File.ReadAllLines(Path.Combine(Folder, "Setting.ini"))
        For Each line As String In {"X=60", "Y=70", "Opacity=0.5", "OpMouse=True", "Topmost=True", "0=" & typed, "Current=Second", "[Second]"}
            Assert.Contains(line, written)
        Next

        ' A new Start in this process must restore, from the written ini, the title, location,
        ' opacity, topmost flag and first history entry; Finish in Finally runs even if an
        ' assertion fails.
        Dim f As Form1 = Start()
        Try
            Assert.Equal("ShortCapture   Section:Second", f.Text)
            Assert.Equal(New Point(60, 70), f.Location)
            Assert.Equal(0.5, f.Opacity)
            Assert.True(f.TopMost)
            Assert.Equal(typed, f.ComboBox1.Items(0))
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub IniIOControl_WritesBackWhatWasSet_KeepingTheSectionOrderAndValuesWithEquals()
        ' The file holds a value containing '=' and an empty value, so both must survive the
        ' rewrite.
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllLines(file, {"[First]", "url=http://127.0.0.1/?a=b", "empty=", "[Second]", "k=v"})
        ' The "ini" run rewrites the file in the Driver; the assertions check that section order
        ' is kept, Third is appended, text after the first '=' is kept, and "falid" is returned
        ' for a missing key or section.
        Run(Folder, Folder, "ini", file)
        IniControl.SetSections(New IniIOControl(file))
        Assert.Equal({"First", "Second", "Third"}, IniControl.GetSectionNames())
        Assert.Equal("http://127.0.0.1/?a=b", IniControl.GetIniKey("First", "url"))
        Assert.Equal("", IniControl.GetIniKey("First", "empty"))
        Assert.Equal("changed", IniControl.GetIniKey("Second", "k"))
        Assert.Equal("c=d", IniControl.GetIniKey("Third", "eq"))
        Assert.Equal("falid", IniControl.GetIniKey("First", "none"))
        Assert.Equal("falid", IniControl.GetIniKey("None", "k"))
    End Sub
End Class

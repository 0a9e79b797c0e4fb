Imports WindowsApplication7

''' <summary>The Setting dialog, on the profile in use.</summary>
Public Class SettingDialogTests
    Inherits WithMainWindow

    <Fact>
    Public Sub OKWritesEveryControlIntoTheProfile_CancelWritesNothing()
        Fresh()
        f = Start()
        ' discard changes the save path, then cancels, so pass keeps its fresh value "Files".
        Dim discard As New Action(Of Form)(Sub(dialog)
                                               CType(dialog, Setting).Tex_SavePass.Text = "Elsewhere"
                                               CType(dialog, Setting).Cancel.PerformClick()
                                           End Sub)
        Using answers As New Answers(discard)
            f.MenuItem25.PerformClick()
        End Using
        Assert.Equal("Files", f.cSection.pass)

        Dim spinner As Decimal
        Dim enabled As Boolean
        ' enabled first records whether Tex_UserName was enabled before Che_UserName was checked;
        ' it becomes True only if the box was disabled then and enabled after, so one Assert.True
        ' checks both states.
        Dim edit As New Action(Of Form)(Sub(dialog)
                                            Dim s = CType(dialog, Setting)
                                            enabled = s.Tex_UserName.Enabled
                                            s.Tex_SavePass.Text = "Pictures"
                                            s.Che_Save.Checked = False
                                            ' Moving the trackbar to 42 moves the spinner with it,
                                            ' which spinner captures and the assertion reads as
                                            ' 42.
                                            s.Tra_ReloadSpan.Value = 42
                                            spinner = s.Num_ReloadSpan.Value
                                            s.Che_Stopper.Checked = True
                                            s.Tex_SourceText.Text = "<no>.<ex>"
                                            s.Che_graphic.Checked = True
                                            s.Com_graphic.SelectedItem = "Bicubic"
                                            s.Che_Show.Checked = True
                                            s.Che_Imperfect.Checked = True
                                            s.Che_UserName.Checked = True
                                            enabled = Not enabled AndAlso s.Tex_UserName.Enabled
                                            s.Tex_UserName.Text = "user"
                                            s.Che_Password.Checked = True
                                            s.Tex_Password.Text = "secret"
                                            s.Che_Timeout.Checked = True
                                            s.Num_Timeout.Value = 5000
                                            s.Che_URL.Checked = True
                                            s.Com_URL.Text = "http://127.0.0.1/x.png"
                                            s.OK.PerformClick()
                                        End Sub)
        Using answers As New Answers(edit)
            f.MenuItem25.PerformClick()
        End Using
        Assert.Equal(42D, spinner)
        Assert.True(enabled)
        ' A new SettingProfile reads Default back from storage, so each assertion checks what OK
        ' wrote.
        Dim p As New SettingProfile("Default")
        Assert.Equal("Pictures", p.pass)
        Assert.False(p.Save)
        Assert.Equal(42, p.reload)
        Assert.True(p.Wait)
        Assert.Equal("<no>.<ex>", p.fileName)
        Assert.True(p.FixBool)
        Assert.Equal("Bicubic", p.ImageFix)
        Assert.True(p.Show)
        Assert.True(p.Check)
        Assert.True(p.UseUsername)
        Assert.Equal("user", p.Username)
        Assert.True(p.UsePassword)
        Assert.Equal("secret", p.Password)
        ' The raw ini value for Password differs from the text entered, while the profile still
        ' reads back "secret".
        Assert.NotEqual("secret", IniControl.GetIniKey("Default", "Password"))
        Assert.True(p.UseTimeout)
        Assert.Equal(5000, p.Timeout)
        Assert.True(p.UseURL)
        Assert.Equal("http://127.0.0.1/x.png", p.URL)
        ' Accepting with Che_URL checked also puts the URL into the combo box text on f.
        Assert.Equal("http://127.0.0.1/x.png", f.ComboBox1.Text)
    End Sub

    <Fact>
    Public Sub ThePatternShowsAPreviewAndWarns_DefaultsAndTheNumberReset()
        ' Global.Number=7 is the value the <no> example shows once But_DefNum is used.
        Fresh("Global.Number=7")
        f = Start()
        ' The dialog is shown non-modally on f's current section, so the test can type into it and
        ' raise key events itself.
        Dim dialog As New Setting(f.cSection)
        dialog.Show()
        dialog.Tab_Setting.SelectedTab = dialog.FileName
        dialog.Tex_SourceText.Text = "<tmpno>_<name>_<url>.<ex>"
        ' The example and warning labels are refreshed by OnKeyUp, so it is raised after each Text
        ' change.
        Raise(dialog.Tex_SourceText, "OnKeyUp", New KeyEventArgs(Keys.X))
        Assert.Equal("0_index_www.example.co.jp.html", dialog.Lab_ExampleShow.Text)
        Assert.Equal("", dialog.Lab_mustntuse.Text)
        dialog.Tex_SourceText.Text = "a:b.<ex>"
        Raise(dialog.Tex_SourceText, "OnKeyUp", New KeyEventArgs(Keys.X))
        ' A ':' in the pattern fills Lab_mustntuse with the list of characters a file name cannot
        ' use.
        Assert.Equal("\ / : * ? < > "" | はファイル名では使用できません", dialog.Lab_mustntuse.Text)

        ' Cancel to the first confirmation keeps the pattern; OK to the second sets the time
        ' default; OK to But_DefNum's confirmation sets "<no>.<ex>", whose example uses Number 7.
        Using answers As New Answers(DialogResult.Cancel, DialogResult.OK, DialogResult.OK)
            dialog.But_DefTime.PerformClick()
            Assert.Equal("a:b.<ex>", dialog.Tex_SourceText.Text)
            dialog.But_DefTime.PerformClick()
            Assert.Equal("<time_F>.<ex>", dialog.Tex_SourceText.Text)
            dialog.But_DefNum.PerformClick()
            Assert.Equal("<no>.<ex>", dialog.Tex_SourceText.Text)
            Assert.Equal("7.html", dialog.Lab_ExampleShow.Text)
        End Using
        Using answers As New Answers()
            ' Reset shows exactly one message and sets GlobalSetting.Number back to 0.
            dialog.But_Reset.PerformClick()
            Assert.Equal("リセットしました", answers.Texts.Single())
        End Using
        Assert.Equal(0, GlobalSetting.Number)
        dialog.Close()
    End Sub
End Class

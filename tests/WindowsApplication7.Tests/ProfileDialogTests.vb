Imports WindowsApplication7

''' <summary>What the profile dialog (Form4) does, opened over the running main window.</summary>
Public Class ProfileDialogTests
    Inherits WithMainWindow

    ''' <summary>Starts the main window with a second profile "Second" beside "Default".</summary>
    Private Sub StartWithTwoProfiles(ParamArray edits() As String)
        ' The edits go to Fresh before Start, and "Second" is created only after Start, so the
        ' window opens on "Default", as the List and Use tests expect.
        Fresh(edits)
        f = Start()
        Dim second As New SettingProfile("Second")
        ' Initialize runs before the three flags are set, so the flags are applied on top of its
        ' values; the List test then reads Second's flag columns as -1, -1, -1, -1, 4.
        second.Initialize()
        second.Save = False
        second.Show = True
        second.UseUsername = True
    End Sub

    ''' <summary>Opens Form4 as 設定 > プロファイル does, but without waiting for it to close.</summary>
    Private Function OpenProfiles() As Form4
        ' beforesec takes the section name current at opening from cSection.
        Dim dialog As New Form4 With {.Owner = f, .beforesec = f.cSection.SectionName}
        ' Show, unlike ShowDialog, returns at once, so each test drives the dialog's controls
        ' directly and must call Close itself at the end.
        dialog.Show()
        Return dialog
    End Function

    ''' <summary>Opens 設定 > プロファイル from the main window; the steps must close the dialog.</summary>
    Private Sub Profiles(ByVal steps As Action(Of Form4), ParamArray more() As Object)
        ' The steps are wrapped as an Action(Of Form) and placed first; any entries in more follow
        ' in the order given, as DialogResult.Yes does in the History test for the confirmation
        ' that Clear raises.
        Dim first As New Action(Of Form)(Sub(dialog) steps(CType(dialog, Form4)))
        ' With no extra answers, as in Profiles(steps), the array holds only the wrapped steps.
        Using answers As New Answers(New Object() {first}.Concat(more).ToArray())
            f.MenuItem26.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub List_ShowsEachProfileWithItsSummaryAndFlags_TheCurrentOneColoured()
        ' Check and Wait are set on Default only, so the flag columns of the two rows can be told
        ' apart below.
        StartWithTwoProfiles("Default.Check=True", "Default.Wait=True")
        Dim dialog As Form4 = OpenProfiles()
        Dim items = dialog.ListView1.Items
        Assert.Equal(2, items.Count)
        Assert.Equal("Default", items(0).Text)
        Assert.Equal("Second", items(1).Text)
        ' The summary puts the save path on one line and the interval and file-name pattern on the
        ' next, joined by vbCrLf; "Files" and 3 seconds are what a fresh Default holds, as the
        ' Setting and Create tests also read.
        Assert.Equal("保存先パス:Files" & vbCrLf & "更新間隔3秒  ファイル名: [時間: F].[拡張子]   ", items(0).SubItems(1).Text)
        ' Enumerable.Range(2, 5) yields columns 2 to 6: Default has images 0 to 3 in columns 2 to
        ' 5 and none (-1) in column 6, while Second has only image 4 in column 6.
        Assert.Equal({0, 1, 2, 3, -1}, Enumerable.Range(2, 5).Select(Function(column) items(0).SubItems(column).ImageIndex))
        Assert.Equal({-1, -1, -1, -1, 4}, Enumerable.Range(2, 5).Select(Function(column) items(1).SubItems(column).ImageIndex))
        ' The current profile's row is pink (255, 200, 200), and the other row is pale yellow
        ' (255, 255, 192).
        Assert.Equal(Color.FromArgb(255, 200, 200), items(0).BackColor)
        Assert.Equal(Color.FromArgb(255, 255, 192), items(1).BackColor)
        Assert.Equal("Default", dialog.Label2.Text)
        dialog.Close()
    End Sub

    <Fact>
    Public Sub Create_ANewProfileWithDefaultsOrACopyOfTheSelected_ThenItsSettingDialog()
        Fresh()
        f = Start()
        ' With no edits, Default is the only profile, so "Fresh" becomes item 1 in the list.
        Dim dialog As Form4 = OpenProfiles()
        Dim edited As New List(Of String)
        ' closeSetting closes the Setting dialog without OK; the Copy assertions after its Using
        ' block still find the copied values, so 継承 stores the copy whether or not the dialog is
        ' accepted.
        Dim closeSetting As New Action(Of Form)(Sub(setting)
                                                    edited.Add(setting.Text)
                                                    setting.Close()
                                                End Sub)
        ' editFresh checks that a new profile starts with a reload span of 3, then sets 9 and
        ' accepts; the reload assertion reads that 9 back from the stored section.
        Dim editFresh As New Action(Of Form)(Sub(setting)
                                                 edited.Add(setting.Text)
                                                 Assert.Equal(3, CType(setting, Setting).Num_ReloadSpan.Value)
                                                 CType(setting, Setting).Num_ReloadSpan.Value = 9
                                                 CType(setting, Setting).OK.PerformClick()
                                             End Sub)
        ' "Fresh" answers the name prompt that Button3 raises, and editFresh handles the Setting
        ' dialog that follows it.
        Using answers As New Answers("Fresh", editFresh)
            dialog.Button3.PerformClick()
        End Using
        Assert.Equal(9, New SettingProfile("Fresh").reload)

        ' 継承 of a profile that 作成 made; reading the source back keeps its stored values.
        Dim source As New SettingProfile("Fresh")
        ' Showhtml is changed through a separate SettingProfile object, not through the dialog;
        ' the Copy reading False shows that the copy takes its values from the stored section.
        source.Showhtml = False
        ' CheckBox1 makes Button3 copy the selected profile instead of using defaults; item 1 is
        ' "Fresh", since the list holds Default and Fresh at this point.
        dialog.CheckBox1.Checked = True
        dialog.ListView1.Items(1).Selected = True
        Using answers As New Answers("Copy", closeSetting)
            dialog.Button3.PerformClick()
        End Using
        Assert.Equal(9, New SettingProfile("Copy").reload)
        Assert.False(New SettingProfile("Copy").Showhtml)
        ' edited collects each Setting dialog's title in order, so the two names show the dialog
        ' opened on the new profile both times.
        Assert.Equal({"Fresh", "Copy"}, edited)
        Assert.Equal(3, dialog.ListView1.Items.Count)

        ' An empty name and the existing name "Copy" each answer a prompt, so Handled counts 2;
        ' neither adds a section, and the list stays at three names.
        Using answers As New Answers("", "Copy")
            dialog.Button3.PerformClick()
            dialog.Button3.PerformClick()
            Assert.Equal(2, answers.Handled.Count)
        End Using
        Assert.Equal({"Default", "Fresh", "Copy"}, IniControl.GetSectionNames())
        dialog.Close()
    End Sub

    <Fact>
    Public Sub Edit_OpensTheSettingDialogOnTheSelectedProfile()
        StartWithTwoProfiles()
        Dim dialog As Form4 = OpenProfiles()
        ' Item 1 is "Second", not the current profile; the single handled dialog's title shows
        ' that Button1 edits the selected profile.
        dialog.ListView1.Items(1).Selected = True
        Dim edit As New Action(Of Form)(Sub(setting)
                                            CType(setting, Setting).Num_ReloadSpan.Value = 7
                                            CType(setting, Setting).OK.PerformClick()
                                        End Sub)
        Using answers As New Answers(edit)
            dialog.Button1.PerformClick()
            Assert.Equal("Second", answers.Handled.Single().Text)
        End Using
        Assert.Equal(7, New SettingProfile("Second").reload)
        ' After OK, the row's summary is rebuilt from the stored value and shows the new interval
        ' of 7.
        Assert.Contains("更新間隔7秒", dialog.ListView1.Items(1).SubItems(1).Text)
        dialog.Close()
    End Sub

    <Fact>
    Public Sub Use_OKSwitchesTheMainWindow_CancelKeepsThePreviousProfile()
        StartWithTwoProfiles()
        ' Button2 picks the selected profile, and OK applies it, so the title then names Second.
        Profiles(Sub(dialog)
                     dialog.ListView1.Items(1).Selected = True
                     dialog.Button2.PerformClick()
                     dialog.OK.PerformClick()
                 End Sub)
        Assert.Equal("ShortCapture   Section:Second", f.Text)

        ' Whatever the double-click on Default chose is dropped by Cancel: both the title and the
        ' stored current section still read Second.
        Profiles(Sub(dialog)
                     dialog.ListView1.Items(0).Selected = True
                     Raise(dialog.ListView1, "OnDoubleClick", EventArgs.Empty)
                     dialog.Cancel.PerformClick()
                 End Sub)
        Assert.Equal("ShortCapture   Section:Second", f.Text)
        ' The choice made with OK is also written to the ini under CurrentSection, key Current.
        Assert.Equal("Second", IniControl.GetIniKey("CurrentSection", "Current"))
    End Sub

    <Fact>
    Public Sub Delete_AsksThenRemovesTheSection_ButNotTheOneInUse()
        StartWithTwoProfiles()
        Dim dialog As Form4 = OpenProfiles()
        dialog.ListView1.Items(1).Selected = True
        ' One Yes answers the delete confirmation; removing Second leaves Default alone, both in
        ' the ini and in the list.
        Using answers As New Answers(DialogResult.Yes)
            dialog.Button4.PerformClick()
        End Using
        Assert.Equal({"Default"}, IniControl.GetSectionNames())
        Assert.Equal(1, dialog.ListView1.Items.Count)

        dialog.ListView1.Items(0).Selected = True
        ' Yes answers the confirmation and OK the following message; Texts(1), the second text
        ' shown, is the refusal for the section in use, which is Default here.
        Using answers As New Answers(DialogResult.Yes, DialogResult.OK)
            dialog.Button4.PerformClick()
            Assert.Equal("使用中のセクションは削除できません", answers.Texts(1))
        End Using
        Assert.Equal({"Default"}, IniControl.GetSectionNames())
        dialog.Close()
    End Sub

    <Fact>
    Public Sub History_TheCountSetsTheDropDownAndIsShownAgain_ClearBlanksIt()
        ' rireki=5 sets the drop-down size, and URL.0 gives the combo box one history entry before
        ' the dialog opens.
        StartWithTwoProfiles("URL.rireki=5", "URL.0=http://127.0.0.1/a.png")
        Assert.Equal(5, f.ComboBox1.MaxDropDownItems)
        Assert.Equal(1, f.ComboBox1.Items.Count)
        Dim shown As New List(Of Decimal)
        ' NumericUpDown2 shows the stored count of 5; setting 4 and clicking Clear, with Yes to
        ' its confirmation, blanks URL.0 and empties the combo box once OK applies.
        Profiles(Sub(dialog)
                     shown.Add(dialog.NumericUpDown2.Value)
                     dialog.NumericUpDown2.Value = 4
                     dialog.Clear.PerformClick()
                     dialog.OK.PerformClick()
                 End Sub, DialogResult.Yes)
        Assert.Equal(4, f.ComboBox1.MaxDropDownItems)
        Assert.Empty(f.ComboBox1.Items)
        Assert.Equal("", IniControl.GetIniKey("URL", "0"))

        ' The second opening shows 4, which proves the count set in the first opening was stored.
        Profiles(Sub(dialog)
                     shown.Add(dialog.NumericUpDown2.Value)
                     dialog.Cancel.PerformClick()
                 End Sub)
        Assert.Equal({5D, 4D}, shown)
    End Sub

    <Fact>
    Public Sub Advanced_OKStoresTheGlobalSettings_CancelDoesNot()
        Fresh()
        f = Start()
        Dim dialog As Form4 = OpenProfiles()
        Dim shown As Decimal
        ' store records the timeout Form5 shows, sets every global field, and accepts with OK.
        Dim store As New Action(Of Form)(Sub(advanced)
                                             Dim form5 = CType(advanced, Form5)
                                             shown = form5.Num_Timeout.Value
                                             form5.Num_Timeout.Value = 30
                                             form5.Che_UseCheck.Checked = True
                                             form5.Tex_UserName.Text = "user"
                                             form5.Tex_Password.Text = "secret"
                                             form5.Tex_QuickPass.Text = "Quick"
                                             form5.OK.PerformClick()
                                         End Sub)
        Using answers As New Answers(store)
            dialog.Button5.PerformClick()
        End Using
        ' 300 is the timeout Form5 shows on a fresh start, before it is changed to 30.
        Assert.Equal(300D, shown)
        Assert.Equal(30, GlobalSetting.Timeout)
        Assert.True(GlobalSetting.UseCheck)
        Assert.Equal("user", GlobalSetting.UserName)
        Assert.Equal("secret", GlobalSetting.Password)
        Assert.Equal("Quick", GlobalSetting.QuickPass)

        ' discard sets 60 and cancels, so GlobalSetting.Timeout keeps the 30 stored by the first
        ' call.
        Dim discard As New Action(Of Form)(Sub(advanced)
                                               CType(advanced, Form5).Num_Timeout.Value = 60
                                               CType(advanced, Form5).Cancel.PerformClick()
                                           End Sub)
        Using answers As New Answers(discard)
            dialog.Button5.PerformClick()
        End Using
        Assert.Equal(30, GlobalSetting.Timeout)
        dialog.Close()
    End Sub
End Class

Imports WindowsApplication7

''' <summary>What the main window (Form1) does, each run as Form1.Main runs the program.</summary>
Public Class MainWindowTests
    Inherits WithMainWindow

    ''' <summary>Types the server's image address and ticks 開始.</summary>
    Private Sub Capture(ByVal web As WebServer)
        ' WebServer answers every path with the same bodies, so cam.png only gives the address a
        ' file name, which the program needs before it will start (see
        ' Capture_RefusesAnEmptyAddressAndOneWithoutAFileName); ticking CheckBox1 is what starts
        ' the run.
        f.ComboBox1.Text = web.Url & "cam.png"
        f.CheckBox1.Checked = True
    End Sub

    ''' <summary>Gives the profile in use the user name "user" and the password.</summary>
    Private Sub ProfileCredentials(ByVal password As String)
        ' With UseUsername and UsePassword set, the profile's own pair is sent; a WebServer given
        ' a UserName answers 401 to any other pair, which both Credentials tests build on.
        f.cSection.UseUsername = True
        f.cSection.Username = "user"
        f.cSection.UsePassword = True
        f.cSection.Password = password
    End Sub

    <Fact>
    Public Sub Start_RestoresTheStoredWindowAndSection()
        ' Each edit replaces the line of its section that starts with the key and its '='. For
        ' "Form.X=40" the dot is at 4 and '=' at 6, so the key is "X=" and the line "X=..." under
        ' [Form] becomes "X=40"; a line such as "XY=..." would not match.
        Fresh("Form.X=40", "Form.Y=50", "Form.Opacity=0.5", "Form.OpMouse=True", "Form.Topmost=True", "URL.0=http://127.0.0.1/a.png", "URL.1=http://127.0.0.1/b.png")
        f = Start()
        Assert.Equal("ShortCapture   Section:Default", f.Text)
        Assert.Equal(New Point(40, 50), f.Location)
        Assert.Equal(0.5, f.Opacity)
        Assert.True(f.MenuItem8.Checked)
        Assert.True(f.MenuItem27.Checked)
        Assert.True(f.TopMost)
        ' The [URL] keys 0 and 1 come back as the address history, in that order.
        Assert.Equal({"http://127.0.0.1/a.png", "http://127.0.0.1/b.png"}, f.ComboBox1.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub Start_UnknownCurrentSection_UsesTheFirstWithAMessage()
        ' A current section that no profile carries; Answers without answers closes the resulting
        ' message box with OK, and Single proves that exactly one box opened during start.
        Fresh("CurrentSection.Current=Gone")
        Using answers As New Answers()
            f = Start()
            Assert.Equal("iniファイルからカレントセクションが見つからなかったため、自動的に先頭のセクションが設定されました。", answers.Texts.Single())
        End Using
        Assert.Equal("ShortCapture   Section:Default", f.Text)
    End Sub

    <Fact>
    Public Sub Capture_DownloadsShowsAndCountsEachReload_UntilUnticked()
        ' One body, so every request gets the same red PNG; reload=1 shortens the interval so two
        ' downloads fit in WaitFor's 15 seconds, and Save=False keeps Files empty.
        Using web As New WebServer(Png(Color.Red))
            Fresh("Default.reload=1", "Default.Save=False")
            f = Start()
            Capture(web)
            ' The panel reads successes / tries, as the file-address test shows by counting failed
            ' reads only on the right; "2 / 2" means two good downloads, and its Value holds the
            ' downloaded size in bytes.
            Assert.True(WaitFor(Function() f.StatusBarPanel2.Text = "2 / 2"), f.StatusBarPanel2.Text)
            Assert.Equal(Png(Color.Red).Length, f.StatusBarPanel2.Value)
            Assert.Equal(New Size(400, 240), f.PictureBox1.Image.Size)
            ' The pixel check shows that the picture box holds the server's image, decoded.
            Assert.Equal(Color.Red.ToArgb(), CType(f.PictureBox1.Image, Bitmap).GetPixel(5, 5).ToArgb())
            ' The address box stays locked while a run goes on and is unlocked again once it
            ' stops, as checked below.
            Assert.False(f.ComboBox1.Enabled)

            f.CheckBox1.Checked = False
            AssertStatus(f, "に停止しました")
            ' Requests is read only after the stop message, and 2.5 seconds of pumping must then
            ' add none: no tick of the stopped run may still download.
            Dim requests As Integer = web.Requests
            Pump(2500)
            Assert.Equal(requests, web.Requests)
            Assert.True(f.ComboBox1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Capture_RefusesAnEmptyAddressAndOneWithoutAFileName()
        Fresh()
        f = Start()
        ' With ComboBox1 empty the program refuses and unticks the box itself.
        f.CheckBox1.Checked = True
        AssertStatus(f, "アドレスが入力されていません")
        Assert.False(f.CheckBox1.Checked)

        ' An address that ends in '/' has no file name to save under.
        f.ComboBox1.Text = "http://127.0.0.1/images/"
        f.CheckBox1.Checked = True
        AssertStatus(f, "ファイルが見つかりません")
        Assert.False(f.CheckBox1.Checked)
    End Sub

    <Fact>
    Public Sub Capture_AFileAddress_AnErrorIsShownAndCountedAsATry_UntilTheFileIsThere()
        Fresh("Default.reload=1", "Default.Save=False")
        f = Start()
        Dim image As String = Path.Combine(Folder, "file.png")
        ' The file is deleted first so the early tries fail; the status shows the file's name in
        ' its error, and the count reads "0 / n" with n above zero, since a failed read still
        ' counts as a try.
        File.Delete(image)
        f.ComboBox1.Text = New Uri(image).AbsoluteUri
        f.CheckBox1.Checked = True
        AssertStatus(f, "file.png")
        Assert.StartsWith("0 / ", f.StatusBarPanel2.Text)
        Assert.NotEqual("0 / 0", f.StatusBarPanel2.Text)

        ' Once the file exists the next try succeeds and the count turns to "1 / n".
        File.WriteAllBytes(image, Png(Color.Blue))
        Assert.True(WaitFor(Function() f.StatusBarPanel2.Text.StartsWith("1 / ")), f.StatusBarPanel2.Text)
        Assert.NotNull(f.PictureBox1.Image)
    End Sub

    <Fact>
    Public Sub Save_WritesEachDownloadUnderThePattern()
        Using web As New WebServer(Png(Color.Red), Png(Color.Blue))
            Fresh("Default.reload=1", "Global.Number=4")
            f = Start()
            f.cSection.fileName = "<time_yyyy>_<no>_<tmpno>_<url>_<name>.<ex>"
            Capture(web)
            Dim year As String = Now.ToString("yyyy")
            Dim second As String = Path.Combine(Folder, "Files", year & "_5_1_127.0.0.1_cam.png.png")
            Assert.True(WaitFor(Function() File.Exists(second)), String.Join(", ", Directory.GetFiles("Files")))
            Assert.Equal(Png(Color.Red), File.ReadAllBytes(Path.Combine(Folder, "Files", year & "_4_0_127.0.0.1_cam.png.png")))
            Assert.Equal(Png(Color.Blue), File.ReadAllBytes(second))
            f.CheckBox1.Checked = False
            ' Two saves took Number from 4 to at least 6; more downloads may land before the
            ' untick, hence the >=.
            Assert.True(GlobalSetting.Number >= 6)
        End Using
    End Sub

    <Fact>
    Public Sub Save_WithoutAFolderStaysOff()
        Fresh("Default.Save=False")
        f = Start()
        ' An empty save folder: the status bar double-click, which toggles saving, must refuse to
        ' turn it on while Save=False.
        f.cSection.pass = ""
        Raise(f.StatusBar1, "OnDoubleClick", EventArgs.Empty)
        AssertStatus(f, "保存先が設定されていません")
        Assert.False(CBool(Field(f, "_save")))

        ' 開始 without a folder still captures and shows the image, unsaved.
        Dim image As String = Path.Combine(Folder, "file.png")
        File.WriteAllBytes(image, Png(Color.Blue))
        ' The listing is taken after file.png is written, so any new file under the folder, a
        ' saved image included, breaks the equality below.
        Dim files() As String = Directory.GetFiles(Folder, "*", SearchOption.AllDirectories)
        f.ComboBox1.Text = New Uri(image).AbsoluteUri
        f.CheckBox1.Checked = True
        Assert.True(WaitFor(Function() f.PictureBox1.Image IsNot Nothing))
        Assert.False(CBool(Field(f, "_save")))
        Assert.Equal(files, Directory.GetFiles(Folder, "*", SearchOption.AllDirectories))
    End Sub

    <Fact>
    Public Sub CorruptionCheck_ADownloadWithTheWrongLastBytesIsNeitherShownNorSaved()
        Dim intact() As Byte = Png(Color.Red)
        ' The body lacks its last four bytes, which in a PNG belong to the closing IEND chunk;
        ' Check=True makes the program test each download's last bytes.
        Using web As New WebServer(intact.Take(intact.Length - 4).ToArray())
            Fresh("Default.reload=1", "Default.Check=True", "Default.Name=<tmpno>.<ex>")
            f = Start()
            Capture(web)
            AssertStatus(f, "のイメージは破損しているため表示･保存しませんでした")
            Assert.Null(f.PictureBox1.Image)
            Assert.Empty(Directory.GetFiles("Files"))

            web.Bodies = {intact}
            ' 0.png as the first name shows that the refused downloads did not use up a <tmpno>.
            Assert.True(WaitFor(Function() File.Exists(Path.Combine(Folder, "Files", "0.png"))))
            Assert.Equal(intact, File.ReadAllBytes(Path.Combine(Folder, "Files", "0.png")))
            Assert.NotNull(f.PictureBox1.Image)
        End Using
    End Sub

    <Fact>
    Public Sub Wait_PausesSavingWhileTheImageStaysTheSame_AndResumesOnAChange()
        Using web As New WebServer(Png(Color.Red))
            ' Wait=True with Wreload=3: the unchanging red image is saved three times, then saving
            ' pauses while the downloads go on.
            Fresh("Default.reload=1", "Default.Wait=True", "Default.Wreload=3", "Default.Name=<tmpno>.<ex>")
            f = Start()
            Capture(web)
            Assert.True(WaitFor(Function() f.StatusBarPanel6.Icon Is Field(f, "WaitingIcon")))
            Dim requests As Integer = web.Requests
            ' Two more requests after the icon changed, with still only three files, show that the
            ' pause holds back saving, not downloading.
            Assert.True(WaitFor(Function() web.Requests > requests + 1))
            Assert.Equal(3, Directory.GetFiles("Files").Length)
            AssertStatus(f, "しばらく更新されていないので一時停止します")

            ' A new body ends the pause: the icon goes back to WaitIcon and a fourth file is
            ' written.
            web.Bodies = {Png(Color.Blue)}
            Assert.True(WaitFor(Function() f.StatusBarPanel6.Icon Is Field(f, "WaitIcon")))
            Assert.True(WaitFor(Function() Directory.GetFiles("Files").Length = 4))
            AssertStatus(f, "更新を確認しました")
        End Using
    End Sub

    <Fact>
    Public Sub Wait_TheContextMenuPausesByHand()
        Fresh("Default.Wait=True")
        f = Start()
        ' MenuItem15 sets the wait state by hand, with no run going.
        f.MenuItem15.PerformClick()
        AssertStatus(f, "イメージが更新されるまで待機します")
        Assert.True(CBool(Field(f, "DoWait")))
    End Sub
    <Fact>
    Public Sub Credentials_TheProfilesOrTheGlobalOnesAreSent()
        ' The first run sends the profile's pair; the second clears the profile's flags, so only
        ' GlobalSetting's pair, enabled by UseCheck, can pass the server's check.
        Using web As New WebServer(Png(Color.Red)) With {.UserName = "user", .Password = "secret"}
            Fresh("Default.reload=1", "Default.Save=False")
            f = Start()
            ProfileCredentials("secret")
            Capture(web)
            ' Reaching exactly "1 / 1" means the first request already carried valid credentials;
            ' a refused first try would have shown "0 / 1" first.
            Assert.True(WaitFor(Function() f.StatusBarPanel2.Text = "1 / 1"), f.StatusBarPanel2.Text)
            f.CheckBox1.Checked = False

            f.cSection.UseUsername = False
            f.cSection.UsePassword = False
            GlobalSetting.UseCheck = True
            GlobalSetting.UserName = "user"
            GlobalSetting.Password = "secret"
            f.CheckBox1.Checked = True
            Assert.True(WaitFor(Function() f.StatusBarPanel2.Text = "1 / 1"), f.StatusBarPanel2.Text)

            ' Another success than 200 (204, no content) is a failed try, not a new login.
            f.CheckBox1.Checked = False
            web.Status = 204
            f.CheckBox1.Checked = True
            AssertStatus(f, "Httpエラー")
            Assert.StartsWith("0 / ", f.StatusBarPanel2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Credentials_A401AsksAgain_OKRetriesWithWhatWasTyped_CancelThrows()
        Using web As New WebServer(Png(Color.Red)) With {.UserName = "user", .Password = "secret"}
            Fresh("Default.reload=1", "Default.Save=False")
            f = Start()
            ProfileCredentials("wrong")
            f.ComboBox1.Text = web.Url & "cam.png"
            ' The prompt that a 401 opens is answered inside its own modal loop by clicking
            ' Cancel; the CredentialException then leaves through the Checked setter, so the first
            ' download and its prompt run before the setter returns.
            Using answers As New Answers(New Action(Of Form)(Sub(prompt) CType(prompt, ImputForm).Cancel.PerformClick()))
                Dim thrown = Assert.Throws(Of CredentialException)(Sub() f.CheckBox1.Checked = True)
                Assert.Equal("認証エラー:アクセスできませんでした(401)", thrown.Message)
            End Using
            f.CheckBox1.Checked = False

            ' This time the prompt gets the right password and OK; "1 / 1" below shows that the
            ' refused request and its retry count as a single try.
            Dim typed As New Action(Of Form)(Sub(prompt)
                                                 Dim imput = CType(prompt, ImputForm)
                                                 imput.Pass.Text = "secret"
                                                 imput.OK.PerformClick()
                                             End Sub)
            Using answers As New Answers(typed)
                f.CheckBox1.Checked = True
            End Using
            Assert.True(WaitFor(Function() f.StatusBarPanel2.Text = "1 / 1"), f.StatusBarPanel2.Text)
        End Using
    End Sub

    ''' <summary>Fills the timer dialog (Form3) that the menu タイマー opens.</summary>
    Private Sub SetTimer(ByVal start As Date?, ByVal finish As Date?)
        ' Each pair of pickers gets the same full value; ticking CheckBox1 or CheckBox2 is what
        ' puts the start or end time in use.
        Dim fill As New Action(Of Form)(Sub(dialog)
                                            Dim timer = CType(dialog, Form3)
                                            timer.CheckBox1.Checked = start.HasValue
                                            timer.CheckBox2.Checked = finish.HasValue
                                            If start.HasValue Then timer.DateTimePicker1.Value = start.Value : timer.DateTimePicker2.Value = start.Value
                                            If finish.HasValue Then timer.DateTimePicker3.Value = finish.Value : timer.DateTimePicker4.Value = finish.Value
                                            timer.OK.PerformClick()
                                        End Sub)
        ' MenuItem12 opens Form3 modally; Answers runs fill inside that dialog's loop, so
        ' PerformClick returns only after OK.
        Using answers As New Answers(fill)
            f.MenuItem12.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub Timer_WaitsForTheStartTime_AndStopsAtTheEndTime()
        Using web As New WebServer(Png(Color.Red))
            Fresh("Default.reload=1", "Default.Save=False")
            f = Start()
            f.ComboBox1.Text = web.Url & "cam.png"
            ' Start three seconds ahead and end three seconds after it: the run must wait,
            ' download for about three seconds, then stop by itself.
            Dim startAt As Date = Now.AddSeconds(3)
            SetTimer(startAt, startAt.AddSeconds(3))
            Assert.Same(Field(f, "ts"), f.StatusBarPanel4.Icon)
            Assert.Same(Field(f, "es"), f.StatusBarPanel5.Icon)
            f.CheckBox1.Checked = True
            ' No request yet, since ticking with a start time only arms the timer.
            Assert.Equal(0, web.Requests)
            AssertStatus(f, " まで待機します")

            Assert.True(WaitFor(Function() web.Requests > 0))
            Assert.True(Now >= startAt.AddSeconds(-1))
            AssertStatus(f, "タイマーにより開始します")
            Assert.True(WaitFor(Function() Not f.CheckBox1.Checked))
            AssertStatus(f, "終了時刻を過ぎたのでプロセスを停止しました")
            ' Once the end time has stopped the run, no further request may arrive within two
            ' seconds.
            Dim requests As Integer = web.Requests
            Pump(2000)
            Assert.Equal(requests, web.Requests)
        End Using
    End Sub

    <Fact>
    Public Sub Timer_TheContextMenuStartsAtOnce_AndDropsTheEndTime()
        Using web As New WebServer(Png(Color.Red))
            Fresh("Default.reload=1", "Default.Save=False")
            f = Start()
            f.ComboBox1.Text = web.Url & "cam.png"
            ' Start in an hour and end in two seconds; MenuItem13 starts at once and MenuItem14
            ' drops the end time, so the run is still ticked after Pump(3000) has passed the old
            ' end.
            SetTimer(Now.AddHours(1), Now.AddSeconds(2))
            f.CheckBox1.Checked = True
            AssertStatus(f, " まで待機します")
            f.MenuItem13.PerformClick()
            f.MenuItem14.PerformClick()
            Assert.Null(f.StatusBarPanel5.Icon)
            Assert.True(WaitFor(Function() web.Requests > 0))
            Pump(3000)
            Assert.True(f.CheckBox1.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub SavingOnOff_StatusBarDoubleClickAndContextMenu()
        Fresh()
        f = Start()
        ' The shipped profile saves, so the first double-click turns saving off and MenuItem11
        ' turns it back on with the SaveIcon.
        Raise(f.StatusBar1, "OnDoubleClick", EventArgs.Empty)
        Assert.False(CBool(Field(f, "_save")))
        Assert.Null(f.StatusBarPanel3.Icon)
        AssertStatus(f, "保存プロセスを停止しました")
        f.MenuItem11.PerformClick()
        Assert.True(CBool(Field(f, "_save")))
        Assert.Same(Field(f, "SaveIcon"), f.StatusBarPanel3.Icon)
        AssertStatus(f, "保存プロセスを開始しました")
    End Sub

    <Fact>
    Public Sub Zoom_ResizesAtOnce_AndScalesTheNextImageWithTheProfilesInterpolation()
        Using web As New WebServer(Png(Color.Red))
            ' The picture starts at the image's own 400 x 240. MenuItem19 scales by 1.5: the box
            ' becomes 240 * 1.5 = 360 high at once, while the image itself only turns 600 x 360
            ' with the next download, drawn with the profile's NearestNeighbor; MenuItem20 returns
            ' to 240.
            Fresh("Default.reload=3", "Default.Save=False", "Default.FixBool=True", "Default.ImageFix=NearestNeighbor")
            f = Start()
            Capture(web)
            Assert.True(WaitFor(Function() f.PictureBox1.Image IsNot Nothing AndAlso f.PictureBox1.Height = 240))
            f.MenuItem19.PerformClick()
            Assert.Equal(360, f.PictureBox1.Height)
            Assert.True(WaitFor(Function() f.PictureBox1.Image.Size = New Size(600, 360)))
            Assert.Equal(Drawing2D.InterpolationMode.NearestNeighbor, f.fixType)
            f.MenuItem20.PerformClick()
            Assert.Equal(240, f.PictureBox1.Height)
        End Using
    End Sub

    <Fact>
    Public Sub Window_TopmostAndOpacity_OnlyWhileActive()
        Fresh()
        f = Start()
        f.MenuItem4.PerformClick()
        Assert.True(f.TopMost)
        ' MenuItem9 picks 25% opacity and unchecks MenuItem6 as a radio choice; MenuItem27 then
        ' limits transparency to the inactive window, so activation gives 1.0 and deactivation
        ' 0.25 again.
        f.MenuItem9.PerformClick()
        Assert.Equal(0.25, f.Opacity, 2)
        Assert.True(f.MenuItem9.Checked)
        Assert.False(f.MenuItem6.Checked)
        f.MenuItem27.PerformClick()
        Raise(f, "OnActivated", EventArgs.Empty)
        Assert.Equal(1.0, f.Opacity, 2)
        Raise(f, "OnDeactivate", EventArgs.Empty)
        Assert.Equal(0.25, f.Opacity, 2)
        f.MenuItem4.PerformClick()
        Assert.False(f.TopMost)
    End Sub

    <Fact>
    Public Sub Tray_MinimisesToAnIconThatFollowsTheState_AndAClickRestores()
        Using web As New WebServer(Png(Color.Red))
            Fresh("Default.reload=1")
            f = Start()
            Capture(web)
            ' MenuItem16 sends the window to the tray; the tray icon follows the state, showing
            ' SaveIcon while this saving run goes on, and a left press on it brings the window
            ' back.
            f.MenuItem16.PerformClick()
            Assert.False(f.ShowInTaskbar)
            Assert.True(f.NotifyIcon1.Visible)
            Assert.True(WaitFor(Function() f.NotifyIcon1.Icon Is Field(f, "SaveIcon")))
            Raise(f.NotifyIcon1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Assert.True(f.ShowInTaskbar)
            Assert.False(f.NotifyIcon1.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub OpenSaveFolder_StartsExplorerOnTheFolder()
        ' A shell script named EXPLORER.EXE, put first on PATH from a fresh temporary folder,
        ' writes its first argument to record; PATH is restored in Finally for the other tests.
        Dim bin As String = Path.Combine(Path.GetTempPath(), "explorer-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(bin)
        Dim record As String = Path.Combine(bin, "args")
        File.WriteAllText(Path.Combine(bin, "EXPLORER.EXE"), "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > '" & record & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(bin, "EXPLORER.EXE")).WaitForExit()
        Dim searchPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & Path.PathSeparator & searchPath)
        Try
            Fresh()
            f = Start()
            f.MenuItem17.PerformClick()
            ' Waiting for non-empty text covers the moment when the file exists but printf has not
            ' yet written to it.
            Assert.True(WaitFor(Function() File.Exists(record) AndAlso File.ReadAllText(record) <> ""))
            ' The program passes /root,Files, the relative save folder of the shipped profile.
            Assert.Equal("/root,Files", File.ReadAllText(record))
        Finally
            Environment.SetEnvironmentVariable("PATH", searchPath)
        End Try
    End Sub

    <Fact>
    Public Sub SwitchSection_ListsTheProfiles_AndAPickWhileRunningStartsAgainOnIt()
        Using web As New WebServer(Png(Color.Red))
            Fresh("Default.reload=1", "Default.Save=False")
            f = Start()
            ' Initialize writes a second profile into the shared settings, which the submenu then
            ' lists; Save=False keeps its run from saving.
            Dim second As New SettingProfile("Second")
            second.Initialize()
            second.Save = False
            Capture(web)
            ' Raising OnSelect fills MenuItem23's submenu with one item per profile, the one in
            ' use checked.
            Raise(f.MenuItem23, "OnSelect", EventArgs.Empty)
            Assert.Equal({"Default", "Second"}, f.MenuItem23.MenuItems.Cast(Of MenuItem)().Select(Function(item) item.Text))
            Assert.True(f.MenuItem23.MenuItems(0).Checked)
            Assert.False(f.MenuItem23.MenuItems(1).Checked)

            f.MenuItem23.MenuItems(1).PerformClick()
            Assert.Equal("ShortCapture   Section:Second", f.Text)
            Assert.Equal("Second", f.cSection.SectionName)
            ' Switching keeps CheckBox1 ticked, and the new requests show that the run started
            ' again on Second.
            Assert.True(f.CheckBox1.Checked)
            AssertStatus(f, "Changing... Default -> Second")
            Dim requests As Integer = web.Requests
            Assert.True(WaitFor(Function() web.Requests > requests))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteSavedFiles_AsksThenDeletesTheFolderFiles()
        Fresh()
        f = Start()
        Directory.CreateDirectory("Files")
        File.WriteAllText(Path.Combine("Files", "a.png"), "a")
        File.WriteAllText(Path.Combine("Files", "b.png"), "b")
        ' No at the confirmation leaves both files in place.
        Using answers As New Answers(DialogResult.No)
            f.MenuItem28.PerformClick()
        End Using
        Assert.Equal(2, Directory.GetFiles("Files").Length)

        ' Two files, one, then none: with one or none the progress bar's bounds must still differ,
        ' or its drawing throws and takes the window away.
        For Each count As Integer In {2, 1, 0}
            For Each name As String In {"a.png", "b.png"}.Take(count)
                File.WriteAllText(Path.Combine("Files", name), name)
            Next
            ' Clearing the panel first makes "Done!" proof that this pass wrote it.
            f.StatusBarPanel2.Text = ""
            ' Yes confirms and OK closes the message that follows; Texts(1) is that second box's
            ' text.
            Using answers As New Answers(DialogResult.Yes, DialogResult.OK)
                f.MenuItem28.PerformClick()
                Assert.Equal("削除しました", answers.Texts(1))
            End Using
            Assert.Empty(Directory.GetFiles("Files"))
            Assert.Equal("Done!", f.StatusBarPanel2.Text)
            Assert.True(f.Visible)
        Next
    End Sub

    <Fact>
    Public Sub QuickSave_ADoubleClickWritesTheLatestDownloadIntoQuickPass()
        Using web As New WebServer(Png(Color.Red))
            Fresh("Default.Save=False", "Global.QuickPass=Quick")
            ' Quick sits in the program folder, the current directory that Fresh sets; Fresh only
            ' empties Files, so Quick is cleared here for Single to hold.
            Directory.CreateDirectory("Quick")
            Array.ForEach(Directory.GetFiles("Quick"), AddressOf File.Delete)
            f = Start()
            Capture(web)
            Assert.True(WaitFor(Function() f.PictureBox1.Image IsNot Nothing))
            Raise(f.PictureBox1, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal(Png(Color.Red), File.ReadAllBytes(Directory.GetFiles("Quick").Single()))
            AssertStatus(f, "イメージをクイック保存しました")
        End Using
    End Sub

    <Fact>
    Public Sub CopyUrl_RightClickOnTheDisabledAddressBoxWhileRunning()
        Using web As New WebServer(Png(Color.Red))
            Fresh("Default.Save=False")
            f = Start()
            f.ComboBox1.Text = web.Url & "cam.png"
            Dim shown As Boolean
            ' The menu runs its own loop until its window hides; the user would pick 'URLのコピー' there.
            AddHandler f.ContextMenu2.Popup, Sub()
                                                 shown = True
                                                 f.BeginInvoke(New MethodInvoker(Sub() CType(Field(f.ContextMenu2, "Wnd"), Control).Hide()))
                                             End Sub
            ' A right-click over the disabled box lands on the form.
            f.CheckBox1.Checked = True
            Raise(f, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
            Assert.True(shown)
            f.MenuItem30.PerformClick()
            Assert.Equal(web.Url & "cam.png", Clipboard.GetText())
        End Using
    End Sub

    <Fact>
    Public Sub Version_ShowsTheVersionMessage()
        Fresh()
        f = Start()
        Using answers As New Answers()
            f.MenuItem3.PerformClick()
            Assert.Equal("ShortCapture v1.0", answers.Texts.Single())
        End Using
    End Sub

    <Fact>
    Public Sub Tooltips_PictureShowsTheCountsOrTheEndTime_StatusBarTheProfile()
        Fresh()
        f = Start()
        Raise(f.PictureBox1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
        ' With no tries yet, the percentage reads 0%.
        Assert.Equal("トライ回数:0 成功回数:0 (0%)", f.ToolTip1.GetToolTip(f.PictureBox1))
        ' Once an end time is in use, the picture's tooltip shows it instead of the counts.
        f.UseEnd = True
        f.EndTime = New Date(2030, 1, 2, 3, 4, 5)
        Raise(f.PictureBox1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
        Assert.Equal("終了時刻:" & f.EndTime.ToString, f.ToolTip1.GetToolTip(f.PictureBox1))

        Raise(f.StatusBar1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
        Dim tip As String = f.ToolTip1.GetToolTip(f.StatusBar1)
        ' The status bar tip joins the save folder and the section with LF, and the line after the
        ' section starts with CR; its tail reflects the shipped profile: a 3-second interval, no
        ' corruption check and no interpolation.
        Assert.StartsWith("Files" & vbLf & "Section: Default" & vbCr, tip)
        Assert.EndsWith("更新間隔:3秒  破損チェックなし  補間なし", tip)
    End Sub
End Class

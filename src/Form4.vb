''' <summary>
''' Shows the sections of Setting.ini as profiles in a list, marks the section in use, and lets the
''' user pick, create, copy, edit or delete sections, clear the URL history and set the history
''' count. Form4_Load rebuilds the list from the file and is called again after each change, and
''' ColoringUsingSection recolors items by comparing them with Label2. Label2's text is the shared
''' state: every change to it is written straight to the CurrentSection/Current key. cSection holds
''' the chosen profile, and Cancel goes back to the section named in beforesec.
''' </summary>
Public Class Form4

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化を InitializeComponent() 呼び出しの後で追加します。

    End Sub

    ''' <summary>
    ''' Profile whose section name matches Label2; it is set on load, on OK and on Cancel.
    ''' </summary>
    Public cSection As SettingProfile
    ''' <summary>
    ''' Set to True once Clear_Click has blanked the history keys.
    ''' </summary>
    Public cs As Boolean = False
    Public beforesec As String
    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'プロファイルの読み込み
        Dim SectionNames() As String = IniControl.GetSectionNames("Setting.ini")
        ' One slot per section name, and each slot is filled with a profile built from that name.
        Dim tmpSettingProfile(SectionNames.Length - 1) As SettingProfile
        Dim i As Integer
        Dim profile As SettingProfile
        For i = 0 To SectionNames.Length - 1
            tmpSettingProfile(i) = New SettingProfile(SectionNames(i))
            ' When a profile is not found, i steps back so that Next rebuilds the same slot. If
            ' this happens at the last index, the loop exits.
            If Not tmpSettingProfile(i).found Then
                i = i - 1
                If i = SectionNames.Length - 2 Then Exit For
            End If
        Next

        '一旦リストビュー空に
        ListView1.BeginUpdate()
        ListView1.Items.Clear()
        For i = 0 To SectionNames.Length - 1
            ListView1.Items.Add(tmpSettingProfile(i).SettingListViewItem)
        Next
        ListView1.EndUpdate()
        ' Assigning Label2 fires Label2_TextChanged, which writes the same value back to
        ' CurrentSection.
        Label2.Text = IniControl.GetIniKey("CurrentSection", "Current", "Setting.ini")
        For Each profile In tmpSettingProfile
            If (Label2.Text = profile.SectionName) Then
                cSection = profile
                Exit For
            End If
        Next
        ColoringUsingSection()
        ' If no profile name matched Label2, the first profile becomes current. Changing Label2
        ' here also rewrites CurrentSection through its TextChanged handler.
        If Not cSection.found Then
            cSection = tmpSettingProfile(0)
            Label2.Text = cSection.SectionName
            ColoringUsingSection()
            MsgBox("選択中のセクションが見つからなかったため、先頭のセクションに設定しました", MsgBoxStyle.Information)
        End If

        ' The history count is stored under URL/rireki. CDec throws if the stored text is not
        ' numeric.
        NumericUpDown2.Value = CDec(IniControl.GetIniKey("URL", "rireki", "Setting.ini"))
        If ListView1.SelectedIndicies.Count = 0 Then Exit Sub
        ListView1.Items(0).Selected = True
    End Sub

    Private Sub Form4_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' The count is saved on close as well as in OK_Click, so it persists however the form is
        ' closed.
        IniControl.SetIniKey(NumericUpDown2.Value, "URL", "rireki", "Setting.ini")
    End Sub

    Private Sub Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clear.Click
        Dim okc As MsgBoxResult = MsgBox("履歴を初期化します", MsgBoxStyle.YesNo)
        If okc = MsgBoxResult.Yes Then
            ' History entries are the ten keys 0 to 9 under URL, and each one is set to an empty
            ' string.
            For i = 0 To 9
                IniControl.SetIniKey("", "URL", i, "Setting.ini")
            Next
            cs = True
        End If
    End Sub

    Private Sub Label2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.TextChanged
        IniControl.SetIniKey(Label2.Text, "CurrentSection", "Current", "Setting.ini")
    End Sub

    ''' <summary>
    ''' The current section's item gets a pink background and every other item gets light yellow.
    ''' For example, if Label2 is "A", the items A, B and C come out pink, yellow and yellow.
    ''' </summary>
    Private Sub ColoringUsingSection()
        ListView1.BeginUpdate()
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).Text = Label2.Text Then
                ListView1.Items(i).BackColor = Color.FromArgb(255, 200, 200)
            Else
                ListView1.Items(i).BackColor = Color.FromArgb(255, 255, 192)
            End If
        Next
        ListView1.EndUpdate()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim newSectionName As String
        ' The name is trimmed. A blank name, or one that already exists in the file, ends the
        ' method without any message.
        newSectionName = InputBox("新しく作成するセクション名を入力してください").Trim
        If newSectionName = "" Then
            Exit Sub
        End If
        Dim sectionName As String
        For Each sectionName In IniControl.GetSectionNames("Setting.ini")
            If newSectionName = sectionName Then Exit Sub
        Next
        Dim c As SettingProfile
        ' When the box is checked, the selected section is copied under the new name through
        ' CopyClass; otherwise a fresh section is initialized. In both cases the list is reloaded
        ' before the Setting dialog opens on the new profile.
        If CheckBox1.Checked Then
            If ListView1.SelectedItems.Count = 0 Then Exit Sub
            c = New SettingProfile(ListView1.SelectedItems(0).Text)
            Call c.CopyClass(newSectionName)
            c = New SettingProfile(newSectionName)
            Form4_Load(Nothing, Nothing)
        Else
            c = New SettingProfile(newSectionName)
            Call c.Initialize()
            Form4_Load(Nothing, Nothing)
        End If
        Try
            Setting(c, Me)
        Catch ex As Exception
            MsgBox("セクションが作成できませんでした" & vbLf & vbLf & ex.Message & vbLf & ex.ToString, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Editing needs exactly one selected item.
        If Not ListView1.SelectedIndicies.Count = 1 Then Exit Sub
        Setting(New SettingProfile(ListView1.SelectedItems(0).Text), Me)
        Form4_Load(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Opens the settings form modally for profile s, then disposes it after it closes.
    ''' </summary>
    Public Shared Sub Setting(ByVal s As SettingProfile, ByVal Owner As Form, Optional ByVal TopMost As Boolean = False)
        Dim f As New Setting(s)
        f.Owner = Owner
        f.TopMost = TopMost
        f.ShowDialog()
        f.Dispose()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        ' Picking a section only changes Label2, and through it CurrentSection; the profile itself
        ' is read again in OK_Click.
        Label2.Text = ListView1.SelectedItems(0).Text
        ColoringUsingSection()
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' The profile is rebuilt from Label2 so that it reflects any edits made in the settings
        ' dialog.
        cSection = New SettingProfile(Label2.Text)
        IniControl.SetIniKey(NumericUpDown2.Value, "URL", "rireki", "Setting.ini")
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim res As DialogResult = MsgBox("本当にこのセクションを削除しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
        If res = DialogResult.No Then Exit Sub
        ' The section in use cannot be removed, which keeps CurrentSection pointing at an existing
        ' section.
        If Label2.Text = ListView1.SelectedItems(0).Text Then
            MsgBox("使用中のセクションは削除できません", MsgBoxStyle.Information)
            Exit Sub
        End If
        IniControl.RemoveSection(ListView1.SelectedItems(0).Text, "Setting.ini")
        Form4_Load(Nothing, Nothing)
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Try
            ' Double-clicking with nothing selected throws ArgumentOutOfRangeException, which is
            ' ignored.
            Label2.Text = ListView1.SelectedItems(0).Text
            ColoringUsingSection()
        Catch ex As ArgumentOutOfRangeException

        End Try
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' Restores the section named in beforesec, and that write also resets CurrentSection in
        ' the file.
        cSection = New SettingProfile(beforesec)
        Label2.Text = beforesec
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Opens Form5 modally with this form as its owner.
        Dim f As New Form5
        f.Owner = Me
        f.ShowDialog()
        f.Dispose()
    End Sub


End Class

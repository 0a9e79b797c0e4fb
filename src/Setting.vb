' A settings dialog for one SettingProfile. The constructor copies every profile field into the
' controls, and only OK writes them back before closing; Cancel closes and leaves the profile as
' it was. The URL combo is filled from slots 0 to 9 of the URL section in Setting.ini. Editing the
' file-name pattern, pressing either preset button or opening the form runs Tex_SourceText_KeyUp.
' It renders a sample name from fixed dummy values and warns when the result holds characters that
' file names cannot contain.
Imports System.IO

Public Class Setting

    Public Sub New(ByVal Section As SettingProfile)
        MyBase.New()

        ' The profile must be stored before SectionInitialize runs, because that method reads
        ' every value from this field.
        c = Section
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        Me.Text = Section.SectionName
        ' The placeholder legend is added to the label's text from the designer, one placeholder
        ' per line.
        Lab_NameType.Text &= vbLf & _
        "<ex>  ﾀﾞｳﾝﾛｰﾄﾞするファイルの拡張子(ドット抜き)" & vbLf & _
        "<url>  ダウンロード先のURL" & vbLf & _
        "<name>  拡張子抜きのファイル名" & vbLf & _
        "<no>  累積された連番の番号" & vbLf & _
        "<tmpno>  起動毎にリセットされる連番の番号"

        Dim Str As String
        For j As Integer = 0 To 9
            ' Slots whose value is empty are skipped, so this first pass adds only the non-empty
            ' URLs.
            Str = IniControl.GetIniKey("URL", j, "Setting.ini")
            If Str = "" Then
                Continue For
            End If
            Me.Com_URL.Items.Add(Str)
        Next

        ' The first entry is selected as a default; SectionInitialize then sets Com_graphic.Text
        ' from the profile's ImageFix.
        Me.Com_graphic.SelectedIndex = 0

        SectionInitialize()

        Dim MyArray(9) As String
        ' This second pass keeps all ten slots and turns the value "falid" into an empty string.
        ' It then replaces the whole list, so the combo ends up with exactly ten entries, blanks
        ' included.
        For j As Integer = 0 To 9
            MyArray(j) = IniControl.GetIniKey("URL", j, "Setting.ini")
            If MyArray(j) = "falid" Then
                MyArray(j) = ""
            End If
        Next
        Com_URL.Items.Clear()
        Com_URL.Items.AddRange(MyArray)
        ' Builds the preview for the pattern just loaded; the handler never reads sender or e, so
        ' passing Nothing works.
        Me.Tex_SourceText_KeyUp(Nothing, Nothing)
        'InitializeComponent() の呼び出しの後で初期化処理を追加します。

    End Sub

    Dim c As SettingProfile
    Private Sub SectionInitialize()
        Tex_SavePass.Text = c.pass
        Che_Save.Checked = c.Save
        ' Setting this value raises ValueChanged, which also moves the trackbar. A value outside
        ' the NumericUpDown's Minimum to Maximum range throws.
        Num_ReloadSpan.Value = c.reload
        Che_Stopper.Checked = c.Wait
        Tex_SourceText.Text = c.fileName
        Che_graphic.Checked = c.FixBool
        Com_graphic.Text = c.ImageFix
        Che_Show.Checked = c.Show
        Che_Imperfect.Checked = c.Check
        Che_UserName.Checked = c.UseUsername
        Tex_UserName.Text = c.Username
        Che_Password.Checked = c.UsePassword
        Tex_Password.Text = c.Password
        Che_Timeout.Checked = c.UseTimeout
        Num_Timeout.Value = c.Timeout
        Che_URL.Checked = c.UseURL
        Com_URL.Text = c.URL

    End Sub

#Region "ほぼデザイナで処理できる部分"
    Private Sub Che_Password_CheckedChanged( _
           ByVal sender As System.Object, _
           ByVal e As System.EventArgs) _
           Handles Che_Password.CheckedChanged

        Tex_Password.Enabled = Che_Password.Checked

    End Sub


    Private Sub Che_UserName_CheckedChanged( _
           ByVal sender As System.Object, _
           ByVal e As System.EventArgs) _
           Handles Che_UserName.CheckedChanged

        Tex_UserName.Enabled = Che_UserName.Checked

    End Sub

    Private Sub Che_Timeout_CheckedChanged( _
           ByVal sender As System.Object, _
           ByVal e As System.EventArgs) _
           Handles Che_Timeout.CheckedChanged

        Num_Timeout.Enabled = Che_Timeout.Checked

    End Sub

    Private Sub Che_URL_CheckedChanged( _
           ByVal sender As System.Object, _
           ByVal e As System.EventArgs) _
           Handles Che_URL.CheckedChanged

        Com_URL.Enabled = Che_URL.Checked

    End Sub

    Private Sub But_FolderBrowse_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles But_FolderBrowse.Click
        ' Cancel or an empty path leaves the current save folder as it is.
        If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If FolderBrowserDialog1.SelectedPath = "" Then Exit Sub

        Me.Tex_SavePass.Text = FolderBrowserDialog1.SelectedPath
    End Sub

    ''' <summary>
    ''' Returns True at the first character of str that equals any of Chars, and returns False for
    ''' an empty string. The loop variable c is a local Char that hides the profile field inside the
    ''' loop.
    ''' </summary>
    Private Function pvStrContains(ByVal str As String, ByVal ParamArray Chars As Char()) As Boolean
        Dim i As Integer

        For i = 0 To str.Length - 1
            For Each c As Char In Chars
                If str.Chars(i) = c Then Return True
            Next
        Next

        Return False
    End Function

    Private Sub But_DefTime_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles But_DefTime.Click
        ' Cancel keeps the current pattern; OK replaces it with the time-based preset and
        ' refreshes the preview.
        If MessageBox.Show("現在の設定を消去します。よろしいですか？", "書式の初期化", _
                                        MessageBoxButtons.OKCancel, MessageBoxIcon.Question _
                                        ) = DialogResult.Cancel Then
            Exit Sub
        End If
        Me.Tex_SourceText.Text = "<time_F>.<ex>"

        Tex_SourceText_KeyUp(Nothing, Nothing)

    End Sub
    Private Sub Lab_ExampleShow_DoubleClick( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles Lab_ExampleShow.DoubleClick

        MessageBox.Show(Lab_ExampleShow.Text)
    End Sub


    Private Sub But_DefNum_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles But_DefNum.Click
        ' Same confirm-then-replace flow as the time preset, but for the counter-based pattern.
        If MessageBox.Show("現在の設定を消去しますよろしいですか？", Nothing, _
                                        MessageBoxButtons.OKCancel, MessageBoxIcon.Question _
                                        ) = DialogResult.Cancel Then
            Exit Sub
        End If
        Me.Tex_SourceText.Text = "<no>.<ex>"

        Tex_SourceText_KeyUp(Nothing, Nothing)
    End Sub

    Private Sub But_help_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles But_help.Click

        ' The page lies in the program folder, whatever the working directory.
        If File.Exists(IniControl.GetPath & "\pattern.html") Then

            ' Process.Start opens the page with whatever program the system associates with .html
            ' files.
            Process.Start(IniControl.GetPath & "\pattern.html")

        Else

            MessageBox.Show( _
                "pattern.htmlファイルが見つかりません。ファイルが存在するか、名前が変更されていないか確認してください。", "ShortCapture", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Information)

        End If
    End Sub
    Private Sub But_Reset_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles But_Reset.Click

        ' Clears the accumulated counter that backs <no>. The preview is not rebuilt here, so the
        ' label shows the old number until the pattern is next edited.
        GlobalSetting.Number = 0

        MessageBox.Show("リセットしました")
    End Sub

    Private Sub Cancel_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles Cancel.Click

        Me.Close()
    End Sub

    Private Sub OK_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles OK.Click

        ' Copies every control back into the shared profile; this is the only place the dialog
        ' changes it.
        c.Check = Che_Imperfect.Checked
        c.fileName = Tex_SourceText.Text
        c.FixBool = Che_graphic.Checked
        c.ImageFix = Com_graphic.Text
        c.pass = Tex_SavePass.Text
        c.Password = Tex_Password.Text
        c.reload = Num_ReloadSpan.Value
        c.Save = Che_Save.Checked
        c.Show = Che_Show.Checked
        c.Timeout = Num_Timeout.Value
        c.URL = Com_URL.Text
        c.UsePassword = Che_Password.Checked
        c.Username = Tex_UserName.Text
        c.UseTimeout = Che_Timeout.Checked
        c.UseURL = Che_URL.Checked
        c.UseUsername = Che_UserName.Checked
        c.Wait = Che_Stopper.Checked
        Me.Close()
    End Sub

    Private Sub Tex_SourceText_KeyUp( _
        ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) Handles Tex_SourceText.KeyUp
        Dim Arg As FileNameReturnMode
        Arg = New FileNameReturnMode()

        ' Fixed sample values feed the preview: index for the name, html for the extension, the
        ' live counter for <no> and 0 for <tmpno>.
        Arg.ErrorString = "[error!]"
        Arg.Extention = "html"
        Arg.FileName = "index"
        Arg.No = GlobalSetting.Number
        Arg.tmpno = 0
        Arg.URL = "www.example.co.jp"
        Arg.Time = Now
        Arg.TimeStr = "n"
        Arg.TimeType = "n"

        Lab_ExampleShow.Text = FileNameClass.ForShowString(Tex_SourceText.Text, Arg)

        ' The check runs on the rendered text, not the raw pattern, so any < or > that survives
        ' rendering also triggers the warning.
        If pvStrContains(Lab_ExampleShow.Text, "\"c, "/"c, ":"c, "*"c, "?"c, ">"c, "<"c, "|"c, """"c) Then
            Lab_mustntuse.Text = "\ / : * ? < > "" | はファイル名では使用できません"
        Else
            Lab_mustntuse.Text = ""
        End If

    End Sub


    ''' <summary>
    ''' The trackbar and the numeric box mirror each other. Assigning the value they already hold
    ''' raises no further ValueChanged, which stops the back-and-forth.
    ''' </summary>
    Private Sub Tra_ReloadSpan_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tra_ReloadSpan.ValueChanged

        Num_ReloadSpan.Value = Tra_ReloadSpan.Value


    End Sub

    Private Sub Num_ReloadSpan_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Num_ReloadSpan.ValueChanged

        Tra_ReloadSpan.Value = Num_ReloadSpan.Value

    End Sub

#End Region


End Class

Partial Class Setting
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Saves As System.Windows.Forms.TabPage
    Friend WithEvents FileName As System.Windows.Forms.TabPage
    Friend WithEvents Shows As System.Windows.Forms.TabPage
    Friend WithEvents Tex_SourceText As System.Windows.Forms.TextBox
    Friend WithEvents Lab_Reload As System.Windows.Forms.Label
    Friend WithEvents But_FolderBrowse As System.Windows.Forms.Button
    Friend WithEvents Che_Imperfect As System.Windows.Forms.CheckBox
    Friend WithEvents Tex_SavePass As System.Windows.Forms.TextBox
    Friend WithEvents Lab_SavePass As System.Windows.Forms.Label
    Friend WithEvents Che_Save As System.Windows.Forms.CheckBox
    Friend WithEvents Tab_Setting As System.Windows.Forms.TabControl
    Friend WithEvents Che_Stopper As System.Windows.Forms.CheckBox
    Friend WithEvents Lab_ExampleShow As System.Windows.Forms.Label
    Friend WithEvents Lab_Example As System.Windows.Forms.Label
    Friend WithEvents Lab_NameType As System.Windows.Forms.Label
    Friend WithEvents Gro_Default As System.Windows.Forms.GroupBox
    Friend WithEvents Che_graphic As System.Windows.Forms.CheckBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Che_Show As System.Windows.Forms.CheckBox
    Friend WithEvents Nets As System.Windows.Forms.TabPage
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents But_help As System.Windows.Forms.Button
    Friend WithEvents Lab_Credential As System.Windows.Forms.Label
    Friend WithEvents Che_UserName As System.Windows.Forms.CheckBox
    Friend WithEvents Tex_UserName As System.Windows.Forms.TextBox
    Friend WithEvents Num_Timeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lab_Timeout As System.Windows.Forms.Label
    Friend WithEvents Che_Timeout As System.Windows.Forms.CheckBox
    Friend WithEvents Che_URL As System.Windows.Forms.CheckBox
    Friend WithEvents Com_graphic As System.Windows.Forms.ComboBox
    Friend WithEvents Che_Password As System.Windows.Forms.CheckBox
    Friend WithEvents Com_URL As System.Windows.Forms.ComboBox
    Friend WithEvents But_Reset As System.Windows.Forms.Button
    Friend WithEvents But_DefNum As System.Windows.Forms.Button
    Friend WithEvents But_DefTime As System.Windows.Forms.Button
    Friend WithEvents Lab_mustntuse As System.Windows.Forms.Label
    Friend WithEvents Tex_Password As System.Windows.Forms.TextBox
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents Tra_ReloadSpan As System.Windows.Forms.TrackBar
    Friend WithEvents Num_ReloadSpan As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lab_FileName As System.Windows.Forms.Label
    '注釈: 以下の手順は Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Tab_Setting = New System.Windows.Forms.TabControl
        Me.Shows = New System.Windows.Forms.TabPage
        Me.Che_Imperfect = New System.Windows.Forms.CheckBox
        Me.Che_Show = New System.Windows.Forms.CheckBox
        Me.Com_graphic = New System.Windows.Forms.ComboBox
        Me.Che_graphic = New System.Windows.Forms.CheckBox
        Me.Saves = New System.Windows.Forms.TabPage
        Me.Num_ReloadSpan = New System.Windows.Forms.NumericUpDown
        Me.Tra_ReloadSpan = New System.Windows.Forms.TrackBar
        Me.Che_Stopper = New System.Windows.Forms.CheckBox
        Me.Che_Save = New System.Windows.Forms.CheckBox
        Me.Lab_Reload = New System.Windows.Forms.Label
        Me.But_FolderBrowse = New System.Windows.Forms.Button
        Me.Tex_SavePass = New System.Windows.Forms.TextBox
        Me.Lab_SavePass = New System.Windows.Forms.Label
        Me.FileName = New System.Windows.Forms.TabPage
        Me.But_help = New System.Windows.Forms.Button
        Me.But_Reset = New System.Windows.Forms.Button
        Me.Gro_Default = New System.Windows.Forms.GroupBox
        Me.But_DefNum = New System.Windows.Forms.Button
        Me.But_DefTime = New System.Windows.Forms.Button
        Me.Lab_NameType = New System.Windows.Forms.Label
        Me.Lab_mustntuse = New System.Windows.Forms.Label
        Me.Lab_Example = New System.Windows.Forms.Label
        Me.Lab_ExampleShow = New System.Windows.Forms.Label
        Me.Tex_SourceText = New System.Windows.Forms.TextBox
        Me.Lab_FileName = New System.Windows.Forms.Label
        Me.Nets = New System.Windows.Forms.TabPage
        Me.Com_URL = New System.Windows.Forms.ComboBox
        Me.Che_URL = New System.Windows.Forms.CheckBox
        Me.Che_Timeout = New System.Windows.Forms.CheckBox
        Me.Lab_Timeout = New System.Windows.Forms.Label
        Me.Num_Timeout = New System.Windows.Forms.NumericUpDown
        Me.Tex_Password = New System.Windows.Forms.TextBox
        Me.Che_Password = New System.Windows.Forms.CheckBox
        Me.Tex_UserName = New System.Windows.Forms.TextBox
        Me.Che_UserName = New System.Windows.Forms.CheckBox
        Me.Lab_Credential = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.OK = New System.Windows.Forms.Button
        Me.Cancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Tab_Setting.SuspendLayout()
        Me.Shows.SuspendLayout()
        Me.Saves.SuspendLayout()
        CType(Me.Num_ReloadSpan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tra_ReloadSpan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FileName.SuspendLayout()
        Me.Gro_Default.SuspendLayout()
        Me.Nets.SuspendLayout()
        CType(Me.Num_Timeout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Tab_Setting
        '
        Me.Tab_Setting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tab_Setting.Controls.Add(Me.Saves)
        Me.Tab_Setting.Controls.Add(Me.Shows)
        Me.Tab_Setting.Controls.Add(Me.FileName)
        Me.Tab_Setting.Controls.Add(Me.Nets)
        Me.Tab_Setting.Location = New System.Drawing.Point(8, 16)
        Me.Tab_Setting.Name = "Tab_Setting"
        Me.Tab_Setting.SelectedIndex = 0
        Me.Tab_Setting.Size = New System.Drawing.Size(408, 265)
        Me.Tab_Setting.TabIndex = 0
        '
        'Shows
        '
        Me.Shows.Controls.Add(Me.Che_Imperfect)
        Me.Shows.Controls.Add(Me.Che_Show)
        Me.Shows.Controls.Add(Me.Com_graphic)
        Me.Shows.Controls.Add(Me.Che_graphic)
        Me.Shows.Location = New System.Drawing.Point(4, 21)
        Me.Shows.Name = "Shows"
        Me.Shows.Size = New System.Drawing.Size(400, 240)
        Me.Shows.TabIndex = 2
        Me.Shows.Text = "表示"
        '
        'Che_Imperfect
        '
        Me.Che_Imperfect.Location = New System.Drawing.Point(24, 72)
        Me.Che_Imperfect.Name = "Che_Imperfect"
        Me.Che_Imperfect.Size = New System.Drawing.Size(232, 16)
        Me.Che_Imperfect.TabIndex = 3
        Me.Che_Imperfect.Text = "破損ファイルの時は保存・表示しない"
        Me.ToolTip1.SetToolTip(Me.Che_Imperfect, "ダウンロードしたファイルが破損していた場合、保存を取りやめる事ができます。破損して" & _
                "いるかどうかはファイルが末尾までダウンロードできているかどうかで判定するのであら" & _
                "かじめファイルに末尾のパターンを登録しておく必要があります")
        '
        'Che_Show
        '
        Me.Che_Show.Location = New System.Drawing.Point(24, 48)
        Me.Che_Show.Name = "Che_Show"
        Me.Che_Show.Size = New System.Drawing.Size(224, 16)
        Me.Che_Show.TabIndex = 2
        Me.Che_Show.Text = "ファイルが画像の時でも表示しない"
        Me.ToolTip1.SetToolTip(Me.Che_Show, "ファイルが表示できる場合でも表示しません")
        '
        'Com_graphic
        '
        Me.Com_graphic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Com_graphic.Items.AddRange(New Object() {"NearestNeighbor", "Bilinear", "Bicubic"})
        Me.Com_graphic.Location = New System.Drawing.Point(128, 16)
        Me.Com_graphic.Name = "Com_graphic"
        Me.Com_graphic.Size = New System.Drawing.Size(128, 20)
        Me.Com_graphic.TabIndex = 1
        '
        'Che_graphic
        '
        Me.Che_graphic.Location = New System.Drawing.Point(24, 16)
        Me.Che_graphic.Name = "Che_graphic"
        Me.Che_graphic.Size = New System.Drawing.Size(96, 24)
        Me.Che_graphic.TabIndex = 0
        Me.Che_graphic.Text = "イメージの補間"
        Me.ToolTip1.SetToolTip(Me.Che_graphic, "イメージを拡大・縮小している時に画像を補間して少し画質を上げることができます。Bic" & _
                "ubic, Bilinear, NearestNeighborの順に画質が良くなりますが動作に負担が少しかかり" & _
                "ます")
        '
        'Saves
        '
        Me.Saves.Controls.Add(Me.Num_ReloadSpan)
        Me.Saves.Controls.Add(Me.Tra_ReloadSpan)
        Me.Saves.Controls.Add(Me.Che_Stopper)
        Me.Saves.Controls.Add(Me.Che_Save)
        Me.Saves.Controls.Add(Me.Lab_Reload)
        Me.Saves.Controls.Add(Me.But_FolderBrowse)
        Me.Saves.Controls.Add(Me.Tex_SavePass)
        Me.Saves.Controls.Add(Me.Lab_SavePass)
        Me.Saves.Location = New System.Drawing.Point(4, 21)
        Me.Saves.Name = "Saves"
        Me.Saves.Size = New System.Drawing.Size(400, 240)
        Me.Saves.TabIndex = 0
        Me.Saves.Text = "保存"
        '
        'Num_ReloadSpan
        '
        Me.Num_ReloadSpan.Location = New System.Drawing.Point(152, 64)
        Me.Num_ReloadSpan.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.Num_ReloadSpan.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_ReloadSpan.Name = "Num_ReloadSpan"
        Me.Num_ReloadSpan.Size = New System.Drawing.Size(48, 19)
        Me.Num_ReloadSpan.TabIndex = 3
        Me.Num_ReloadSpan.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Tra_ReloadSpan
        '
        Me.Tra_ReloadSpan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tra_ReloadSpan.Location = New System.Drawing.Point(16, 88)
        Me.Tra_ReloadSpan.Maximum = 600
        Me.Tra_ReloadSpan.Minimum = 1
        Me.Tra_ReloadSpan.Name = "Tra_ReloadSpan"
        Me.Tra_ReloadSpan.Size = New System.Drawing.Size(384, 45)
        Me.Tra_ReloadSpan.TabIndex = 4
        Me.Tra_ReloadSpan.TickFrequency = 5
        Me.Tra_ReloadSpan.Value = 1
        '
        'Che_Stopper
        '
        Me.Che_Stopper.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Che_Stopper.Location = New System.Drawing.Point(24, 160)
        Me.Che_Stopper.Name = "Che_Stopper"
        Me.Che_Stopper.Size = New System.Drawing.Size(366, 32)
        Me.Che_Stopper.TabIndex = 6
        Me.Che_Stopper.Text = "ダウンロード先のファイルの更新が止まった場合保存を停止する（自動更新一時停止機能）"
        Me.ToolTip1.SetToolTip(Me.Che_Stopper, "ダウンロード先のファイルの更新がない場合、保存を停止し、更新を確認したら保存を再開し" & _
                "ます。Ver3.0から更新間隔の制限はありません")
        '
        'Che_Save
        '
        Me.Che_Save.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Che_Save.Location = New System.Drawing.Point(24, 136)
        Me.Che_Save.Name = "Che_Save"
        Me.Che_Save.Size = New System.Drawing.Size(326, 16)
        Me.Che_Save.TabIndex = 5
        Me.Che_Save.Text = "ファイルを保存する"
        Me.ToolTip1.SetToolTip(Me.Che_Save, "ダウンロードしたファイルを上の保存先をフォルダに保存します。ステータスバーをダブル" & _
                "クリックすることでも変更することができます")
        '
        'Lab_Reload
        '
        Me.Lab_Reload.Location = New System.Drawing.Point(16, 64)
        Me.Lab_Reload.Name = "Lab_Reload"
        Me.Lab_Reload.Size = New System.Drawing.Size(128, 16)
        Me.Lab_Reload.TabIndex = 3
        Me.Lab_Reload.Text = "更新間隔(1秒～600秒)"
        '
        'But_FolderBrowse
        '
        Me.But_FolderBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.But_FolderBrowse.Location = New System.Drawing.Point(352, 54)
        Me.But_FolderBrowse.Name = "But_FolderBrowse"
        Me.But_FolderBrowse.Size = New System.Drawing.Size(40, 24)
        Me.But_FolderBrowse.TabIndex = 2
        Me.But_FolderBrowse.Text = "参照"
        Me.ToolTip1.SetToolTip(Me.But_FolderBrowse, "保存先のパスをフォルダの一覧を表示して設定します")
        '
        'Tex_SavePass
        '
        Me.Tex_SavePass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tex_SavePass.Location = New System.Drawing.Point(32, 32)
        Me.Tex_SavePass.Name = "Tex_SavePass"
        Me.Tex_SavePass.Size = New System.Drawing.Size(360, 19)
        Me.Tex_SavePass.TabIndex = 1
        Me.Tex_SavePass.Text = ""
        Me.ToolTip1.SetToolTip(Me.Tex_SavePass, "ダウンロードしたファイルの保存先を設定します。空のフォルダや、付属のFilesフォルダ" & _
                "などを利用することをお勧めします")
        '
        'Lab_SavePass
        '
        Me.Lab_SavePass.Location = New System.Drawing.Point(16, 16)
        Me.Lab_SavePass.Name = "Lab_SavePass"
        Me.Lab_SavePass.Size = New System.Drawing.Size(48, 16)
        Me.Lab_SavePass.TabIndex = 0
        Me.Lab_SavePass.Text = "保存先"
        '
        'FileName
        '
        Me.FileName.Controls.Add(Me.But_help)
        Me.FileName.Controls.Add(Me.But_Reset)
        Me.FileName.Controls.Add(Me.Gro_Default)
        Me.FileName.Controls.Add(Me.Lab_NameType)
        Me.FileName.Controls.Add(Me.Lab_mustntuse)
        Me.FileName.Controls.Add(Me.Lab_Example)
        Me.FileName.Controls.Add(Me.Lab_ExampleShow)
        Me.FileName.Controls.Add(Me.Tex_SourceText)
        Me.FileName.Controls.Add(Me.Lab_FileName)
        Me.FileName.Location = New System.Drawing.Point(4, 21)
        Me.FileName.Name = "FileName"
        Me.FileName.Size = New System.Drawing.Size(400, 240)
        Me.FileName.TabIndex = 1
        Me.FileName.Text = "ファイル名"
        '
        'But_help
        '
        Me.But_help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.But_help.Location = New System.Drawing.Point(302, 182)
        Me.But_help.Name = "But_help"
        Me.But_help.Size = New System.Drawing.Size(88, 23)
        Me.But_help.TabIndex = 9
        Me.But_help.Text = "ヘルプ"
        '
        'But_Reset
        '
        Me.But_Reset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.But_Reset.Location = New System.Drawing.Point(302, 206)
        Me.But_Reset.Name = "But_Reset"
        Me.But_Reset.Size = New System.Drawing.Size(88, 24)
        Me.But_Reset.TabIndex = 3
        Me.But_Reset.Text = "番号のリセット"
        '
        'Gro_Default
        '
        Me.Gro_Default.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Gro_Default.Controls.Add(Me.But_DefNum)
        Me.Gro_Default.Controls.Add(Me.But_DefTime)
        Me.Gro_Default.Location = New System.Drawing.Point(8, 182)
        Me.Gro_Default.Name = "Gro_Default"
        Me.Gro_Default.Size = New System.Drawing.Size(112, 48)
        Me.Gro_Default.TabIndex = 7
        Me.Gro_Default.TabStop = False
        Me.Gro_Default.Text = "デフォルト"
        '
        'But_DefNum
        '
        Me.But_DefNum.Location = New System.Drawing.Point(56, 16)
        Me.But_DefNum.Name = "But_DefNum"
        Me.But_DefNum.Size = New System.Drawing.Size(40, 24)
        Me.But_DefNum.TabIndex = 2
        Me.But_DefNum.Text = "番号"
        '
        'But_DefTime
        '
        Me.But_DefTime.Location = New System.Drawing.Point(16, 16)
        Me.But_DefTime.Name = "But_DefTime"
        Me.But_DefTime.Size = New System.Drawing.Size(40, 24)
        Me.But_DefTime.TabIndex = 1
        Me.But_DefTime.Text = "時刻"
        '
        'Lab_NameType
        '
        Me.Lab_NameType.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lab_NameType.Location = New System.Drawing.Point(24, 104)
        Me.Lab_NameType.Name = "Lab_NameType"
        Me.Lab_NameType.Size = New System.Drawing.Size(366, 78)
        Me.Lab_NameType.TabIndex = 6
        Me.Lab_NameType.Text = "<time_d>  年-月-日"
        Me.ToolTip1.SetToolTip(Me.Lab_NameType, "f:yyyy年MM月ss日 hh時mm分  g:yyyy-MM-ss hh-mm G:yyyy-MM-ss hh-mm-ss" & vbLf & "m,M:M月d日 r,R:RFC 1123 y,Y:yyyy年MM月  \:Escape %:Custom " & _
                "H:24h制での時間 tt:午後/午前 f:ミリ秒")
        '
        'Lab_mustntuse
        '
        Me.Lab_mustntuse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lab_mustntuse.Location = New System.Drawing.Point(56, 8)
        Me.Lab_mustntuse.Name = "Lab_mustntuse"
        Me.Lab_mustntuse.Size = New System.Drawing.Size(334, 16)
        Me.Lab_mustntuse.TabIndex = 5
        '
        'Lab_Example
        '
        Me.Lab_Example.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lab_Example.Location = New System.Drawing.Point(8, 80)
        Me.Lab_Example.Name = "Lab_Example"
        Me.Lab_Example.Size = New System.Drawing.Size(334, 16)
        Me.Lab_Example.TabIndex = 4
        Me.Lab_Example.Text = "例　時刻.拡張子・・・ <time_T>.<ex>"
        '
        'Lab_ExampleShow
        '
        Me.Lab_ExampleShow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lab_ExampleShow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lab_ExampleShow.Location = New System.Drawing.Point(24, 56)
        Me.Lab_ExampleShow.Name = "Lab_ExampleShow"
        Me.Lab_ExampleShow.Size = New System.Drawing.Size(358, 16)
        Me.Lab_ExampleShow.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Lab_ExampleShow, "上の設定でファイル名を生成したときの例が表示されます。例はhttp://www.example.co.jp/" & _
                "index.htmlをダウンロードしたときの設定です。tepnoは0が使用されます")
        '
        'Tex_SourceText
        '
        Me.Tex_SourceText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tex_SourceText.Location = New System.Drawing.Point(24, 32)
        Me.Tex_SourceText.Name = "Tex_SourceText"
        Me.Tex_SourceText.Size = New System.Drawing.Size(358, 19)
        Me.Tex_SourceText.TabIndex = 0
        Me.Tex_SourceText.Text = ""
        Me.ToolTip1.SetToolTip(Me.Tex_SourceText, "ファイル名のパターンを設定できます。例えば<time_F>.<ex>と入力するとファイル名には時" & _
                "刻が使用されます")
        '
        'Lab_FileName
        '
        Me.Lab_FileName.Location = New System.Drawing.Point(8, 8)
        Me.Lab_FileName.Name = "Lab_FileName"
        Me.Lab_FileName.Size = New System.Drawing.Size(40, 16)
        Me.Lab_FileName.TabIndex = 0
        Me.Lab_FileName.Text = "書式"
        '
        'Nets
        '
        Me.Nets.Controls.Add(Me.Com_URL)
        Me.Nets.Controls.Add(Me.Che_URL)
        Me.Nets.Controls.Add(Me.Che_Timeout)
        Me.Nets.Controls.Add(Me.Lab_Timeout)
        Me.Nets.Controls.Add(Me.Num_Timeout)
        Me.Nets.Controls.Add(Me.Tex_Password)
        Me.Nets.Controls.Add(Me.Che_Password)
        Me.Nets.Controls.Add(Me.Tex_UserName)
        Me.Nets.Controls.Add(Me.Che_UserName)
        Me.Nets.Controls.Add(Me.Lab_Credential)
        Me.Nets.Location = New System.Drawing.Point(4, 21)
        Me.Nets.Name = "Nets"
        Me.Nets.Size = New System.Drawing.Size(400, 240)
        Me.Nets.TabIndex = 3
        Me.Nets.Text = "通信"
        '
        'Com_URL
        '
        Me.Com_URL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Com_URL.Enabled = False
        Me.Com_URL.Location = New System.Drawing.Point(40, 184)
        Me.Com_URL.Name = "Com_URL"
        Me.Com_URL.Size = New System.Drawing.Size(334, 19)
        Me.Com_URL.TabIndex = 7
        '
        'Che_URL
        '
        Me.Che_URL.Location = New System.Drawing.Point(24, 160)
        Me.Che_URL.Name = "Che_URL"
        Me.Che_URL.Size = New System.Drawing.Size(48, 16)
        Me.Che_URL.TabIndex = 6
        Me.Che_URL.Text = "URL"
        '
        'Che_Timeout
        '
        Me.Che_Timeout.Location = New System.Drawing.Point(24, 120)
        Me.Che_Timeout.Name = "Che_Timeout"
        Me.Che_Timeout.Size = New System.Drawing.Size(80, 16)
        Me.Che_Timeout.TabIndex = 4
        Me.Che_Timeout.Text = "タイムアウト"
        '
        'Lab_Timeout
        '
        Me.Lab_Timeout.Location = New System.Drawing.Point(176, 120)
        Me.Lab_Timeout.Name = "Lab_Timeout"
        Me.Lab_Timeout.Size = New System.Drawing.Size(32, 16)
        Me.Lab_Timeout.TabIndex = 7
        Me.Lab_Timeout.Text = "ミリ秒"
        Me.Lab_Timeout.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Num_Timeout
        '
        Me.Num_Timeout.Enabled = False
        Me.Num_Timeout.Location = New System.Drawing.Point(104, 120)
        Me.Num_Timeout.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.Num_Timeout.Name = "Num_Timeout"
        Me.Num_Timeout.Size = New System.Drawing.Size(72, 19)
        Me.Num_Timeout.TabIndex = 5
        Me.Num_Timeout.ThousandsSeparator = True
        Me.Num_Timeout.Value = New Decimal(New Integer() {300000, 0, 0, 0})
        '
        'Tex_Password
        '
        Me.Tex_Password.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tex_Password.Enabled = False
        Me.Tex_Password.Location = New System.Drawing.Point(104, 72)
        Me.Tex_Password.Name = "Tex_Password"
        Me.Tex_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Tex_Password.Size = New System.Drawing.Size(270, 19)
        Me.Tex_Password.TabIndex = 3
        Me.Tex_Password.Text = ""
        '
        'Che_Password
        '
        Me.Che_Password.Location = New System.Drawing.Point(24, 72)
        Me.Che_Password.Name = "Che_Password"
        Me.Che_Password.Size = New System.Drawing.Size(72, 16)
        Me.Che_Password.TabIndex = 2
        Me.Che_Password.Text = "パスワード"
        '
        'Tex_UserName
        '
        Me.Tex_UserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tex_UserName.Enabled = False
        Me.Tex_UserName.Location = New System.Drawing.Point(96, 48)
        Me.Tex_UserName.Name = "Tex_UserName"
        Me.Tex_UserName.Size = New System.Drawing.Size(278, 19)
        Me.Tex_UserName.TabIndex = 1
        Me.Tex_UserName.Text = ""
        '
        'Che_UserName
        '
        Me.Che_UserName.Location = New System.Drawing.Point(24, 48)
        Me.Che_UserName.Name = "Che_UserName"
        Me.Che_UserName.Size = New System.Drawing.Size(72, 16)
        Me.Che_UserName.TabIndex = 0
        Me.Che_UserName.Text = "ユーザ名"
        '
        'Lab_Credential
        '
        Me.Lab_Credential.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lab_Credential.Location = New System.Drawing.Point(16, 16)
        Me.Lab_Credential.Name = "Lab_Credential"
        Me.Lab_Credential.Size = New System.Drawing.Size(350, 24)
        Me.Lab_Credential.TabIndex = 0
        Me.Lab_Credential.Text = "このセクションを使用しているときに限り次のチェックのついた設定を使う"
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.Description = "ファイルの保存先"
        '
        'OK
        '
        Me.OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OK.Location = New System.Drawing.Point(344, 289)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(80, 24)
        Me.OK.TabIndex = 1
        Me.OK.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(256, 289)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(80, 24)
        Me.Cancel.TabIndex = 2
        Me.Cancel.Text = "キャンセル"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 50000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'Setting
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(432, 318)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.Tab_Setting)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Setting"
        Me.ShowInTaskbar = False
        Me.Text = "Setting"
        Me.Tab_Setting.ResumeLayout(False)
        Me.Shows.ResumeLayout(False)
        Me.Saves.ResumeLayout(False)
        CType(Me.Num_ReloadSpan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tra_ReloadSpan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FileName.ResumeLayout(False)
        Me.Gro_Default.ResumeLayout(False)
        Me.Nets.ResumeLayout(False)
        CType(Me.Num_Timeout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

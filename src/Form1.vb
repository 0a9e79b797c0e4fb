' Repeatedly downloads the file at the entered URL on a timer, shows it as an image, and
' optionally checks its trailing bytes, saves each copy under a generated name and pauses saving
' while the content stops changing. Settings come from a named section of Setting.ini (held in
' cSection) plus form-level keys, and are written back on close. CheckBox1_CheckedChanged
' validates the input and builds a StopMultiThread whose System.Threading.Timer calls ThreadMethod
' on pool threads. ThreadMethod downloads under ThreadLock, then displays, saves, hash-checks and
' counts. The Doing/doing2 flags with the parity of doint let a stopped run's timer dispose itself
' while a restarted run keeps going.
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.IO
Imports GlacialComponents.Controls
Public Class Form1

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Messages from any thread go through Status1 into MessageControl, which hands the text to
        ' StatusDelegate for StatusBarPanel1. It is created here, before Form1_Load or the Save
        ' setter can post a message.
        MessageControl = New StringControl(New StringControl.RefreshDelegate(AddressOf StatusDelegate), 600, 4400)

        ' The designer's second panel is replaced by a PanelDrawing bound to StatusBar1, so the
        ' panel list is cleared and rebuilt to put the custom panel in the second slot.
        StatusBarPanel2 = New PanelDrawing(StatusBar1)
        StatusBarPanel2.Alignment = HorizontalAlignment.Center
        StatusBarPanel2.MinWidth = 85
        StatusBarPanel2.Width = 85
        StatusBar1.Panels.Clear()
        StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel3, Me.StatusBarPanel4, Me.StatusBarPanel5, Me.StatusBarPanel6})


        ' Points IniControl at Setting.ini in the folder given by IniControl.GetPath; the later
        ' Setting.ini reads and writes depend on this.
        IniControl.SetSections(New IniIOControl(IniControl.GetPath & "\Setting.ini"))
        PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
    End Sub

    ''' <summary>
    ''' Win32 flags for CreateFile; the save step combines GENERIC_READ, GENERIC_WRITE,
    ''' FILE_SHARE_READ, CREATE_ALWAYS and FILE_ATTRIBUTE_NORMAL.
    ''' </summary>
    Const GENERIC_ALL = &H10000000
    Const GENERIC_EXECUTE = &H20000000
    ''' <summary>
    ''' In VB this hex literal is a negative Integer, which carries the same 32-bit pattern as the
    ''' Win32 flag.
    ''' </summary>
    Const GENERIC_READ = &H80000000
    Const GENERIC_WRITE = &H40000000
    Const OPEN_ALWAYS = 4
    Const OPEN_EXISTING = 3
    Const CREATE_ALWAYS = 2
    Const INVALID_HANDLE_VALUE = -1
    Const FILE_SHARE_READ = &H1
    Const FILE_SHARE_WRITE = &H2
    Const FILE_ATTRIBUTE_NORMAL = &H80

    Const FILE_BEGIN = 0
    Const FILE_END = 2

    ''' <summary>
    ''' Maximum number of URL history entries; history is loaded from keys 0 to 9 of the URL section
    ''' and capped at this count.
    ''' </summary>
    Const limit As Integer = 10

    ''' <summary>
    ''' Returns 0 when a connection is available; the start handler refuses to run on any other
    ''' value.
    ''' </summary>
    Private Declare Function InternetAttemptConnect Lib "Wininet.dll" (ByVal dwReserved As Integer) As Integer
    Private Declare Function WriteFile Lib "kernel32" (ByVal hFile As Integer, ByVal lpBuffer() As Byte, ByVal nNumberOfBytesToWrite As Integer, ByRef lpNumberOfBytesWritten As Integer, ByVal lpOverlapped As Integer) As Integer
    Private Declare Function ReadFile Lib "kernel32" (ByVal hFile As Integer, ByVal lpBuffer() As Byte, ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, ByRef lpOverlapped As Overlapped) As Integer
    Private Declare Function CreateFile Lib "kernel32" Alias "CreateFileA" (ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As Integer, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Integer
    Private Declare Function SetFilePointer Lib "kernel32" (ByVal hFile As Integer, ByVal lDistanceToMove As Integer, ByVal lpDistanceToMoveHigh As Integer, ByVal dwMoveMethod As Integer) As Integer
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer

    ''' <summary>
    ''' Each assignment recomputes Percent through GetPercent, so the tooltip percentage follows
    ''' both counters.
    ''' </summary>
    Private Property TryTotal() As Integer
        Get
            Return tTotal
        End Get
        Set(ByVal Value As Integer)
            tTotal = Value
            GetPercent()
        End Set
    End Property
    ''' <summary>
    ''' Same as TryTotal: setting the success count also refreshes Percent.
    ''' </summary>
    Private Property DownTotal() As Integer
        Get
            Return DTotal
        End Get
        Set(ByVal Value As Integer)
            DTotal = Value
            GetPercent()
        End Set
    End Property

    Private tTotal As Integer
    Private DTotal As Integer
    Private Percent As Double

    Public Dot As String = "." 'ステータスバーに表示する点
    ''' <summary>
    ''' Doing and doing2 alternate between runs: each run's timer watches the flag picked by the
    ''' parity of doint at start, and stopping clears only that flag.
    ''' </summary>
    Public Doing As Boolean = True  '停止 同じuriがコピーされないようにするため
    Public doing2 As Boolean    '同上
    Public doint As Integer = 1

    ''' <summary>
    ''' Byte values parsed with CByte from the BinaryCheck.ini entry for the file's extension; a
    ''' download must end with exactly these bytes to be shown or saved.
    ''' </summary>
    Private CheckArray() As String  'イメージ破損チェックのための用の16進数情報
    ''' <summary>
    ''' True when BinaryCheck.ini has an entry for the current extension, that is, when the lookup
    ''' did not return "falid".
    ''' </summary>
    Private Checkimage As Boolean
    Private Filenum As Integer       '保存失敗したときのためのファイル数


    ''' <summary>
    ''' Turning saving on is refused (value reset to False) when the section has no save folder.
    ''' When the section uses Wait, turning saving on also arms the repeat-hash pause (EndWait) and
    ''' turning it off disarms it.
    ''' </summary>
    Private Property Save() As Boolean
        Get
            Return _save
        End Get
        Set(ByVal Value As Boolean)
            _save = Value
            If _save Then
                If cSection.pass = "" Then
                    Status1("保存先が設定されていません")
                    _save = False
                    Return
                End If

                If cSection.Wait Then EndWait = True

                StatusBarPanel3.Icon = SaveIcon
                Status1(DateTime.Now.ToString & " 保存プロセスを開始しました")
                MenuItem11.Checked = True
            Else
                If cSection.Wait Then EndWait = False

                StatusBarPanel3.Icon = Nothing
                Status1(DateTime.Now.ToString & " 保存プロセスを停止しました")
                MenuItem11.Checked = False
            End If
        End Set
    End Property
    Private _save As Boolean
    Private SaveIcon As New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("WindowsApplication7.Save.ico"))
    ''' <summary>
    ''' Set True on every start, which keeps the window border FixedSingle.
    ''' </summary>
    Private DSize As Boolean    '大きなサイズのイメージもダウンロードするかどうか
    Private DummySize As Size
    ''' <summary>
    ''' Per-section counter offered to the file-name pattern; it advances only when the pattern used
    ''' it, and is restored from the section unless NumReset is set.
    ''' </summary>
    Private Number As Integer
    ''' <summary>
    ''' The display step runs only when this is False.
    ''' </summary>
    Private Show As Boolean

    Private InputEx As String   '入力された拡張子

    ''' <summary>
    ''' Scheduled start and end; UseStart and UseEnd switch each on, and StopTimer abandons a
    ''' pending start.
    ''' </summary>
    Public StartTime As Date
    Public EndTime As Date
    Public UseStart, UseEnd As Boolean
    Private StopTimer As Boolean
    Private ts As New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("WindowsApplication7.start.ico"))
    Private es As New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("WindowsApplication7.end.ico"))

    ''' <summary>
    ''' DoWait, while True, skips saving. EndWait enables the MD5 repeat check in ThreadMethod that
    ''' sets and clears DoWait.
    ''' </summary>
    Private DoWait, EndWait As Boolean
    Private EndCount As Integer
    Private CByteArray() As Byte

    ''' <summary>
    ''' Copied from the section at load; each start builds WaitArray from cSection.Wreload.
    ''' </summary>
    Private Wreload As Integer  '待機確認カウント
    Private MTreload As Integer  '読み込み確認リロード時間
    Private WaitIcon As New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("WindowsApplication7.wait.ico"))
    Private WaitingIcon As New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("WindowsApplication7.waiting.ico"))
    Private AppIcon As New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("WindowsApplication7.app.ico"))
    Private ThreadCount As Integer
    ''' <summary>
    ''' Scale factor applied to every displayed image; 1 means the bitmap is shown at its own size.
    ''' </summary>
    Private LargeCheck As Double    '全体の大きさの補正倍率

    Private MessageControl As StringControl
    Private WaitArray As WaitArrayList

    ''' <summary>
    ''' Bytes of the latest successful download, swapped in with Interlocked.Exchange so the
    ''' double-click save always sees one whole array.
    ''' </summary>
    Private DoubleClickImage() As Byte
    ''' <summary>
    ''' ThreadLock serializes downloads across overlapping timer ticks; lockobject guards the
    ''' success count.
    ''' </summary>
    Private ThreadLock As New Object()
    Private Dummy As New Object()
    Private lockobject As New Object()

    ''' <summary>
    ''' Active settings section; section switches and the settings dialogs replace it, and
    ''' ReloadSetting applies it to the form.
    ''' </summary>
    Public cSection As SettingProfile
    ''' <summary>
    ''' True while the window is minimized to the tray; the tray-icon timer disposes itself once
    ''' this is False.
    ''' </summary>
    Public running As Boolean
    ''' <summary>
    ''' The chosen opacity, restored when the window loses focus and written to Setting.ini on
    ''' close.
    ''' </summary>
    Public OpacityValue As Double
    Public fixType As Drawing2D.InterpolationMode

    Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    ''' <summary>
    ''' Locks PictureBox1, the same object ThreadMethod and SizeReloadEvent lock, so a resize never
    ''' runs while a new image is being placed.
    ''' </summary>
    Private Sub PictureBox1_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        SyncLock PictureBox1
            Resize(sender, e)
        End SyncLock
    End Sub

    Friend WithEvents StatusBarPanel2 As PanelDrawing

    ''' <summary>
    ''' Runs when the form closes and at each start. A trimmed, non-empty address that is not
    ''' already in the list is added. When the list already holds limit entries, the new text
    ''' replaces the first item and the rest stay, so the count stays at 10: with A to J listed,
    ''' entering K gives K, B, C, ..., J.
    ''' </summary>
    Private Sub LeaveComboBox(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If ComboBox1.Text.Trim = "" Then Return
        If ComboBox1.Items.Contains(ComboBox1.Text.Trim) Then Return

        If ComboBox1.Items.Count = limit Then
            Dim NewArray(ComboBox1.Items.Count - 1) As String

            NewArray(0) = ComboBox1.Text.Trim
            For i As Integer = 1 To ComboBox1.Items.Count - 1
                NewArray(i) = ComboBox1.Items(i)
            Next
            ComboBox1.Items.Clear()
            ComboBox1.Items.AddRange(NewArray)

            Return
        End If

        ComboBox1.Items.Add(ComboBox1.Text)
        ComboBox1.MaxDropDownItems = limit
    End Sub

    ''' <summary>
    ''' Runs the section editor modally with the current section name. The editor's cs flag clears
    ''' the history, and its cSection becomes the active section. The history size is reread from
    ''' the "rireki" key.
    ''' </summary>
    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        Dim F4 As New Form4
        F4.Owner = Me

        'f4の親のフォームがトップモストのままだと判定されない
        Dim TopMostSave As Boolean = TopMost
        TopMost = False

        F4.beforesec = cSection.SectionName
        F4.ShowDialog(Me)

        If F4.cs Then
            ComboBox1.Items.Clear()
            F4.cs = False
        End If
        ' The ini value is converted implicitly to an Integer here, so the key must hold a number.
        ComboBox1.MaxDropDownItems = IniControl.GetIniKey("URL", "rireki", "Setting.ini")

        cSection = F4.cSection
        MessageControl.Clear()
        ReloadSetting()
        TopMost = TopMostSave

        F4.Dispose()
    End Sub

    ''' <summary>
    ''' Form4.Setting is called with the current section and this form; ReloadSetting then applies
    ''' whatever the section now holds.
    ''' </summary>
    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        Dim TopMostSave As Boolean = TopMost
        TopMost = False
        Form4.Setting(cSection, Me, False)
        ReloadSetting()
        TopMost = TopMostSave
    End Sub

    ''' <summary>
    ''' Pushes cSection into the UI: status icons, the Save flag, the window title, the section
    ''' recorded as current in Setting.ini, and the URL when UseURL is set.
    ''' </summary>
    Private Sub ReloadSetting()
        If cSection.Save Then
            StatusBarPanel3.Icon = SaveIcon
        Else
            StatusBarPanel3.Icon = Nothing
        End If

        If cSection.Wait Then
            StatusBarPanel6.Icon = WaitIcon
        Else
            StatusBarPanel6.Icon = Nothing
        End If

        ' Goes through the Save setter, so it also posts a start/stop message and may be refused
        ' when the section has no save folder.
        Save = cSection.Save
        Text = "ShortCapture   Section:" & cSection.SectionName
        IniControl.SetIniKey(cSection.SectionName, "CurrentSection", "Current", "Setting.ini")

        If cSection.UseURL Then ComboBox1.Text = cSection.URL
    End Sub

    ''' <summary>
    ''' Loads the current section and the form state from Setting.ini, fills the URL history and
    ''' starts the message queue.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not System.IO.File.Exists(IniControl.GetPath & "\Setting.ini") Then
            MsgBox("Setting.iniファイルが見つかりません", MsgBoxStyle.Critical)
            End
        End If

        '設定ファイルをロードしてフォーム初期化
        Dim CurrentSection As String = IniControl.GetIniKey("CurrentSection", "Current", "Setting.ini")
        ' The code treats "falid" from GetIniKey as a missing key: a current section without a
        ' Save key is taken as absent, and the first section name is used instead.
        If IniControl.GetIniKey(IniControl.GetIniKey("CurrentSection", "Current", "Setting.ini"), "Save", "Setting.ini") = "falid" Then
            CurrentSection = IniControl.GetSectionNames("Setting.ini")(0)
            MsgBox("iniファイルからカレントセクションが見つからなかったため、自動的に先頭のセクションが設定されました。", MsgBoxStyle.Information)
        End If
        cSection = New SettingProfile(CurrentSection)
        IniControl.SetIniKey(CurrentSection, "CurrentSection", "Current", "Setting.ini")
        IniControl.SetIniKey(Nothing, Nothing, Nothing, "Setting.ini")
        ReloadSetting()
        ' X and Y are stored as text and converted implicitly to the Point's integers.
        Dim l As New Point(IniControl.GetIniKey("Form", "X", "Setting.ini"), IniControl.GetIniKey("Form", "Y", "Setting.ini"))
        Me.Location = l

        ' Only the four preset values tick a menu item; any other stored value is still applied as
        ' the opacity.
        Dim d As Double = IniControl.GetIniKey("Form", "Opacity", "Setting.ini")
        If d = 1 Then
            MenuItem6.Checked = True
        ElseIf d = 0.75 Then
            MenuItem7.Checked = True
        ElseIf d = 0.5 Then
            MenuItem8.Checked = True
        ElseIf d = 0.25 Then
            MenuItem9.Checked = True
        End If
        Me.Opacity = d
        MenuItem27.Checked = IniControl.GetIniKey("Form", "OpMouse", "Setting.ini")
        OpacityValue = Opacity

        Save = cSection.Save
        If Save Then StatusBarPanel3.Icon = SaveIcon
        MenuItem11.Checked = Save
        ' With NumReset set, the file-name counter starts again from 0 instead of the section's
        ' stored Number.
        If Not cSection.NumReset Then Number = cSection.Number

        Dim TopmostBool As Boolean = IniControl.GetIniKey("Form", "Topmost", "Setting.ini")
        If TopmostBool = True Then MenuItem4.Checked = True
        Me.TopMost = TopmostBool

        '履歴にURL表示
        Dim al As New ArrayList(limit)
        Dim res As String
        ' History keys are the indexes 0 to limit - 1; empty and missing ("falid") entries are
        ' skipped, so the list keeps their order without gaps.
        For i As Integer = 0 To limit - 1
            res = IniControl.GetIniKey("URL", i, "Setting.ini").Trim
            If Not (res = "" Or res = "falid") Then
                al.Add(res)
            End If
        Next
        ComboBox1.Items.AddRange(al.ToArray)
        ComboBox1.MaxDropDownItems = IniControl.GetIniKey("URL", "rireki", "Setting.ini")

        MenuItem11.Checked = cSection.Save
        If MenuItem11.Checked Then StatusBarPanel3.Icon = SaveIcon

        If cSection.Wait Then
            StatusBarPanel6.Icon = WaitIcon
        Else
            StatusBarPanel6.Icon = Nothing
        End If
        Wreload = cSection.Wreload
        MTreload = cSection.Treload

        IniControl.SetIniKey(CurrentSection, "CurrentSection", "Current", "Setting.ini")

        LargeCheck = 1
        MessageControl.Clear()
        MessageControl.Start()
    End Sub

    'WinInetを使用する場合、次のコードの前に呼ぶ必要がある場合がある
    'dwReserved ReadOnly 1、オートダイヤルオプションをチェックする必要があります。エラーを返されます。

    '1. INTERNET_AUTO_DIAL_UNATTENDED 8
    '要求がオートダイヤル資格のためのチェックを必要とすることを指定します
    '都合上、失敗する。この値は最も適しています: 要求がオートダイヤルオプションの
    '設定に関係なく成功すること必要とします。
    '2. INTERNET_AUTO_DIAL_FORCE_UNATTENDED 4
    '要求がオートダイヤル資格の確認を必要とすることを指定します。ダイヤルパラメータが
    '中止されるエラーを返された場合、失敗する。
    '3. INTERNET_AUTO_DIAL_FORCE_ONLINE 1
    'ダイレクトなパラメータの資格チェックをスキップせずにオートダイヤルオプションの設
    '定に関わらず接続のためにダイヤルするオートダイヤルを指定します。

    '戻り値:
    'If InternetAttemptConnect returns ERROR_SUCCESS the connection attempt was
    'successful. Any other return value is an error code.
    '成功する場合のリターン値は0

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Central start/stop handler, run on every toggle of CheckBox1 and also called directly by
        ' StartTimer (from its worker thread) and from inside itself. Both directions first
        ' validate the address and connectivity. Checking starts either a scheduled wait or an
        ' immediate run; unchecking flips the run flags so the current timer stops itself.
        Dim t As New Thread(AddressOf StartTimer)
        Dim DoUserName As String
        Dim DoPassword As String
        Dim Timeout As Integer

        ComboBox1.Text = ComboBox1.Text.Trim
        LeaveComboBox(Nothing, Nothing)
        ' VB compares Nothing equal to the empty string, so an empty address box stops here.
        If ComboBox1.Text = Nothing Then
            Status1("アドレスが入力されていません")
            ' Unchecking raises this handler again; that nested call stops at the same
            ' empty-address test.
            CheckBox1.Checked = False
            Exit Sub
        End If

        If InternetAttemptConnect(0) <> 0 Then
            Status1("インターネットに接続されていません")
            CheckBox1.Checked = False
            Exit Sub
        End If

        ' The save folder is created on demand, including missing parent folders.
        If cSection.pass <> "" AndAlso Not System.IO.Directory.Exists(cSection.pass) Then System.IO.Directory.CreateDirectory(cSection.pass)

        Status2()

        Dim StopMulti As New StopMultiThread
        If CheckBox1.Checked Then
            TryTotal = 0
            DownTotal = 0
            Status2()
            'コントロールの無効化
            ComboBox1.Enabled = False
            MenuItem1.Enabled = False

            ' Traced from the initial state (Doing True, doing2 False, doint 1): the first start
            ' keeps Doing True; its stop, with doint then 2, sets Doing False and doing2 True. The
            ' next start then uses doing2 and its stop, with doint 3, sets doing2 False.
            If Doing = False Then
                doing2 = True
            Else
                If doing2 = False Then
                    Doing = True
                End If
            End If

            ' Scheduled start: the worker thread waits in StartTimer and later calls this handler
            ' again with UseStart False. The box stays checked and no download timer exists until
            ' then.
            If UseStart Then
                Status1(StartTime.ToString & " まで待機します")  '開始時刻を過ぎていないので
                StopTimer = False
                t.Start()
                t.IsBackground = True
                MenuItem13.Enabled = UseStart
                Exit Sub
            Else


                'URL解析
                StopMulti.URL = ComboBox1.Text

                Dim filename As String = StopMulti.URL.Split("/")(StopMulti.URL.Split("/").Length - 1)
                StopMulti.Name = filename
                If filename = "" Then
                    Status1("ファイルが見つかりません")
                    CheckBox1.Checked = False
                    ' Setting Checked to False has already run the stop branch through the event;
                    ' this direct call repeats it with doint unchanged, so the flags end up the
                    ' same.
                    CheckBox1_CheckedChanged(Nothing, Nothing)
                    Exit Sub
                End If

                Dim ex As String = System.IO.Path.GetExtension(filename)
                ' The lookup key is the lowercased extension without its dot, so ".JPG" reads key
                ' "jpg" in the Check section of BinaryCheck.ini.
                Dim BinaryString As String = IniControl.GetIniKey("Check", ex.ToLower.Replace(".", ""), "BinaryCheck.ini")
                If BinaryString = "falid" Then
                    Checkimage = False
                Else
                    Checkimage = True
                End If
                ' CheckArray is refreshed only when the section enables checking; ThreadMethod
                ' reads it only in that case too.
                If cSection.Check Then CheckArray = BinaryString.Split(",")

                StopMulti.ex = ex.ToLower

                DSize = True
                If Not DSize Then LargeCheck = 1
                If DSize Then         'イメージサイズは固定
                    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                Else
                    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                End If

                Show = cSection.Show
                EndWait = cSection.Wait

                Dim ImageFix As String = cSection.ImageFix
                ' Only these three names select a mode; any other name leaves fixType as it was,
                ' and FixBool False forces Default regardless.
                If ImageFix = "NearestNeighbor" Then
                    fixType = Drawing2D.InterpolationMode.NearestNeighbor
                ElseIf ImageFix = "Bilinear" Then
                    fixType = Drawing2D.InterpolationMode.Bilinear
                ElseIf ImageFix = "Bicubic" Then
                    fixType = Drawing2D.InterpolationMode.Bicubic
                End If

                If Not cSection.FixBool Then
                    fixType = Drawing2D.InterpolationMode.Default
                End If

            End If
        Else
            'コントロールの有効化
            ComboBox1.Enabled = True
            MenuItem1.Enabled = True
            ' A wait for the start time ends without starting.
            StopTimer = True

            ' Stop branch: the parity of doint (already advanced by the matching start) selects
            ' which flag to clear, so only the timer of the run just started sees its flag go
            ' False.
            If doint Mod 2 = 1 Then
                doing2 = False
                Doing = True
            Else
                Doing = False
                doing2 = True
            End If
            Status1(DateTime.Now.ToString & " に停止しました")
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            Exit Sub
        End If

        ' Tags this run's timer with the flag it must watch; doint is advanced below so the next
        ' start takes the other flag.
        If doint Mod 2 = 1 Then
            StopMulti.Chk = "doing"
        Else
            StopMulti.Chk = "doing2"
        End If

        ' The section timeout is passed as is, while the global one is multiplied by 1000: a
        ' global value of 30 becomes 30000.
        If cSection.UseTimeout Then
            Timeout = cSection.Timeout
        Else
            Timeout = GlobalSetting.Timeout * 1000
        End If

        ' Section credentials take priority; the global ones apply only when
        ' GlobalSetting.UseCheck is set.
        If cSection.UseUsername Then
            DoUserName = cSection.Username
        ElseIf GlobalSetting.UseCheck Then
            DoUserName = GlobalSetting.UserName
        End If

        If cSection.UsePassword Then
            DoPassword = cSection.Password
        ElseIf GlobalSetting.UseCheck Then
            DoPassword = GlobalSetting.Password
        End If

        '待機時間で読み込み時間をオーバーしたら読み込み中止
        If DoPassword = "" OrElse DoPassword = Nothing Then
            StopMulti.nav = New navWebForDotNET(StopMulti.URL, "", "", Timeout)
        Else
            StopMulti.nav = New navWebForDotNET(StopMulti.URL, DoUserName, DoPassword, Timeout)
        End If

        ' Download progress and failure are reported through these events and drawn on
        ' StatusBarPanel2.
        AddHandler StopMulti.nav.BlockDownloaded, AddressOf Navigate_ProgressingStep
        AddHandler StopMulti.nav.DownloadFailed, AddressOf Navigate_ProgressingFaild

        Status1(DateTime.Now.ToString & " 開始しました")
        ' The first tick comes after 100 ms, then one every reload seconds (5 gives 5000 ms). The
        ' timer is stored on StopMulti, its own state object, so ThreadMethod can dispose it.
        StopMulti.Timer = New System.Threading.Timer(AddressOf ThreadMethod, StopMulti, 100, 1000 * cSection.reload)
        doint += 1

        ' A fresh repeat-hash list for each run, sized from the section's Wreload.
        WaitArray = New WaitArrayList(cSection.Wreload)

        MessageControl.Start()

    End Sub

    ''' <summary>
    ''' One timer tick on a thread-pool thread. It exits early when its run's flag is cleared or the
    ''' download fails. Otherwise it shows the image, saves it, checks for repeats, enforces the end
    ''' time and counts a success. TryTotal counts every download attempt; DownTotal only ticks that
    ''' reach the end.
    ''' </summary>
    Private Sub ThreadMethod(ByVal state As Object)
        Dim bytesRead As Integer
        Dim StopMulti As StopMultiThread = CType(state, StopMultiThread)

        Dim NowTime As String = DateTime.Now.ToString

        CheckIcon()
        ' Each tick checks the flag its run was tagged with. The NullReferenceException is
        ' expected when an overlapping tick has already disposed the timer and set it to Nothing.
        Select Case StopMulti.Chk
            Case "doing"
                If Not Doing Then
                    Try
                        StopMulti.Timer.Dispose()
                        StopMulti.Timer = Nothing
                    Catch ex As NullReferenceException
                    End Try
                    Exit Sub
                End If
            Case "doing2"
                If doing2 = False Then
                    Try
                        StopMulti.Timer.Dispose()
                        StopMulti.Timer = Nothing
                    Catch ex As NullReferenceException
                    End Try
                    Exit Sub
                End If
        End Select

        StatusBarPanel2.Initalize()

        Dim TickTime As Date = Now

        Dim Binary() As Byte
        SyncLock ThreadLock
            ' TickTime is Now taken just before the lock, so this measures only the time spent
            ' waiting for ThreadLock. A tick that waited longer than one reload interval is
            ' dropped, which stops slow downloads from piling up.
            If CInt((Now - TickTime).TotalSeconds) > cSection.reload Then
                Exit Sub
            End If

            Try
                ' Readfile blocks until the whole file is read; any exception counts as one try,
                ' posts its message and ends the tick.
                Binary = StopMulti.nav.Readfile
                TryTotal += 1
                Status2()
                System.Threading.Interlocked.Increment(ThreadCount)
                System.Threading.Interlocked.Exchange(DoubleClickImage, Binary)
            Catch ex As Exception

                System.Threading.Interlocked.Increment(TryTotal)
                Status2()

                Status1(NowTime & " " & ex.Message)

                Exit Sub
            End Try
        End SyncLock

        ' An empty download counts as a try but not as a success.
        If Binary.Length = 0 Then
            Exit Sub
        End If

        ' Compares the pattern from its end with the download's end: for a pattern "1,2,3", 3 is
        ' checked against the last byte, 2 against the one before and 1 against the third from
        ' last. Any mismatch ends the tick without display, save or success count.
        If cSection.Check And Checkimage Then
            If Binary.Length <> 0 Then
                Dim i As Integer
                For j As Integer = CheckArray.Length - 1 To 0 Step -1
                    If CByte(CheckArray(j)) <> Binary(Binary.Length - 1 - i) Then
                        Status1(NowTime & " のイメージは破損しているため表示･保存しませんでした")
                        Status2()

                        Exit Sub
                    End If
                    i += 1
                Next
            End If
        End If

        ' Under the PictureBox1 lock, the bitmap is decoded, scaled by LargeCheck and shown.
        SyncLock PictureBox1
            If Show = False Then
                Dim Binp As Bitmap
                Dim g As Graphics

                Try
                    Binp = New Bitmap(New MemoryStream(Binary))

                    If Not LargeCheck = 1 Then
                        ' A 320x240 image at LargeCheck 1.5 is redrawn at 480x360 with the chosen
                        ' interpolation mode.
                        Dim wd As Integer = Binp.Width * LargeCheck
                        Dim hd As Integer = Binp.Height * LargeCheck

                        Dim NewBinp As New Bitmap(wd, hd)
                        g = Graphics.FromImage(NewBinp)
                        g.InterpolationMode = fixType
                        g.DrawImage(Binp, 0, 0, wd, hd)
                        Binp = NewBinp
                    End If

                    Dim addSize As Size = PictureBox1.Size
                    ' The window grows or shrinks by the difference between the bitmap and the
                    ' picture box, so the box ends up the bitmap's size.
                    Me.Width += Binp.Width - addSize.Width
                    Me.Height += Binp.Height - addSize.Height

                    ' The box gets its own copy because Binp is disposed in the Finally block.
                    PictureBox1.Image = New Bitmap(Binp)
                Catch ex As InvalidOperationException
                Catch ex As ArgumentException
                Finally
                    If Binp IsNot Nothing Then
                        Binp.Dispose()

                    End If
                    If g IsNot Nothing Then
                        g.Dispose()
                    End If
                End Try

            End If
        End SyncLock

        '保存
        If Save AndAlso Not DoWait Then

            Dim f As New FileNameReturnMode

            Dim uri As New System.Uri(StopMulti.URL)
            f.ErrorString = ""
            f.Extention = StopMulti.ex.Replace(".", "")
            f.FileName = StopMulti.Name
            ' Both counters are offered to the name pattern; FileNameClass reports through UsedNo
            ' and UsedTmpNo which ones it used, and only those are advanced below.
            f.No = GlobalSetting.Number
            f.Time = Microsoft.VisualBasic.DateAndTime.Now
            f.TimeStr = "n"
            f.TimeType = "n"
            f.URL = uri.Host
            f.tmpno = Number

            Dim fullpass As String = cSection.pass & "\" & FileNameClass.ForShowString(cSection.fileName, f)

            Dim lwfile As Integer
            ' CREATE_ALWAYS replaces any existing file with the same generated name.
            lwfile = CreateFile(fullpass, GENERIC_READ Or GENERIC_WRITE, FILE_SHARE_READ, 0, CREATE_ALWAYS, FILE_ATTRIBUTE_NORMAL, 0)
            If f.UsedNo Then
                System.Threading.Interlocked.Increment(GlobalSetting.Number)
            End If


            If f.UsedTmpNo Then
                System.Threading.Interlocked.Increment(Number)
            End If
            Dim r As Integer
            r = WriteFile(lwfile, Binary, Binary.Length, bytesRead, 0)
            ' WriteFile returns 0 on failure, including when the handle from CreateFile is not
            ' valid.
            If r = 0 Then
                Status1(NowTime & " 保存に失敗しました")
                ' TryTotal was already raised after the download, so a failed save counts as two
                ' tries and no success.
                System.Threading.Interlocked.Increment(TryTotal)
                Status2()
                CloseHandle(lwfile)
                Exit Sub
            End If

            CloseHandle(lwfile)
            Status2()
        End If

        If EndWait Then
            Dim md5 As New System.Security.Cryptography.MD5CryptoServiceProvider
            ' The 16-byte MD5 becomes a 32-character lowercase hex string: BitConverter gives
            ' pairs joined by "-", which are then removed.
            Dim HashStr As String = BitConverter.ToString(md5.ComputeHash(Binary)).ToLower.Replace("-", "")
            WaitArray.Add(HashStr)
            ' The hash is added first and WaitArray then asked about it. While IsHaveKey reports
            ' it, saving stays paused; the first tick where it does not resumes saving.
            If WaitArray.IsHaveKey(HashStr) Then
                If DoWait = False Then

                    Status1(DateTime.Now.ToString & " しばらく更新されていないので一時停止します")
                    DoWait = True
                    StatusBarPanel6.Icon = WaitingIcon
                    MenuItem15.Enabled = False
                End If
            Else
                If DoWait Then
                    DoWait = False
                    Status1(DateTime.Now.ToString & " 更新を確認しました")
                    StatusBarPanel6.Icon = WaitIcon
                    MenuItem15.Enabled = True
                End If
            End If

        End If

        ' Past the end time, unchecking the box runs the stop branch; Doing and UseEnd are then
        ' cleared, so the run and the schedule both end.
        If UseEnd AndAlso Now >= EndTime Then
            Status1(EndTime.ToString & " 終了時刻を過ぎたのでプロセスを停止しました")
            CheckBox1.Checked = False
            MenuItem1.Checked = False
            Doing = False
            UseEnd = False
            CheckIcon()
        End If

        ' Ticks may overlap here, so the count is raised under a lock.
        SyncLock lockobject
            DownTotal += 1
        End SyncLock
        Status2()

        GC.Collect()
    End Sub

    ''' <summary>
    ''' Progress bar range is the file length reported by the downloader; the value is the bytes
    ''' read so far.
    ''' </summary>
    Private Sub Navigate_ProgressingStep(ByVal sender As System.Object, ByVal e As DownloadStatus)
        StatusBarPanel2.Maximum = e.FileLength
        StatusBarPanel2.Value = e.Readed
    End Sub

    Private Sub Navigate_ProgressingFaild(ByVal sender As Object, ByVal e As DownloadStatus)
        StatusBarPanel2.Changecolor()
    End Sub

    'マルチスレッド対応の為作成し直し(ツールチップのwindow.formsクラスは内部的にC言語なため。要調査)
    Private Sub StatusDelegate(ByVal sender As StringControl, ByVal e As String)
        StatusBarPanel1.Text = e
    End Sub

    ''' <summary>
    ''' Skips when there is no image, when the box is under 50 px either way, or when the box's
    ''' bottom edge meets the status bar. Otherwise the image is rescaled to the box width and to
    ''' the box height minus the status bar's: a 320x260 box with a 22 px status bar gives 320x238.
    ''' </summary>
    Private Sub Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender Is Nothing Then Exit Sub
        Dim s As Size
        Dim PB As PictureBox = CType(sender, PictureBox)

        If PB.Image Is Nothing Then Exit Sub
        If PB.Height < 50 Or PB.Width < 50 Then
            Exit Sub
        End If
        If PB.Height + PB.Location.Y = StatusBar1.Location.Y Then Exit Sub

        s.Height = PB.Height - StatusBar1.Height
        s.Width = PB.Width
        PB.Image = New Bitmap(PB.Image, s)
    End Sub

    ''' <summary>
    ''' Shows "successes / tries" in the second panel.
    ''' </summary>
    Private Sub Status2()
        StatusBarPanel2.Text = DownTotal & " / " & TryTotal
    End Sub

    ''' <summary>
    ''' Writes form state and URL history to Setting.ini. Negative coordinates are stored as 0. With
    ''' an empty history the method returns before recording the current section.
    ''' </summary>
    Private Sub FormClosingFunction()
        If Location.X < 0 Then
            IniControl.SetIniKey(0, "Form", "X", "Setting.ini")
        Else
            IniControl.SetIniKey(Me.Location.X, "Form", "X", "Setting.ini")
        End If

        If Location.Y < 0 Then
            IniControl.SetIniKey(0, "Form", "Y", "Setting.ini")
        Else
            IniControl.SetIniKey(Me.Location.Y, "Form", "Y", "Setting.ini")
        End If

        IniControl.SetIniKey(OpacityValue, "Form", "Opacity", "Setting.ini")
        IniControl.SetIniKey(MenuItem27.Checked, "Form", "OpMouse", "Setting.ini")

        IniControl.SetIniKey(TopMost, "Form", "Topmost", "Setting.ini")

        If ComboBox1.Items.Count = 0 Then
            Exit Sub
        End If
        'write history
        For i As Integer = 0 To ComboBox1.Items.Count - 1
           IniControl.SetIniKey(ComboBox1.Items(i), "URL", i, "Setting.ini")
        Next
        IniControl.SetIniKey(cSection.SectionName, "CurrentSection", "Current", "Setting.ini")
    End Sub

    ''' <summary>
    ''' End terminates the process right after the settings are written.
    ''' </summary>
    Private Sub Form1_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Me.Dispose()
        FormClosingFunction()
        End
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.Close()
        Form1_Closed(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Deletes every file directly in the save folder, updating the progress panel and pumping
    ''' messages after each one. Subfolders are left alone.
    ''' </summary>
    Private Sub MenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem28.Click
        Dim re As MsgBoxResult = MsgBox("保存先ディレクトリ(" & cSection.pass & ")の全てのファイルを完全に削除します。よろしいですか？(サブディレクトリとその中のファイルは削除されません)", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo)
        If re = MsgBoxResult.Yes Then
            StatusBarPanel2.Text = ""
            StatusBarPanel2.Initalize()
            StatusBarPanel2.Minimum = 0

            ' Exact-string guard: these three paths are refused without deleting anything.
            Select Case cSection.pass
                Case "C:\", "C:\WINDOWS", IniControl.GetPath
                    Exit Sub
            End Select

            Dim dr As New System.IO.DirectoryInfo(cSection.pass)

            Dim f() As System.IO.FileInfo = dr.GetFiles
            ' Kept at least 1 so the progress range stays valid when the folder is empty.
            StatusBarPanel2.Maximum = Math.Max(f.Length, 1)

            For i As Integer = 0 To f.Length - 1
                f(i).Delete()
                StatusBarPanel2.Text = i + 1 & " / " & f.Length
                StatusBarPanel2.Value += 1
                Application.DoEvents()
            Next

            StatusBarPanel2.Value = StatusBarPanel2.Minimum
            StatusBarPanel2.Text = "Done!"
            MsgBox("削除しました", MsgBoxStyle.Information)

        End If
    End Sub

    Private Function QuestionEx(ByVal str As String) As String
        '拡張子が書かれているかを確認（ファイル名の文字列をピリオドで区切り、& とファイル名とで配列が２つあるなら拡張子が書かれている）
        '書かれていない場合は未知の拡張子の時に対応している

        Dim filenameAndEx As String = str.Split("/")(str.Split("/").Length - 1)
        Dim ext As String
        If filenameAndEx.Split(".").Length = 2 Then
            ext = "/"
        End If

        '続いてフォームを表示して拡張子を入力してもらう
        Dim exOrCancel As String = InputBox("インデックスを参照しているため拡張子を取得できません。" & vbCr & "拡張子を入力してください:")
        If exOrCancel = Nothing Then Return ""

        InputEx = exOrCancel
        Dim index As String = "."
        If exOrCancel.Chars(0) = "." Then index = Nothing

        '最後にURLにインデックスを追加する
        Return str & ext & "index" & index & exOrCancel
    End Function

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        MsgBox("ShortCapture v1.0")
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        If MenuItem4.Checked Then
            Me.TopMost = False
            MenuItem4.Checked = False
        Else
            Me.TopMost = True
            MenuItem4.Checked = True
        End If
    End Sub

    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        If MenuItem27.Checked Then
            MenuItem27.Checked = False
        Else
            MenuItem27.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' With MenuItem27 checked, the window is fully opaque while active; Deactivate always returns
    ''' to OpacityValue.
    ''' </summary>
    Private Sub Form1_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If MenuItem27.Checked Then
            Opacity = 1
        Else
            Opacity = OpacityValue
        End If
    End Sub

    Private Sub Form1_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Opacity = OpacityValue
    End Sub

    ''' <summary>
    ''' Opacity presets: each one sets the opacity, stores it in OpacityValue and ticks only its own
    ''' item.
    ''' </summary>
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Me.Opacity = 1
        OpacityValue = Opacity
        MenuItem6.Checked = True
        MenuItem7.Checked = False
        MenuItem8.Checked = False
        MenuItem9.Checked = False
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Me.Opacity = 0.75
        OpacityValue = Opacity
        MenuItem6.Checked = False
        MenuItem7.Checked = True
        MenuItem8.Checked = False
        MenuItem9.Checked = False
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Me.Opacity = 0.5
        OpacityValue = Opacity
        MenuItem6.Checked = False
        MenuItem7.Checked = False
        MenuItem8.Checked = True
        MenuItem9.Checked = False
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Me.Opacity = 0.25
        OpacityValue = Opacity
        MenuItem6.Checked = False
        MenuItem7.Checked = False
        MenuItem8.Checked = False
        MenuItem9.Checked = True
    End Sub

    ''' <summary>
    ''' Toggles saving through the Save setter; the start branch stops when the setter refuses.
    ''' </summary>
    Private Sub StatusBar1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusBar1.DoubleClick
        If Save = False Then
            Save = True
            ' Without a save folder the setter refuses.
            If Not Save Then Exit Sub
            If cSection.Wait Then EndWait = True

            StatusBarPanel3.Icon = SaveIcon
            Status1(DateTime.Now.ToString & " 保存プロセスを開始しました")
            MenuItem11.Checked = False
        Else
            Save = False
            If cSection.Wait Then EndWait = False

            StatusBarPanel3.Icon = Nothing
            Status1(DateTime.Now.ToString & " 保存プロセスを停止しました")
            MenuItem11.Checked = True
        End If
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        StatusBar1_DoubleClick(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Shows the end time when one is scheduled; otherwise shows the try and success counts with
    ''' Percent.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If UseEnd Then
            ToolTip1.SetToolTip(PictureBox1, "終了時刻:" & EndTime.ToString)
            Exit Sub
        End If

        ToolTip1.SetToolTip(PictureBox1, "トライ回数:" & TryTotal & " 成功回数:" & DownTotal & " (" & Percent & "%)")

    End Sub

    Private Sub Status1(ByVal ShowStr As String)
        MessageControl.Add(ShowStr)
    End Sub

    ''' <summary>
    ''' Blocks the calling thread for five seconds before clearing the message panel.
    ''' </summary>
    Friend Sub ClearText()
        System.Threading.Thread.Sleep(5000)
        StatusBarPanel1.Text = ""
    End Sub

    ''' <summary>
    ''' Pads to five digits: 7 gives "00007", 123 gives "00123", and 123456 stays "123456".
    ''' </summary>
    Private Function NumberString(ByVal number As Integer) As String
        If number <= 9 Then
            Return "0000" & number
        ElseIf number <= 99 Then
            Return "000" & number
        ElseIf number <= 999 Then
            Return "00" & number
        ElseIf number <= 9999 Then
            Return "0" & number
        Else
            Return number.ToString
        End If
    End Function

    ''' <summary>
    ''' Runs on its own thread and polls once a second. Clearing UseStart (MenuItem13) ends the wait
    ''' early and starts at once; StopTimer, set by unchecking the box, abandons it. UseStart is
    ''' cleared before calling the handler so it takes the immediate-start path.
    ''' </summary>
    Private Sub StartTimer()
        While Now <= StartTime
            System.Threading.Thread.Sleep(1000)
            If Not UseStart Then Exit While
            If StopTimer Then Exit Sub
        End While

        UseStart = False
        CheckBox1_CheckedChanged(CheckBox1, Nothing)
        CheckIcon()
        Status1(DateTime.Now.ToString & " タイマーにより開始します")

    End Sub

    ''' <summary>
    ''' Schedule dialog: pickers 1 and 3 supply the dates and 2 and 4 the times. An unset time
    ''' (Nothing, the default Date) is shown as now.
    ''' </summary>
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        Dim F3 As New Form3
        F3.Owner = Me
        F3.CheckBox1.Checked = UseStart
        F3.CheckBox2.Checked = UseEnd
        If StartTime = Nothing Then
            F3.DateTimePicker1.Value = Now
            F3.DateTimePicker2.Value = Now
        Else
            F3.DateTimePicker1.Value = StartTime
            F3.DateTimePicker2.Value = StartTime
        End If

        If EndTime = Nothing Then
            F3.DateTimePicker3.Value = Now
            F3.DateTimePicker4.Value = Now
        Else
            F3.DateTimePicker3.Value = EndTime
            F3.DateTimePicker4.Value = EndTime
        End If

        If F3.ShowDialog(Me) = DialogResult.OK Then
            StartTime = PlusDateP(F3.DateTimePicker1, F3.DateTimePicker2)
            EndTime = PlusDateP(F3.DateTimePicker3, F3.DateTimePicker4)
            UseStart = F3.CheckBox1.Checked
            UseEnd = F3.CheckBox2.Checked
        End If

        CheckIcon()
    End Sub

    ''' <summary>
    ''' Combines the date part of the first picker with the hour, minute and second of the second;
    ''' milliseconds are dropped.
    ''' </summary>
    Private Function PlusDateP(ByVal d1 As DateTimePicker, ByVal d2 As DateTimePicker) As Date
        Return New Date(d1.Value.Year, d1.Value.Month, d1.Value.Day, d2.Value.Hour, d2.Value.Minute, d2.Value.Second)
    End Function

    ''' <summary>
    ''' Syncs the start/end panel icons and the cancel-schedule menu items with UseStart and UseEnd.
    ''' </summary>
    Sub CheckIcon()
        If UseStart Then
            StatusBarPanel4.Icon = ts
        Else
            StatusBarPanel4.Icon = Nothing
        End If

        If UseEnd Then
            StatusBarPanel5.Icon = es
        Else
            StatusBarPanel5.Icon = Nothing
        End If

        MenuItem13.Enabled = UseStart
        MenuItem14.Enabled = UseEnd

    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        UseStart = False
        CheckIcon()
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        UseEnd = False
        CheckIcon()
    End Sub

    ''' <summary>
    ''' Pauses saving until a new image arrives; only the repeat check in ThreadMethod clears
    ''' DoWait, and only while EndWait is set.
    ''' </summary>
    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        DoWait = True
        MenuItem15.Enabled = False
        Status1(DateTime.Now.ToString & " イメージが更新されるまで待機します")
    End Sub

    Private Sub ContextMenu1_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup
        CheckIcon()
        ' The pause item is offered only while EndWait is on, the only case in which the pause can
        ' end by itself.
        If EndWait Then MenuItem15.Enabled = True Else MenuItem15.Enabled = False
        MenuItem11.Checked = Save
    End Sub

    Private Sub StatusBar1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles StatusBar1.MouseMove
        Dim str As String = StatusBarPanel1.Text
        Dim r As String = "更新間隔:" & cSection.reload & "秒"
        Dim Check As String
        If cSection.Check Then Check = "破損チェックあり" Else Check = "破損チェックなし"
        Dim iFix As String
        If cSection.FixBool Then
            iFix = "補間あり(" & cSection.ImageFix & ")"
        Else
            iFix = "補間なし"
        End If

        ' Tooltip shows the save folder, the section, the current message, the reload interval and
        ' the check and interpolation settings.
        ToolTip1.SetToolTip(StatusBar1, cSection.pass & vbLf & "Section: " & cSection.SectionName & vbCr & str & vbCr & r & "  " & Check & "  " & iFix)
    End Sub

    ''' <summary>
    ''' Minimizes to the tray and starts a second timer that refreshes the tray icon every reload
    ''' seconds until running goes False.
    ''' </summary>
    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        Me.WindowState = FormWindowState.Minimized
        Me.ShowInTaskbar = False
        NotifyIcon1.Visible = True
        running = True

        Dim ss As New StopMultiThread
        ss.Timer = New System.Threading.Timer(AddressOf Service_Notify, ss, 10, 1000 * cSection.reload)
    End Sub

    Private Sub NotifyIcon1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseMove
        Try
            Dim str As String = StatusBarPanel1.Text
            Dim s As String
            If UseEnd Then
                s = EndTime.ToString
            Else
                ' With no tries yet, the division is a floating 0/0 and shows NaN instead of
                ' throwing.
                s = "トライ回数:" & TryTotal & " 成功回数:" & DownTotal & " (" & Math.Round(DownTotal / TryTotal * 100, 1) & ")"
            End If
            NotifyIcon1.Text = str & vbCr & s
        Catch ex As ArgumentException
        End Try
    End Sub

    Private Sub NotifyIcon1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDown
        Me.ShowInTaskbar = True
        NotifyIcon1.Visible = False
        Me.WindowState = FormWindowState.Normal
        Me.Activate()
        ' The tray timer sees running False at its next tick and disposes itself.
        running = False
    End Sub

    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        System.Diagnostics.Process.Start("EXPLORER.EXE", "/root,""" & cSection.pass & """")
    End Sub

    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        SizeReloadEvent(1.5)
    End Sub

    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        SizeReloadEvent(1)
    End Sub

    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        SizeReloadEvent(0.75)
    End Sub

    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        SizeReloadEvent(0.5)
    End Sub

    ''' <summary>
    ''' Resizes the window by the ratio of the new scale to the current one: at 1 going to 1.5, a
    ''' 320x240 box gives 480x360 and the window grows by 160x120. LargeCheck is updated last, so
    ''' the next image is drawn at the new scale.
    ''' </summary>
    Private Sub SizeReloadEvent(ByVal Size As Double)
        SyncLock PictureBox1
            Dim i As Double = Size / LargeCheck
            Dim s As Size = PictureBox1.Size
            Dim h As Integer = s.Height * i
            Dim x As Integer = s.Width * i

            Me.Height = Me.Height + (h - s.Height)
            Me.Width = Me.Width + (x - s.Width)

            LargeCheck = Size
        End SyncLock
    End Sub

    Private Sub MenuItem18_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Popup
        MenuItem19.Checked = False
        MenuItem20.Checked = False
        MenuItem21.Checked = False
        MenuItem22.Checked = False

        ' The exact comparisons hold because LargeCheck only takes these same literals or 1.
        Select Case LargeCheck
            Case 1.5
                MenuItem19.Checked = True
            Case 1
                MenuItem20.Checked = True
            Case 0.75
                MenuItem21.Checked = True
            Case 0.5
                MenuItem22.Checked = True
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the section submenu from Setting.ini each time it is selected, ticking the active
    ''' section.
    ''' </summary>
    Private Sub MenuItem23_Select(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Select
        Dim str As String() = IniControl.GetSectionNames("Setting.ini")
        MenuItem23.MenuItems.Clear()

        For Each s As String In str
            If s = cSection.SectionName Then
                Dim m As MenuItem = MenuItem23.MenuItems.Add(s, AddressOf Section_Click)
                m.Checked = True
            Else
                MenuItem23.MenuItems.Add(s, AddressOf Section_Click)
            End If

        Next
    End Sub

    Private Sub Section_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Status1(DateTime.Now.ToString & " Changing... " & cSection.SectionName & " -> " & CType(sender, MenuItem).Text)
        Dim sectionString As String = CType(sender, MenuItem).Text
        ' A running capture is stopped, switched and restarted, so the new section's settings are
        ' used by a fresh timer.
        If CheckBox1.Checked = True Then
            CheckBox1.Checked = False
            cSection = New SettingProfile(sectionString)
            ReloadSetting()
            CheckBox1.Checked = True
            Exit Sub
        Else
            cSection = New SettingProfile(sectionString)
            ReloadSetting()
        End If

    End Sub

    Private Sub Service_Notify(ByVal ob As Object)
        If Not running Then
            CType(ob, StopMultiThread).Timer.Dispose()
            CType(ob, StopMultiThread).Timer = Nothing
            Exit Sub
        End If

        ' Tray icon priority: paused wait, then saving, then the plain application icon.
        If DoWait And CheckBox1.Checked Then
            NotifyIcon1.Icon = WaitIcon
        ElseIf Save And CheckBox1.Checked Then
            NotifyIcon1.Icon = SaveIcon
        Else
            NotifyIcon1.Icon = AppIcon
        End If

    End Sub

    ''' <summary>
    ''' Either count at 0 gives 0; otherwise the success rate to one decimal, for example 3 of 4
    ''' gives 75.
    ''' </summary>
    Private Sub GetPercent()
        If TryTotal = 0 Or DownTotal = 0 Then
            Percent = 0
            Exit Sub
        End If
        Percent = Math.Round(DownTotal / TryTotal * 100, 1)
    End Sub

    ''' <summary>
    ''' Quick save writes the last downloaded bytes to GlobalSetting.QuickPass. The file is named
    ''' after the current time with ":" and "/" replaced by "-" and has no extension, so two saves
    ''' in the same second write to the same file.
    ''' </summary>
    Private Sub PictureBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        Dim B() As Byte = DoubleClickImage
        If B Is Nothing Then Exit Sub

        Dim fs As New System.IO.FileStream(GlobalSetting.QuickPass & "\" & DateAndTime.Now.ToString.Replace(":", "-").Replace("/", "-"), FileMode.Create)
        fs.Write(B, 0, B.Length)
        Status1(DateAndTime.Now.ToString & "イメージをクイック保存しました")
        fs.Close()
    End Sub

    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        System.Windows.Forms.Clipboard.SetDataObject(ComboBox1.Text, True)
        Status1("URLをクリップボードにコピーしました")
    End Sub

    Private Sub Form1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        ' The URL copy menu only appears on right click while the address box is disabled, that
        ' is, while running. A disabled box gets no mouse events: the form gets them.
        If ComboBox1.Enabled = False And e.Button = Windows.Forms.MouseButtons.Right And ComboBox1.Bounds.Contains(e.Location) Then
            ContextMenu2.Show(Me, New Point(e.X, e.Y))
        End If
    End Sub
End Class

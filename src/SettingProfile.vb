''' <summary>
''' Exposes one named section of Setting.ini as typed properties, with every getter reading its key
''' through gi and every setter writing it back through si at once, so the file is the only store
''' and the object caches no values. Several getters treat the string "falid" as an unset key, and
''' some of them write a default back when they meet it. The section-name constructor records
''' whether the section already has a Check key, fills in Showhtml and reads Ver, which on a section
''' lacking Ver stamps version 3 and rebuilds the file-name template through pvUpdate. Username and
''' Password are kept as Base64 text made by Encode and read back through Decode. CopyClass,
''' SettingListViewItem and the parameterless constructor all build on the same property access.
''' </summary>
Public Class SettingProfile
    'Sectionに使われる
    'プライベート変数
    Public SectionName As String
    ''' <summary>
    ''' True when the section already held a Check key at construction, False when that key read as
    ''' "falid".
    ''' </summary>
    Public found As Boolean
    ' プロパティ
    Public Property reload() As Integer
        Get
            ' CInt converts the raw text, so an unset ("falid") or non-numeric value throws
            ' InvalidCastException here instead of falling back to a default.
            Return CInt(gi("reload"))
        End Get
        Set(ByVal Value As Integer)
            si(CStr(Value), "reload")
        End Set
    End Property
    Public Property pass() As String
        Get
            Return gi("Pass")
        End Get
        Set(ByVal Value As String)
            si(Value, "Pass")
        End Set
    End Property
    Public Property Check() As Boolean
        Get
            ' CBool parses the text that CStr(Boolean) wrote, such as "True" or "False"; there is
            ' no "falid" check, so an unset key throws.
            Return CBool(gi("Check"))
        End Get
        Set(ByVal Value As Boolean)
            si(CStr(Value), "Check")
        End Set
    End Property
    Public Property Save() As Boolean
        Get
            Return CBool(gi("Save"))
        End Get
        Set(ByVal Value As Boolean)
            si(CStr(Value), "Save")
        End Set
    End Property
    Public Property Docking() As Boolean
        Get
            Return CBool(gi("Docking"))
        End Get
        Set(ByVal Value As Boolean)
            si(CStr(Value), "Docking")
        End Set
    End Property
    Public Property DHeight() As Integer
        Get
            Return CInt(gi("DHeight"))
        End Get
        Set(ByVal Value As Integer)
            si(CStr(Value), "DHeight")
        End Set
    End Property
    Public Property DWidth() As Integer
        Get
            Return CInt(gi("DWidth"))
        End Get
        Set(ByVal Value As Integer)
            si(CStr(Value), "DWidth")
        End Set
    End Property
    Public Property Show() As Boolean
        Get
            Return CBool(gi("Show"))
        End Get
        Set(ByVal Value As Boolean)
            si(CStr(Value), "Show")
        End Set
    End Property
    Public Property Wait() As Boolean
        Get
            Return CBool(gi("Wait"))
        End Get
        Set(ByVal Value As Boolean)
            si(CStr(Value), "Wait")
        End Set
    End Property
    Public Property Wreload() As Integer
        Get
            Return CInt(gi("Wreload"))
        End Get
        Set(ByVal Value As Integer)
            si(CStr(Value), "Wreload")
        End Set
    End Property
    Public Property Treload() As Integer
        Get
            Return CInt(gi("Treload"))
        End Get
        Set(ByVal Value As Integer)
            si(CStr(Value), "Treload")
        End Set
    End Property
    'ファイル名にするstring
    Public Property fileName() As String
        Get
            ' An unset Name key is written back as empty, so later reads see "" instead of the
            ' marker.
            Dim str As String = gi("Name")
            If str = "falid" Then
                si("", "Name")
                Return ""
            Else
                Return str
            End If
        End Get
        Set(ByVal Value As String)
            si(Value, "Name")
        End Set
    End Property
    Public Property fileString() As String
        Get
            Return gi("String")
        End Get
        Set(ByVal Value As String)
            si(Value, "String")
        End Set
    End Property
    Public Property StringUse() As Boolean
        Get
            ' An unset Use key yields False without writing anything, unlike UseUsername, which
            ' stores its default.
            Dim str As String = gi("Use")
            If str = "falid" Then
                Return False
            Else
                Return CBool(gi("Use"))
            End If
        End Get
        Set(ByVal Value As Boolean)
            si(CStr(Value), "Use")
        End Set
    End Property
    Public Property Number() As Integer
        Get
            Return CInt(gi("Number"))
        End Get
        Set(ByVal Value As Integer)
            si(CStr(Value), "Number")
        End Set
    End Property
    Public Property NumReset() As Boolean
        Get
            ' The key is read once; an unset NumReset reads as False and leaves the file
            ' unchanged.
            Dim str As String = gi("NumReset")
            If str = "falid" Then
                Return False
            Else
                Return CBool(str)
            End If
        End Get
        Set(ByVal Value As Boolean)
            si(CStr(Value), "NumReset")
        End Set
    End Property
    Public Property ImageFix() As String
        Get
            Return gi("ImageFix")
        End Get
        Set(ByVal Value As String)
            si(Value, "ImageFix")
        End Set
    End Property
    Public Property FixBool() As Boolean
        Get
            Return CBool(gi("FixBool"))
        End Get
        Set(ByVal Value As Boolean)
            si(CStr(Value), "FixBool")
        End Set
    End Property
    Public Property Showhtml() As Boolean
        Get
            Return CBool(gi("Showhtml"))
        End Get
        Set(ByVal Value As Boolean)
            si(CStr(Value), "Showhtml")
        End Set
    End Property
    Public Property UseUsername() As Boolean
        Get
            ' An unset key is stored as Boolean.FalseString, so the next read parses normally
            ' through CBool.
            Dim tmp As String = gi("UseUsername")
            If tmp = "falid" Then
                si(Boolean.FalseString, "UseUsername")
                Return False
            Else
                Return CBool(tmp)
            End If
        End Get
        Set(ByVal Value As Boolean)
            si(CStr(Value), "UseUsername")
        End Set
    End Property
    Public Property Username() As String
        Get
            ' The stored text is Encode output; an unset key is replaced with an empty string, and
            ' Decode maps an empty stored value back to "".
            Dim tmp As String = gi("Username")
            If tmp = "falid" Then
                si("", "Username")
                Return ""
            Else
                Return Decode(tmp)
            End If
        End Get
        Set(ByVal Value As String)
            ' Encode returns "" for an empty or Nothing name, so clearing the property stores an
            ' empty value.
            si(Encode(Value), "Username")
        End Set
    End Property
    Public Property UsePassword() As Boolean
        Get
            Dim tmp As String = gi("UsePassword")
            If tmp = "falid" Then
                si(Boolean.FalseString, "UsePassword")
                Return False
            Else
                Return CBool(tmp)
            End If
        End Get
        Set(ByVal Value As Boolean)
            si(CStr(Value), "UsePassword")
        End Set
    End Property
    Public Property Password() As String
        Get
            ' Decoded on every read and encoded with a fresh random vector on every write, so
            ' setting the same password twice stores different text.
            Dim tmp As String = gi("Password")
            If tmp = "falid" Then
                si("", "Password")
                Return ""
            Else
                Return Decode(tmp)
            End If
        End Get
        Set(ByVal Value As String)
            si(Encode(Value), "Password")
        End Set
    End Property
    Public Property UseTimeout() As Boolean
        Get
            Dim tmp As String = gi("UseTimeout")
            If tmp = "falid" Then
                si(Boolean.FalseString, "UseTimeout")
                Return False
            Else
                Return CBool(tmp)
            End If
        End Get
        Set(ByVal Value As Boolean)
            si(CStr(Value), "UseTimeout")
        End Set
    End Property
    Public Property Timeout() As Integer
        Get
            Dim tmp As String = gi("Timeout")
            If tmp = "falid" Then
                ' An unset Timeout is filled with 5 * 60 * 1000 = 300000, the same value
                ' Initialize writes.
                si(CStr(5 * 60 * 1000), "Timeout")
                Return 5 * 60 * 1000
            Else
                Return CInt(tmp)
            End If
        End Get
        Set(ByVal Value As Integer)
            si(CStr(Value), "Timeout")
        End Set
    End Property
    Public Property UseURL() As Boolean
        Get
            Dim tmp As String = gi("UseURL")
            If tmp = "falid" Then
                si(Boolean.FalseString, "UseURL")
                Return False
            Else
                Return CBool(tmp)
            End If
        End Get
        Set(ByVal Value As Boolean)
            si(CStr(Value), "UseURL")
        End Set
    End Property
    Public Property URL() As String
        Get
            Dim tmp As String = gi("URL")
            ' An unset URL is stored as an empty string and returned as "".
            If tmp = "falid" Then
                si("", "URL")
                Return ""
            Else
                Return tmp
            End If
        End Get
        Set(ByVal Value As String)
            si(Value, "URL")
        End Set
    End Property
    Public Property Ver() As Single
        Get
            Dim tmp As String = gi("Ver")
            ' A section with no Ver key is stamped 3 and has its file-name template rebuilt once
            ' by pvUpdate; after that the key exists and this branch is not taken again.
            If tmp = "falid" Then
                si(CStr(3.0R), "Ver")
                pvUpdate()
                Return 3
            Else
                Return CSng(tmp)
            End If
        End Get
        Set(ByVal Value As Single)
            si(CStr(Value), "Ver")
        End Set
    End Property
    'Constructor
    ' Sectionに追加する　File無向の設定
    'プロパティでDivideして設定を変える
    Public Sub New(ByVal SectionName As String)
        ' Opens an existing or new section by name; construction itself writes to Setting.ini,
        ' because Showhtml is always written and Ver may be.
        Me.SectionName = SectionName
        ' Check serves as the marker of an existing section: a section with no Check key sets
        ' found to False.
        If (gi("Check") = "falid") Then
            found = False
        Else
            found = True
        End If
        ' Showhtml defaults to True when unset; when set, its own value is written back unchanged.
        If (gi("Showhtml") = "falid") Then
            Showhtml = True
        Else
            Showhtml = CBool(gi("Showhtml"))
        End If
        ' The Ver getter is read for its side effect of upgrading a section that has no Ver key.
        Dim version As Single = Me.Ver
    End Sub
    Public Sub New()
        ' Writes every default through the setters, so the values land in Setting.ini under the
        ' current SectionName.
        Initialize()
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub Initialize()
        ' Resets 24 keys to defaults; fileString, StringUse, NumReset and Ver keep whatever the
        ' section already holds.
        Check = False
        ' The save folder is the Files subfolder of the path that IniControl.GetPath returns.
        pass = IniControl.GetPath() + "\Files"
        reload = 3
        Save = True
        Docking = False
        DHeight = 0
        DWidth = 0
        Show = False
        Wait = False
        fileName = "<time_F>.<ex>"
        Number = 0
        ImageFix = "Bilinear"
        FixBool = False
        Showhtml = True
        UsePassword = False
        Username = ""
        UseTimeout = False
        UseURL = False
        UseUsername = False
        Password = ""
        URL = ""
        Timeout = 300000
        Wreload = 7
        Treload = 14
    End Sub
    ''' <summary>
    ''' Rebuilds the Name template from older keys: a Name of "1" becomes a time-stamped template,
    ''' otherwise NumReset chooses "&lt;tmpno&gt;" or "&lt;no&gt;", each prefixed by fileString when
    ''' StringUse is True. For example, Name "5", NumReset False, Use True and String "cap" give
    ''' "cap&lt;no&gt;.&lt;ex&gt;".
    ''' </summary>
    Private Sub pvUpdate()
        Dim Str As String
        ' When StringUse is False, Str stays Nothing and the concatenations below add no prefix.
        If StringUse = False Then
        Else
            Str = fileString
        End If
        ' The fileName getter may itself write "" for an unset Name, which then falls through to
        ' the NumReset branches.
        If fileName = "1" Then
            fileName = Str & "<time_F>.<ex>"
        ElseIf NumReset = True Then
            fileName = Str & "<tmpno>.<ex>"
        Else
            fileName = Str & "<no>.<ex>"
        End If


    End Sub
    'ListViewItem用
    Public Function SettingListViewItem() As GlacialComponents.Controls.GLItem
        ' Builds a row of seven subitems: the section name, a two-line description, and icons 0 to
        ' 4 placed in subitems 2 to 6 according to the flags.
        Dim ListItem As New GlacialComponents.Controls.GLItem
        Dim Second As String
        ' FileNameClass.ForShowString in ForSettingShow mode turns the stored template into its
        ' display form.
        Dim str As String = FileNameClass.ForShowString(fileName, FileNameReturnMode.ForSettingShow)
        ' The description shows the path, then on a new line the reload interval and the file
        ' name, adding the interpolation mode only when FixBool is True and the URL only when
        ' UseURL is True.
        Second = "保存先パス:" & Me.pass & vbCr & vbLf & "更新間隔" & Me.reload & "秒  " _
            & "ファイル名: " & str & "   " & IIf(Me.FixBool = True, Me.ImageFix & "で補間  ", "") & IIf(Me.UseURL = True, Me.URL, "")
        ListItem.SubItems(0).Text = Me.SectionName
        ListItem.SubItems(1).Text = Second
        If Me.Save = True Then
            ListItem.SubItems(2).ImageIndex = 0
        End If
        If Me.Check = True Then
            ListItem.SubItems(3).ImageIndex = 1
        End If
        If Me.Wait = True Then
            ListItem.SubItems(4).ImageIndex = 2
        End If
        ' Icon 3 marks the inverse case: it appears when Show is False.
        If Me.Show = False Then
            ListItem.SubItems(5).ImageIndex = 3
        End If
        ' A single icon, 4, covers either credential flag being on.
        If Me.UseUsername = True Or Me.UsePassword = True Then
            ListItem.SubItems(6).ImageIndex = 4
        End If
        Return ListItem
    End Function
    Public Function CopyClass(ByVal SectionName As String) As SettingProfile
        ' Every assignment below is an ini write to the new section, and all 28 properties are
        ' copied, so the target ends with the source's values; each value passes through the
        ' getters, so unset keys arrive in their defaulted form.
        Dim tmp As New SettingProfile(SectionName)
        tmp.Initialize()
        tmp.Check = Me.Check
        tmp.DHeight = Me.DHeight
        tmp.Docking = Me.Docking
        tmp.DWidth = Me.DWidth
        tmp.fileName = Me.fileName
        tmp.fileString = Me.fileString
        tmp.Number = Me.Number
        tmp.NumReset = Me.NumReset
        tmp.pass = Me.pass
        tmp.reload = Me.reload
        tmp.Save = Me.Save
        tmp.Show = Me.Show
        tmp.StringUse = Me.StringUse
        tmp.Treload = Me.Treload
        tmp.Wait = Me.Wait
        tmp.Wreload = Me.Wreload
        tmp.ImageFix = Me.ImageFix
        tmp.FixBool = Me.FixBool
        tmp.Showhtml = Me.Showhtml
        tmp.UsePassword = Me.UsePassword
        ' The password is decoded here and re-encoded with a new random vector, so the two
        ' sections hold different text for the same password.
        tmp.Password = Me.Password
        tmp.UseUsername = Me.UseUsername
        tmp.Username = Me.Username
        tmp.UseTimeout = Me.UseTimeout
        tmp.Timeout = Me.Timeout
        tmp.UseURL = Me.UseURL
        tmp.URL = Me.URL
        tmp.Ver = Me.Ver
        Return tmp
    End Function
    Public Function get_SectionName() As String
        Return Me.SectionName
    End Function
    'パスワードを暗号化する関数
    Public Function Encode(ByVal str As String) As String
        ' Nothing and "" both yield "", which Decode maps back to "".
        If str Is Nothing Or str = "" Then
            Return ""
        End If
        '共有キーと初期化ベクタを決定する
        Dim startVector(7) As Byte
        ' Eight random non-zero bytes serve as both the RC2 key and the IV, and are placed ahead
        ' of the ciphertext so Decode can rebuild them.
        Dim rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
        rng.GetNonZeroBytes(startVector)
        '対象文字をbyte配列に変換
        Dim srcBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(str)
        'RC2Converterを作成する
        Dim rc2 As New System.Security.Cryptography.RC2CryptoServiceProvider()

        Dim ms As New System.IO.MemoryStream()
        'IV:初期値ベクタ　Key:暗号化キー
        rc2.IV = startVector
        rc2.Key = startVector

        'converterを作成する
        Dim converter As System.Security.Cryptography.ICryptoTransform = _
            rc2.CreateEncryptor()

        Dim cs As New System.Security.Cryptography.CryptoStream( _
            ms, converter, System.Security.Cryptography.CryptoStreamMode.Write)

        cs.Write(srcBytes, 0, srcBytes.Length)
        ' FlushFinalBlock writes the padded last block; ms is read only after it, so the output is
        ' complete.
        cs.FlushFinalBlock()

        '書き込まれたデータをbyte[]で取得する
        Dim resBytes As Byte() = ms.ToArray()

        cs.Close()
        ms.Close()

        'すべてのデータをbyte[]で取得し、Base64で文字列に変換する
        'すべてのデータ=初期化ベクタ+暗号化されたデータ
        Dim allData As Byte() = New Byte(startVector.Length + resBytes.Length - 1) {}
        System.Array.Copy(startVector, allData, startVector.Length)
        System.Array.Copy(resBytes, 0, allData, startVector.Length, _
            resBytes.Length)
        resBytes = allData

        'Base64で文字列に変換して結果を返す
        Return System.Convert.ToBase64String(resBytes)
    End Function
    'パスワード解凍
    Public Function Decode(ByVal str As String) As String
        If str = Nothing OrElse str = "" Then
            Return ""
        End If
        '文字列をByte配列に戻す
        Dim allBytes As Byte() = System.Convert.FromBase64String(str)

        '初期化ベクタを取り出す
        Dim startVector As Byte() = New Byte(7) {}
        '暗号化されたデータを取り出す
        Dim cryptBytes As Byte() = New Byte(allBytes.Length - startVector.Length - 1) {}
        System.Array.Copy(allBytes, startVector.Length, cryptBytes, 0, _
            cryptBytes.Length)
        ' Copies the leading 8 bytes back as the vector, which is set as both key and IV to mirror
        ' Encode.
        System.Array.Copy(allBytes, startVector, startVector.Length)

        'RC2Converterを作成する
        Dim rc2 As New System.Security.Cryptography.RC2CryptoServiceProvider()

        'デコードする
        Dim ms As New System.IO.MemoryStream(cryptBytes)
        rc2.IV = startVector
        rc2.Key = startVector

        'converterを作成する
        Dim converter As System.Security.Cryptography.ICryptoTransform = _
            rc2.CreateDecryptor()
        Dim cs As New System.Security.Cryptography.CryptoStream( _
            ms, converter, System.Security.Cryptography.CryptoStreamMode.Read)
        ' Reads the decrypted bytes as UTF-8, matching the encoding Encode used.
        Dim sr As New System.IO.StreamReader(cs, System.Text.Encoding.UTF8)

        '復号化されたデータを文字列として取得する
        Dim res As String = sr.ReadToEnd()

        sr.Close()
        cs.Close()
        ms.Close()

        Return res
    End Function

    Private Function si(ByVal value As String, ByVal keyname As String) As Integer
        ' Passes value, section, key and file name in that order and returns SetIniKey's result
        ' unchanged; the property setters here ignore it.
        Return IniControl.SetIniKey(value, Me.SectionName, keyname, "Setting.ini")
    End Function
    Private Function gi(ByVal keyname As String) As String
        ' Every property read goes to the file.
        Return IniControl.GetIniKey(Me.SectionName, keyname, "Setting.ini")
    End Function
End Class

''' <summary>
''' The settings that all profiles share, kept in the [Global] section of Setting.ini.
''' </summary>
Module GlobalSetting
    Private Const SECTION As String = "Global"

    ''' <summary>Download timeout in seconds.</summary>
    Public Property Timeout() As Integer
        Get
            Return CInt(gi("Timeout"))
        End Get
        Set(ByVal Value As Integer)
            si(CStr(Value), "Timeout")
        End Set
    End Property
    ''' <summary>Use UserName and Password when the profile has none of its own.</summary>
    Public Property UseCheck() As Boolean
        Get
            Return CBool(gi("UseCheck"))
        End Get
        Set(ByVal Value As Boolean)
            si(CStr(Value), "UseCheck")
        End Set
    End Property
    Public Property UserName() As String
        Get
            Return gi("UserName")
        End Get
        Set(ByVal Value As String)
            si(Value, "UserName")
        End Set
    End Property
    Public Property Password() As String
        Get
            Return gi("Password")
        End Get
        Set(ByVal Value As String)
            si(Value, "Password")
        End Set
    End Property
    ''' <summary>The counter behind the file-name tag &lt;no&gt;.</summary>
    Public Property Number() As Integer
        Get
            Return CInt(gi("Number"))
        End Get
        Set(ByVal Value As Integer)
            si(CStr(Value), "Number")
        End Set
    End Property
    ''' <summary>The folder that a double-click on the picture saves into.</summary>
    Public Property QuickPass() As String
        Get
            Return gi("QuickPass")
        End Get
        Set(ByVal Value As String)
            si(Value, "QuickPass")
        End Set
    End Property

    Private Function si(ByVal value As String, ByVal keyname As String) As Integer
        Return IniControl.SetIniKey(value, SECTION, keyname, "Setting.ini")
    End Function
    Private Function gi(ByVal keyname As String) As String
        Return IniControl.GetIniKey(SECTION, keyname, "Setting.ini")
    End Function
End Module

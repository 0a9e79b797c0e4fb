' Reads and writes INI-style settings from two sources chosen by file name. For Setting.ini, it
' uses an in-memory dictionary of sections, where each section is a Hashtable of keys, held by the
' IniIOControl given to SetSections. For any other name, it uses the Win32 profile-string
' functions, or a regex scan, on a file in the directory that GetPath returns. SetSections must
' run before any Setting.ini call, because those branches dereference the stored object. Missing
' values come back as the literal "falid", and section listings leave out Form, URL,
' CurrentSection and Global.
Imports System.Text
Imports System.Text.RegularExpressions

Module IniControl
    ''' <summary>
    ''' Set only through SetSections; it stays Nothing until then.
    ''' </summary>
    Private ini As IniIOControl

#Region "Iniファイルの使い方(win32api)"

    Public Const INI_FILENAME As String = "Setting.ini"

    Public Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" Alias "WritePrivateProfileString" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Public Declare Function GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileString" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Public Declare Function WritePrivateProfileStringA Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

#End Region

    Public Sub SetSections(ByVal Sections As IniIOControl)
        ini = Sections
    End Sub

    ''' <summary>
    ''' 指定されたセクションのキー値を取得する
    ''' </summary>
    ''' <param name="section">取得したいキーを持つセクション名</param>
    ''' <param name="key">取得するキー名</param>
    ''' <param name="filename">Iniファイルのパスを含めない名前。デフォルトで設定してある"Setting.ini"はSetSections()を通して、Dictionaryオブジェクトから取得されたHashtableを返す。それ以外は、GetPrivateProfileString APIによる取得</param>
    ''' <returns>キーの値</returns>
    ''' <remarks>引数によって取得元が異なる</remarks>
    Public Function GetIniKey(ByVal section As String, ByVal key As String, Optional ByVal filename As String = "Setting.ini") As String
        ' Only an exact, case-sensitive match on "Setting.ini" uses the dictionary; any other
        ' spelling goes to the file on disk.
        If filename = INI_FILENAME Then
            If ini.Sections.ToArrayKeys.Contains(section) = False Then
                Return "falid"
            End If
            ' Indexing a Hashtable with an absent key yields Nothing, which the next check turns
            ' into "falid".
            Dim value As String = CType(CType(ini.Sections(section), System.Collections.Hashtable)(key), String)
            If value Is Nothing Then
                value = "falid"
            End If
            Return value
        End If

        ' With a 256-character buffer, the API returns at most 255 characters and gives "falid"
        ' when the section or key is absent.
        Dim buffer As New StringBuilder(256)
        GetPrivateProfileString(section, key, "falid", buffer, buffer.Capacity, GetPath() & "\" & filename)
        Return buffer.ToString
    End Function

    ''' <summary>
    ''' 指定されたセクションのキー値を設定する
    ''' </summary>
    ''' <param name="Value">キーに設定する値</param>
    ''' <param name="section">取得したいキーを持つセクション名</param>
    ''' <param name="key">設定するキー名</param>
    ''' <param name="filename">Iniファイルのパスを含めない名前。デフォルトで設定してある"Setting.ini"は、SetSections()を通して、Dictionaryオブジェクトへ書き込み</param>
    ''' <returns>書き込みの成否を表す真偽値</returns>
    ''' <remarks>引数によって保存先が異なる</remarks>
    Public Function SetIniKey(ByVal Value As String, ByVal section As String, ByVal key As String, Optional ByVal filename As String = "Setting.ini") As Integer
        If filename = INI_FILENAME Then
            ' If either name is Nothing or empty, nothing is stored and the function returns its
            ' default of 0.
            If Not (section = Nothing Or key = Nothing) Then
                Dim i As System.Collections.DictionaryEntry
                For Each i In CType(ini.Sections, System.Collections.IDictionary)
                    '指定されたセクションの探索元がみつかったとき
                    If CType(i.Key, String) = section Then
                        Dim keyEntry As System.Collections.DictionaryEntry
                        For Each keyEntry In i.Value
                            If CType(keyEntry.Key, String) = key Then
                                ' Exiting right after the change stops the enumeration over this
                                ' Hashtable, so it is never advanced after being modified.
                                CType(ini.Sections(i.Key), System.Collections.Hashtable)(keyEntry.Key) = Value
                                Exit Function
                            End If
                        Next
                        ' The section exists but lacks the key, so the key is added to it.
                        CType(ini.Sections(i.Key), System.Collections.Hashtable).Add(key, Value)
                        Exit Function
                    End If
                Next
                '指定されたセクションがみつからなかった場合
                Dim HashData As New System.Collections.Hashtable
                HashData.Add(key, Value)
                ini.Sections.Add(section, HashData)
            End If
        Else
            ' Returns the API result, which is non-zero on success; the dictionary branch above
            ' returns 0.
            Return WritePrivateProfileString(section, key, Value, GetPath() & "\" & filename)
        End If
    End Function

    ''' <summary>
    ''' Iniファイル中のすべてのセクション名を配列で返す
    ''' </summary>
    ''' <param name="Filename">Iniファイルのパスを含めない名前。デフォルトで設定してある"Setting.ini"はSetSections()を通して、Dictionaryオブジェクトから取得されたHashtableを返す。それ以外は、Regexによるパターンマッチ</param>
    ''' <returns>セクション名を格納したStringの1次元配列</returns>
    ''' <remarks>対象がセクションと認識されるのは、"\[.*?\]"のパターンにマッチするもの</remarks>
    Public Function GetSectionNames(Optional ByVal Filename As String = "Setting.ini") As String()
        If Filename = INI_FILENAME Then
            Dim i As Integer
            Dim section As System.Collections.DictionaryEntry
            ' The array is sized from Count, so each dictionary key fills exactly one slot in
            ' enumeration order.
            Dim sections(ini.Sections.Count - 1) As String
            Dim keys As New ArrayList
            For Each section In CType(ini.Sections, System.Collections.IDictionary)
                sections(i) = CType(section.Key, String)
                i = i + 1
            Next

            For Each s As String In sections
                Select Case s
                    ' These reserved sections are skipped, so callers receive only the remaining
                    ' names.
                    Case "Form", "URL", "CurrentSection", "Global"

                    Case Else
                        keys.Add(s)
                End Select
            Next

            Return CType(keys.ToArray(GetType(String)), String())
        Else
            Dim str As String
            Dim names As String
            '全てのテキストを代入
            Dim reader As New System.IO.StreamReader(GetPath() & "\" & Filename)
            str = reader.ReadToEnd
            reader.Close()

            ' The lazy pattern matches each bracketed span on its own, even when several appear on
            ' one line.
            Dim mc As MatchCollection = New Regex("\[.*?\]").Matches(str)
            Dim capt As Capture
            For Each capt In mc
                Select Case capt.ToString
                    Case "[Form]", "[URL]", "[CurrentSection]", "[Global]"

                    Case Else
                        ' Strips both brackets: "[Main]" loses index 0 to give "Main]", then loses
                        ' index 4 (original length 6 minus 2) to give "Main". Each name is
                        ' followed by a NullChar separator.
                        names &= capt.ToString.Remove(0, 1).Remove(capt.ToString.Length - 2, 1) & ControlChars.NullChar
                End Select
            Next

            ' names starts as Nothing, which VB treats as equal to "", so a file with no eligible
            ' sections yields an empty array.
            If names = "" Then Return New String() {}
            '最後に余分に書き足しているNullCharを一つ削除して
            Return names.Remove(names.Length - 1, 1).Split(ControlChars.NullChar)
        End If
    End Function

    ''' <summary>
    ''' 指定されたセクションをIniファイルから削除する
    ''' </summary>
    ''' <param name="Section">削除するセクション名</param>
    ''' <param name="filename">Iniファイルのパスを含めない名前。デフォルトで設定してある"Setting.ini"は、SetSections()を通して、Dictionaryオブジェクトから削除される。それ以外は、WritePrivateProfileString関数でNullを書き込む</param>
    ''' <returns>書き込み成功時、0以外の値を返す。</returns>
    Public Function RemoveSection(ByVal Section As String, Optional ByVal filename As String = "Setting.ini") As Integer

        If filename = INI_FILENAME Then
            ' The dictionary branch returns 0 whether or not the section existed.
            ini.Sections.Remove(Section)
        Else
            ' A Nothing key removes the whole section.
            Return WritePrivateProfileStringA(Section, Nothing, Nothing, GetPath() & "\" & filename)
        End If
    End Function

    <System.Diagnostics.DebuggerStepThrough()> Public Function GetPath() As String
        Dim there As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        ' Forward slashes are normalised first, so the split sees only backslashes.
        Dim dirwork() As String = there.Replace("/", "\").Split("\")
        Dim dirpath As String

        Dim i As Integer
        ' Stops before the last element, which drops the assembly file name: "C:\app\bin\Tool.exe"
        ' builds "C:\app\bin\", and the trailing backslash is then removed.
        For i = 0 To dirwork.Length - 2
            dirpath &= dirwork(i) + "\"
        Next
        Return dirpath.Remove(dirpath.Length - 1, 1)
    End Function
End Module

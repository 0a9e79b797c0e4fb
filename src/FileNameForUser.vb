' Expands file-name templates by copying text outside angle brackets and replacing each bracketed
' token with a value from a FileNameReturnMode passed by reference. While looking up tokens, the
' code also records in that structure whether the number or temporary-number token was used, so
' callers can read UsedNo and UsedTmpNo after expansion. ForSettingShow fills the structure with
' bracketed labels, so a template can be shown as a readable preview.
Imports System.Text
Public Class FileNameClass
    '単純文字定数定義-------------
    Private Const NAME_ESCAPE As String = "\"
    Private Const NAME_EXTENTION = "ex"
    Private Const NAME_URL = "url"
    Private Const NAME_FILENAME = "name"
    Private Const NAME_NO = "no"
    Private Const NAME_NO_TMP = "tmpno"
    Private Const NAME_TIME = "time_"

    'デフォルトファイル名定数-----------------
    Public Const NAME_DEFAULT_TIME = "<time_F>.<ex>"
    Public Const NAME_DEFAULT_RESET_NO = "<tmpno>.<ex>"
    Public Const NAME_DEFAULT_NO = "<no>.<ex>"
    '-----------------------------------
    Public Shared Function ForShowString(ByVal str As String, ByRef Mode As FileNameReturnMode) As String
        Dim kaikaku As Boolean
        Dim bufForStr As New System.Text.StringBuilder(256)
        Dim bufForSymbol As New System.Text.StringBuilder(128)

        ' A "<" that is never closed drops its collected text at the end. A second "<" inside a
        ' token is ignored. A stray ">" decodes an empty token, which yields ErrorString.
        For idx As Integer = 0 To str.Length - 1
            Select Case str.Chars(idx)
                Case "<"
                    kaikaku = True
                Case ">"
                    bufForStr.Append(pvdecode(bufForSymbol.ToString, Mode))
                    bufForSymbol.Remove(0, bufForSymbol.Length)
                    kaikaku = False

                Case Else
                    If kaikaku Then
                        bufForSymbol.Append(str.Chars(idx))
                    Else
                        bufForStr.Append(str.Chars(idx))
                    End If
            End Select
        Next
        Return bufForStr.ToString
    End Function

    Private Shared Function pvdecode(ByVal str As String, _
                                     ByRef Mode As FileNameReturnMode) As String
        Try
            ' Lower-casing makes token matching case-insensitive against the lower-case constants.
            ' Any token not recognised falls through to ErrorString.
            Select Case str.ToLower
                Case NAME_EXTENTION
                    Return Mode.Extention
                Case NAME_URL
                    Return Mode.URL
                Case NAME_FILENAME
                    Return Mode.FileName
                Case NAME_NO
                    Mode.UsedNo = True
                    Return Mode.No
                Case NAME_NO_TMP
                    Mode.UsedTmpNo = True
                    Return Mode.tmpno
            End Select
            ' Text after "time_" is a Date format string whose result replaces TimeType inside
            ' TimeStr. Colons and slashes become hyphens so the result fits in a file name. With
            ' the preview values, "<time_F>" gives "[時間: F]".
            If str.ToLower.StartsWith(NAME_TIME) Then
                Dim temp As String
                Try
                    temp = str.Remove(0, NAME_TIME.Length)
                    If Mode.Time <> Nothing Then
                        Return Mode.TimeStr.Replace(Mode.TimeType, Mode.Time.ToString(temp).Replace(":"c, "-"c).Replace("/"c, "-"c))
                    Else
                        Return Mode.TimeStr.Replace(Mode.TimeType, temp)
                    End If
                Catch ex As FormatException
                    Return Mode.ErrorString
                End Try
            End If
            Return Mode.ErrorString
        Finally
        End Try
    End Function

End Class

Public Structure FileNameReturnMode
    Public Extention As String   '拡張子
    Public URL As String         'URL
    Public FileName As String    'ファイル名
    Public No As String          'No
    Public tmpno As String       '一時No
    Public Time As Date          '時間
    Public TimeStr As String
    Public TimeType As String
    Public ErrorString As String '問題あり
    ''' <summary>
    ''' Only pvdecode sets these flags, and only to True, so a reused value keeps flags from earlier
    ''' expansions.
    ''' </summary>
    Public UsedNo As Boolean
    Public UsedTmpNo As Boolean

    Public Shared Function ForSettingShow() As FileNameReturnMode
        ForSettingShow.Extention = "[拡張子]"
        ForSettingShow.URL = "[URL]"
        ForSettingShow.FileName = "[ファイル名]"
        ForSettingShow.No = "[No]"
        ForSettingShow.tmpno = "[TmpNo]"
        ForSettingShow.TimeStr = "[時間: n]"
        ForSettingShow.TimeType = "n"
        ForSettingShow.ErrorString = "[判別できませんでした]"
        ForSettingShow.Time = Nothing
    End Function

End Structure

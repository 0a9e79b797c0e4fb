Imports System.Collections.Specialized
Imports System.IO

''' <summary>
''' An INI file held in memory: read when it is made, written back to the same file when the
''' program ends. A missing file starts empty and is not written.
''' </summary>
Public Class IniIOControl
    ''' <summary>The sections in the file's order, each a Hashtable of key to value.</summary>
    Public ReadOnly Sections As New SectionCollection
    Private ReadOnly FilePath As String

    Public Sub New(ByVal FilePath As String)
        Me.FilePath = FilePath
        If File.Exists(FilePath) Then
            Dim section As Hashtable = Nothing
            For Each line As String In File.ReadAllLines(FilePath)
                line = line.Trim
                If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                    section = New Hashtable
                    Sections(line.Substring(1, line.Length - 2)) = section
                ElseIf section IsNot Nothing AndAlso line.Contains("=") Then
                    Dim split As Integer = line.IndexOf("=")
                    section(line.Substring(0, split)) = line.Substring(split + 1)
                End If
            Next
            AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf WriteBack
        End If
    End Sub

    Private Sub WriteBack(ByVal sender As Object, ByVal e As EventArgs)
        Dim lines As New List(Of String)
        For Each section As DictionaryEntry In Sections
            lines.Add("[" & CStr(section.Key) & "]")
            For Each pair As DictionaryEntry In CType(section.Value, Hashtable)
                lines.Add(CStr(pair.Key) & "=" & CStr(pair.Value))
            Next
        Next
        File.WriteAllLines(FilePath, lines)
    End Sub

    Public Class SectionCollection
        Inherits OrderedDictionary

        Public Function ToArrayKeys() As List(Of String)
            Dim names As New List(Of String)
            For Each name As String In Keys
                names.Add(name)
            Next
            Return names
        End Function
    End Class
End Class

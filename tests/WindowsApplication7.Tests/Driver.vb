''' <summary>
''' Runs the program in a process of its own for the tests that end it (Form1_Closed ends the
''' process with End).
''' </summary>
Public Class Driver
    Public Shared Sub Main(ByVal args As String())
    End Sub
End Class

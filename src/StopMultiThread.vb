''' <summary>
''' The state of one capture run, handed to each tick of its thread timer.
''' </summary>
Public Class StopMultiThread
    Public URL As String
    Public Name As String
    Public ex As String
    ''' <summary>The name of the Form1 flag ("doing" or "doing2") that keeps this run going.</summary>
    Public Chk As String
    Public nav As navWebForDotNET
    Public Timer As System.Threading.Timer
End Class

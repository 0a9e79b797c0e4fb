''' <summary>
''' The timer dialog: a start and an end date and time, each used when its box is ticked. Form1
''' fills the controls and reads them back when it returns OK.
''' </summary>
Public Class Form3

End Class

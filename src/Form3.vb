''' <summary>
''' The timer dialog: a start and an end date and time, each used when its box is ticked. Form1
''' fills the controls and reads them back when it returns OK.
''' </summary>
Public Class Form3

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

End Class

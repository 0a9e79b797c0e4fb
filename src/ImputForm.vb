' Dialog that displays the user name and password passed to its constructor in the User and Pass
' fields. OK sets DialogResult to OK, which closes the form when shown modally, while Cancel
' closes it directly.
Partial Public Class ImputForm

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New(ByVal UserName As String, ByVal Password As String)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        User.Text = UserName
        Pass.Text = Password
    End Sub

#End Region

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
End Class

''' <summary>
''' The advanced settings dialog over GlobalSetting. OK stores the controls; キャンセル leaves
''' GlobalSetting as it was.
''' </summary>
Public Class Form5

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Num_Timeout.Value = GlobalSetting.Timeout
        Che_UseCheck.Checked = GlobalSetting.UseCheck
        Tex_UserName.Text = GlobalSetting.UserName
        Tex_Password.Text = GlobalSetting.Password
        Tex_QuickPass.Text = GlobalSetting.QuickPass
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        GlobalSetting.Timeout = Num_Timeout.Value
        GlobalSetting.UseCheck = Che_UseCheck.Checked
        GlobalSetting.UserName = Tex_UserName.Text
        GlobalSetting.Password = Tex_Password.Text
        GlobalSetting.QuickPass = Tex_QuickPass.Text
    End Sub
End Class

Partial Class Form5
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Lab_Timeout As System.Windows.Forms.Label
    Friend WithEvents Num_Timeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lab_Second As System.Windows.Forms.Label
    Friend WithEvents Che_UseCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Lab_UserName As System.Windows.Forms.Label
    Friend WithEvents Tex_UserName As System.Windows.Forms.TextBox
    Friend WithEvents Lab_Password As System.Windows.Forms.Label
    Friend WithEvents Tex_Password As System.Windows.Forms.TextBox
    Friend WithEvents Lab_QuickPass As System.Windows.Forms.Label
    Friend WithEvents Tex_QuickPass As System.Windows.Forms.TextBox
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Lab_Timeout = New System.Windows.Forms.Label()
        Me.Num_Timeout = New System.Windows.Forms.NumericUpDown()
        Me.Lab_Second = New System.Windows.Forms.Label()
        Me.Che_UseCheck = New System.Windows.Forms.CheckBox()
        Me.Lab_UserName = New System.Windows.Forms.Label()
        Me.Tex_UserName = New System.Windows.Forms.TextBox()
        Me.Lab_Password = New System.Windows.Forms.Label()
        Me.Tex_Password = New System.Windows.Forms.TextBox()
        Me.Lab_QuickPass = New System.Windows.Forms.Label()
        Me.Tex_QuickPass = New System.Windows.Forms.TextBox()
        Me.OK = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        CType(Me.Num_Timeout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lab_Timeout
        '
        Me.Lab_Timeout.Location = New System.Drawing.Point(16, 16)
        Me.Lab_Timeout.Name = "Lab_Timeout"
        Me.Lab_Timeout.Size = New System.Drawing.Size(88, 16)
        Me.Lab_Timeout.TabIndex = 0
        Me.Lab_Timeout.Text = "タイムアウト"
        '
        'Num_Timeout
        '
        Me.Num_Timeout.Location = New System.Drawing.Point(112, 16)
        Me.Num_Timeout.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.Num_Timeout.Name = "Num_Timeout"
        Me.Num_Timeout.Size = New System.Drawing.Size(64, 19)
        Me.Num_Timeout.TabIndex = 1
        '
        'Lab_Second
        '
        Me.Lab_Second.Location = New System.Drawing.Point(184, 16)
        Me.Lab_Second.Name = "Lab_Second"
        Me.Lab_Second.Size = New System.Drawing.Size(24, 16)
        Me.Lab_Second.TabIndex = 2
        Me.Lab_Second.Text = "秒"
        '
        'Che_UseCheck
        '
        Me.Che_UseCheck.Location = New System.Drawing.Point(16, 48)
        Me.Che_UseCheck.Name = "Che_UseCheck"
        Me.Che_UseCheck.Size = New System.Drawing.Size(328, 16)
        Me.Che_UseCheck.TabIndex = 3
        Me.Che_UseCheck.Text = "セクションに設定がないときは次のユーザ名とパスワードを使う"
        '
        'Lab_UserName
        '
        Me.Lab_UserName.Location = New System.Drawing.Point(32, 72)
        Me.Lab_UserName.Name = "Lab_UserName"
        Me.Lab_UserName.Size = New System.Drawing.Size(72, 16)
        Me.Lab_UserName.TabIndex = 4
        Me.Lab_UserName.Text = "ユーザ名:"
        '
        'Tex_UserName
        '
        Me.Tex_UserName.Location = New System.Drawing.Point(112, 72)
        Me.Tex_UserName.Name = "Tex_UserName"
        Me.Tex_UserName.Size = New System.Drawing.Size(232, 19)
        Me.Tex_UserName.TabIndex = 5
        '
        'Lab_Password
        '
        Me.Lab_Password.Location = New System.Drawing.Point(32, 96)
        Me.Lab_Password.Name = "Lab_Password"
        Me.Lab_Password.Size = New System.Drawing.Size(72, 16)
        Me.Lab_Password.TabIndex = 6
        Me.Lab_Password.Text = "パスワード:"
        '
        'Tex_Password
        '
        Me.Tex_Password.Location = New System.Drawing.Point(112, 96)
        Me.Tex_Password.Name = "Tex_Password"
        Me.Tex_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Tex_Password.Size = New System.Drawing.Size(232, 19)
        Me.Tex_Password.TabIndex = 7
        '
        'Lab_QuickPass
        '
        Me.Lab_QuickPass.Location = New System.Drawing.Point(16, 128)
        Me.Lab_QuickPass.Name = "Lab_QuickPass"
        Me.Lab_QuickPass.Size = New System.Drawing.Size(88, 16)
        Me.Lab_QuickPass.TabIndex = 8
        Me.Lab_QuickPass.Text = "クイック保存先"
        '
        'Tex_QuickPass
        '
        Me.Tex_QuickPass.Location = New System.Drawing.Point(112, 128)
        Me.Tex_QuickPass.Name = "Tex_QuickPass"
        Me.Tex_QuickPass.Size = New System.Drawing.Size(232, 19)
        Me.Tex_QuickPass.TabIndex = 9
        '
        'OK
        '
        Me.OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK.Location = New System.Drawing.Point(176, 160)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(80, 24)
        Me.OK.TabIndex = 10
        Me.OK.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(264, 160)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(80, 24)
        Me.Cancel.TabIndex = 11
        Me.Cancel.Text = "キャンセル"
        '
        'Form5
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(360, 194)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.Tex_QuickPass)
        Me.Controls.Add(Me.Lab_QuickPass)
        Me.Controls.Add(Me.Tex_Password)
        Me.Controls.Add(Me.Lab_Password)
        Me.Controls.Add(Me.Tex_UserName)
        Me.Controls.Add(Me.Lab_UserName)
        Me.Controls.Add(Me.Che_UseCheck)
        Me.Controls.Add(Me.Lab_Second)
        Me.Controls.Add(Me.Num_Timeout)
        Me.Controls.Add(Me.Lab_Timeout)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form5"
        Me.ShowInTaskbar = False
        Me.Text = "詳細設定"
        CType(Me.Num_Timeout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

Partial Class Form4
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents Clear As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ListView1 As GlacialComponents.Controls.GlacialList
    Friend WithEvents Button5 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GLColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GLColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GLColumn3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GLColumn4 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GLColumn5 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GLColumn6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GLColumn7 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form4))
        Me.Clear = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ListView1 = New GlacialComponents.Controls.GlacialList()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button5 = New System.Windows.Forms.Button()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Clear
        '
        Me.Clear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Clear.Location = New System.Drawing.Point(176, 240)
        Me.Clear.Name = "Clear"
        Me.Clear.Size = New System.Drawing.Size(72, 24)
        Me.Clear.TabIndex = 10
        Me.Clear.Text = "履歴のクリア"
        Me.ToolTip1.SetToolTip(Me.Clear, "履歴をクリアします")
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(152, 240)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "件"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown2.Location = New System.Drawing.Point(120, 240)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(32, 19)
        Me.NumericUpDown2.TabIndex = 8
        Me.NumericUpDown2.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(16, 240)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "履歴の表示件数"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label3, "アドレスバーに入力された履歴を残す件数を変更します。1～10の範囲で設定できます。古い順から削除されます。")
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(488, 184)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 24)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "設定"
        Me.ToolTip1.SetToolTip(Me.Button1, "選択中のセクションの設定を変更します")
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(536, 184)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(48, 24)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "使用"
        Me.ToolTip1.SetToolTip(Me.Button2, "選択中のセクションの設定を適用します")
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Location = New System.Drawing.Point(152, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 16)
        Me.Label2.TabIndex = 16
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "現在適用されているセクションです")
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Location = New System.Drawing.Point(440, 184)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(48, 24)
        Me.Button3.TabIndex = 17
        Me.Button3.Text = "作成"
        Me.ToolTip1.SetToolTip(Me.Button3, "新たにセクションを作成します")
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Location = New System.Drawing.Point(640, 184)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(40, 24)
        Me.Button4.TabIndex = 18
        Me.Button4.Text = "削除"
        Me.ToolTip1.SetToolTip(Me.Button4, "セクションを削除することができます。削除できない場合は再起動するとできるかもしれません")
        '
        'OK
        '
        Me.OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK.Location = New System.Drawing.Point(494, 246)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(88, 24)
        Me.OK.TabIndex = 11
        Me.OK.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(590, 246)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(88, 24)
        Me.Cancel.TabIndex = 12
        Me.Cancel.Text = "キャンセル"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(16, 208)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "現在使用中のセクション："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.Location = New System.Drawing.Point(432, 216)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(256, 16)
        Me.CheckBox1.TabIndex = 19
        Me.CheckBox1.Text = "作成する際に選択中のセクションの設定を継承"
        '
        'ListView1
        '
        Me.ListView1.AllowColumnResize = True
        Me.ListView1.AllowMultiselect = False
        Me.ListView1.AlternateBackground = System.Drawing.Color.DarkGreen
        Me.ListView1.AlternatingColors = False
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.AutoHeight = True
        Me.ListView1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListView1.BackgroundStretchToFit = True
        GLColumn1.ActivatedEmbeddedType = GlacialComponents.Controls.GLActivatedEmbeddedTypes.None
        GLColumn1.CheckBoxes = False
        GLColumn1.ImageIndex = -1
        GLColumn1.Name = "Name"
        GLColumn1.NumericSort = False
        GLColumn1.Text = "セクション名"
        GLColumn1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GLColumn1.Width = 70
        GLColumn2.ActivatedEmbeddedType = GlacialComponents.Controls.GLActivatedEmbeddedTypes.None
        GLColumn2.CheckBoxes = False
        GLColumn2.ImageIndex = -1
        GLColumn2.Name = "Setting"
        GLColumn2.NumericSort = False
        GLColumn2.Text = "設定"
        GLColumn2.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GLColumn2.Width = 486
        GLColumn3.ActivatedEmbeddedType = GlacialComponents.Controls.GLActivatedEmbeddedTypes.None
        GLColumn3.CheckBoxes = False
        GLColumn3.ImageIndex = -1
        GLColumn3.Name = "Save"
        GLColumn3.NumericSort = False
        GLColumn3.Text = "S"
        GLColumn3.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GLColumn3.Width = 20
        GLColumn4.ActivatedEmbeddedType = GlacialComponents.Controls.GLActivatedEmbeddedTypes.None
        GLColumn4.CheckBoxes = False
        GLColumn4.ImageIndex = -1
        GLColumn4.Name = "Check"
        GLColumn4.NumericSort = False
        GLColumn4.Text = "C"
        GLColumn4.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GLColumn4.Width = 20
        GLColumn5.ActivatedEmbeddedType = GlacialComponents.Controls.GLActivatedEmbeddedTypes.None
        GLColumn5.CheckBoxes = False
        GLColumn5.ImageIndex = -1
        GLColumn5.Name = "Wait"
        GLColumn5.NumericSort = False
        GLColumn5.Text = "W"
        GLColumn5.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GLColumn5.Width = 20
        GLColumn6.ActivatedEmbeddedType = GlacialComponents.Controls.GLActivatedEmbeddedTypes.None
        GLColumn6.CheckBoxes = False
        GLColumn6.ImageIndex = -1
        GLColumn6.Name = "Show"
        GLColumn6.NumericSort = False
        GLColumn6.Text = "S"
        GLColumn6.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GLColumn6.Width = 20
        GLColumn7.ActivatedEmbeddedType = GlacialComponents.Controls.GLActivatedEmbeddedTypes.None
        GLColumn7.CheckBoxes = False
        GLColumn7.ImageIndex = -1
        GLColumn7.Name = "Credential"
        GLColumn7.NumericSort = False
        GLColumn7.Text = "C"
        GLColumn7.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GLColumn7.Width = 20
        Me.ListView1.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GLColumn1, GLColumn2, GLColumn3, GLColumn4, GLColumn5, GLColumn6, GLColumn7})
        Me.ListView1.ControlStyle = GlacialComponents.Controls.GLControlStyles.Normal
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridColor = System.Drawing.Color.LightGray
        Me.ListView1.GridLines = GlacialComponents.Controls.GLGridLines.gridBoth
        Me.ListView1.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridSolid
        Me.ListView1.GridTypes = GlacialComponents.Controls.GLGridTypes.gridOnExists
        Me.ListView1.HeaderHeight = 15
        Me.ListView1.HeaderVisible = True
        Me.ListView1.HeaderWordWrap = False
        Me.ListView1.HotColumnTracking = False
        Me.ListView1.HotItemTracking = False
        Me.ListView1.HotTrackingColor = System.Drawing.Color.LightGray
        Me.ListView1.HoverEvents = False
        Me.ListView1.HoverTime = 1
        Me.ListView1.ImageList = Me.ImageList1
        Me.ListView1.ItemHeight = 17
        Me.ListView1.ItemWordWrap = False
        Me.ListView1.Location = New System.Drawing.Point(16, 8)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Selectable = True
        Me.ListView1.SelectedTextColor = System.Drawing.Color.White
        Me.ListView1.SelectionColor = System.Drawing.Color.DarkBlue
        Me.ListView1.ShowBorder = False
        Me.ListView1.ShowFocusRect = False
        Me.ListView1.Size = New System.Drawing.Size(680, 176)
        Me.ListView1.SortType = GlacialComponents.Controls.SortTypes.InsertionSort
        Me.ListView1.SuperFlatHeaderColor = System.Drawing.Color.White
        Me.ListView1.TabIndex = 50
        Me.ListView1.Text = "GlacialList1"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth4Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button5.Location = New System.Drawing.Point(264, 240)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(72, 24)
        Me.Button5.TabIndex = 51
        Me.Button5.Text = "詳細設定"
        '
        'Form4
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(712, 278)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.Clear)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NumericUpDown2)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "Form4"
        Me.ShowInTaskbar = False
        Me.Text = "プロファイル"
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

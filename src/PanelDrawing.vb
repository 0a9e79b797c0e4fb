''' <summary>
''' Owner-drawn status bar panel that paints a progress strip along the bottom quarter of its bounds
''' and centers the panel text over it. The constructor switches the panel to owner drawing and
''' hooks the bar's DrawItem event. Setting FaceColor or Value refreshes the parent bar, which
''' raises that event and repaints the panel. The minimum and maximum fields scale Value to a strip
''' width, and changing them does not trigger a repaint.
''' </summary>
Public Class PanelDrawing : Inherits StatusBarPanel
#Region "変数-定数"
    ''' <summary>
    ''' Value is scaled by (Value - minimum) * width / (maximum - minimum); with 0 to 100 and a
    ''' 200-pixel panel, Value 40 draws an 80-pixel strip.
    ''' </summary>
    Public maximum As Integer
    Public minimum As Integer
    Private drawString As String
    Private Const FONT_TYPE = "Arial"
    Dim _fcolor As Color
    Dim _nownum As Integer
#End Region
#Region "プロパティ"
    ''' <summary>
    ''' プログレスバーの色
    ''' </summary>
    ''' <value>プログレスバーの色をsetで指定</value>
    ''' <returns>プログレスバーの色</returns>
    ''' <remarks>デフォルト色:Highlight, setされた場合には再描画が発生するので注意</remarks>
    Public Property FaceColor() As Color
        Get
            Return _fcolor
        End Get
        Set(ByVal Value As Color)
            _fcolor = Value
            ' Parent stays Nothing until the panel sits in a bar, so setting the color in the
            ' constructor repaints nothing.
            If Me.Parent IsNot Nothing Then
                DirectCast(Me.Parent, StatusBar).Refresh()
            End If
        End Set
    End Property
    ''' <summary>
    ''' プログレスバーの進行値
    ''' </summary>
    ''' <value>値を変更したい場合にはsetで指定</value>
    ''' <returns>現在の値</returns>
    ''' <remarks>setすると再描画が発生するので注意</remarks>
    Public Property Value() As Integer
        Get
            Return _nownum
        End Get
        Set(ByVal newValue As Integer)
            _nownum = newValue
            If Me.Parent IsNot Nothing Then
                DirectCast(Me.Parent, StatusBar).Refresh()
            End If
        End Set
    End Property
#End Region
#Region "public関数"
    ''' <summary>コンストラクタ</summary>
    ''' <param name="StatusBar">このパネルを設定したいステータスバー</param>
    ''' <remarks>初期値:Max->100, min->0    highlight_colorのprogressbar表示</remarks>
    Public Sub New(ByVal StatusBar As StatusBar)
        Me.Style = StatusBarPanelStyle.OwnerDraw
        Initalize()

        ' Only the event is hooked here; the caller still adds the panel to the bar's Panels.
        AddHandler StatusBar.DrawItem, New StatusBarDrawItemEventHandler(AddressOf Statusbar_DrawItem)
    End Sub
    ''' <summary>ドロー時に発生</summary>
    ''' <remarks>statusbar.drawitemに自動で紐付けられているので、本関数を変更してはいけない</remarks>
    Private Sub Statusbar_DrawItem(ByVal sender As Object, ByVal sbevent As System.Windows.Forms.StatusBarDrawItemEventArgs)
        ' The bar raises DrawItem for each owner-drawn panel, so other panels are skipped here.
        ' For a 20-pixel-high panel the strip starts 15 pixels down and is 5 pixels high.
        If sbevent.Panel.Equals(Me) Then
            '幅の割合を計算
            Dim rate As Integer = (Me.Value - Me.minimum) * (sbevent.Bounds.Width / (Me.maximum - Me.minimum))
            '色を決定
            Dim myBrush As SolidBrush = New SolidBrush(Me.FaceColor)
            '四角を描画する
            sbevent.Graphics.FillRectangle(myBrush, sbevent.Bounds.X, sbevent.Bounds.Y + CInt(sbevent.Bounds.Height / 4) * 3, rate, sbevent.Bounds.Height - CInt(sbevent.Bounds.Height / 4) * 3)
            '後処理
            myBrush.Dispose()

            'フォントの色を黒としておく
            Dim drawBrush As SolidBrush = New SolidBrush(SystemColors.WindowText)
            'フォントを中央揃えに設定する
            Dim MidCenter As New StringFormat
            MidCenter.Alignment = StringAlignment.Center
            'テキスト描画
            sbevent.Graphics.DrawString(sbevent.Panel.Text, sbevent.Font, drawBrush, sbevent.Bounds, MidCenter)
            'dispose
            MidCenter.Dispose()
            drawBrush.Dispose()

            'applicationを更新(再描画は行われる)
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' 色をHighlight色の逆色に変更
    ''' </summary>
    ''' <remarks>再描画が行われる</remarks>
    Public Sub changecolor()
        ' Xor with &HFFFFFF inverts the red, green and blue bytes and leaves alpha unchanged.
        Me.FaceColor = Color.FromArgb(SystemColors.Highlight.ToArgb Xor &HFFFFFF)
    End Sub
    ''' <summary>プロパティを初期化</summary>
    ''' <remarks>色、min,maxを初期化</remarks>
    Public Sub Initalize()
        Me.FaceColor = SystemColors.Highlight
        Me.maximum = 100
        Me.minimum = 0
        Me.Value = 0
    End Sub
#End Region
End Class

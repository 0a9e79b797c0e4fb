''' <summary>
''' StatusBarを制御するためのコントロール
''' </summary>
''' <remarks>非常に特殊な自動転送ソフト「ShortCapture」用のコントロールです。一般用ではありません。</remarks>
Public Class StringControl


    ''' <summary>
    ''' Queue of pending strings; the worker replaces the whole list on each pass, so it is reached
    ''' through ShowArray under lockobject.
    ''' </summary>
    Private _array As ArrayList
    'ロック用オブジェクト
    Private lockobject As New Object

    Private Property ShowArray() As ArrayList
        <System.Diagnostics.DebuggerStepThrough()> _
        Get
            SyncLock lockobject
                Return _array
            End SyncLock
        End Get
        Set(ByVal Value As ArrayList)
            SyncLock lockobject
                _array = Value
            End SyncLock
        End Set
    End Property
    'コントロールウェイト
    Private WaitSpan As Integer
    'コントロールウェイトを行っているスレッドを停止するためのフラグ
    Private DisposeFlag As Boolean = False
    ' The thread that Start made last. An older one ends at its next pass.
    Private Thr As System.Threading.Thread

    ''' <summary>
    ''' Extra pause passed to Thread.Sleep before the empty string is sent to clear the display.
    ''' </summary>
    Private ClearSpan As Integer

    'DelegateType定義
    Delegate Sub RefreshDelegate(ByVal sender As StringControl, ByVal e As String)
    '実行するメソッド
    Private TDelegate As RefreshDelegate

    '表示するStringが無いループの回数
    Private zerocount As Integer


    ''' <summary>
    ''' コンストラクター
    ''' </summary>
    ''' <param name="Calling">コントロールを行うメソッド</param>
    ''' <param name="WaitSpan">コントロールのウェイト</param>
    Public Sub New(ByVal Calling As RefreshDelegate, ByVal WaitSpan As Integer, Optional ByVal ClearSpan As Integer = 0)
        TDelegate = Calling
        Me.WaitSpan = WaitSpan
        Me.ClearSpan = ClearSpan
        Me.ShowArray = New ArrayList
        ' This capacity sizes the snapshot array that ShowThread copies into on its first pass.
        ShowArray.Capacity = 30
    End Sub

    ''' <summary>
    ''' 表示される予定のStringを追加する
    ''' </summary>
    ''' <param name="Str">追加する予定のString</param>
    Public Sub Add(ByVal Str As String)
        SyncLock lockobject
            ShowArray.Add(Str)
        End SyncLock
    End Sub
    Private Sub ShowThread()
        Do
            ' With the queue empty, five passes raise zerocount from 0 to 5, and the sixth sleeps
            ' ClearSpan more, sends "" and restarts the count. With ClearSpan 0, the display
            ' clears about seven WaitSpans after the last string is shown.
            If ShowArray.Count = 0 Then
                System.Threading.Thread.Sleep(WaitSpan)
                If Me.zerocount = 5 Then
                    System.Threading.Thread.Sleep(ClearSpan)
                    Me.TDelegate.Invoke(Me, "")
                    zerocount = 0
                Else
                    zerocount += 1
                End If
            Else
                zerocount = 0

                'ShowArrayの内容をComboBoxに追加する
                ' Add and Clear wait until the first string is taken off the list.
                SyncLock lockobject
                    Dim StrArray(ShowArray.Capacity - 1) As String
                    Dim tmpArray As New ArrayList
                    ShowArray.CopyTo(StrArray)

                    ' The delegate runs on the worker thread, not on the thread that created the
                    ' instance, so any UI work it does needs its own marshalling.
                    TDelegate.Invoke(Me, StrArray(0))

                    ' Keeps items 1 through Count-1 in a new list; with a single item the new list
                    ' is empty.
                    If ShowArray.Count > 1 Then
                        tmpArray.AddRange(ShowArray.GetRange(1, ShowArray.Count - 1))
                    Else
                        tmpArray.Clear()
                    End If
                    ShowArray = tmpArray
                End SyncLock

                'WaitSpan分待機する
                System.Threading.Thread.Sleep(WaitSpan)
            End If
        Loop Until DisposeFlag OrElse Thr IsNot System.Threading.Thread.CurrentThread
    End Sub

    ''' <summary>
    ''' コントロールを開始する
    ''' </summary>
    Public Sub Start()
        ' Resets the stop flag so a stopped control can be started again.
        DisposeFlag = False
        Thr = New System.Threading.Thread(AddressOf ShowThread)
        Thr.Start()
    End Sub
    ''' <summary>
    ''' コントロールを停止する
    ''' </summary>
    ''' <returns>停止する際にStringArrayに何か残っていればTrue、残っていなければFalse</returns>
    Public Function Abort() As Boolean
        ' The worker is not joined; it stops after its current sleep and pass, and strings left in
        ' the queue are not sent.
        DisposeFlag = True
        Return ShowArray.Count > 0
    End Function

    Public Sub Clear()
        SyncLock lockobject
            ShowArray.Clear()
        End SyncLock
    End Sub

End Class

''' <summary>
''' .Net frameworkでダウンロードを行うためのクラス
''' </summary>
''' <remarks>
''' 本クラスは、アドレス・名前解決・認証等に対応
''' </remarks>
Public Class navWebForDotNET
#Region "変数"
    Private Url As System.Uri
    Private Timeout As Integer
#End Region

#Region "初期化"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="uri">ダウンロード先のURI</param>
    ''' <param name="Username">Basic認証のUsername ※ファイルDLの場合には空欄にすること</param>
    ''' <param name="Password">Basic認証のPassword ※ファイルDLの場合には空欄にすること</param>
    ''' <remarks>Hostに接続する際のUsername, Passwordを指定する</remarks>
    Public Sub New(ByVal uri As String, Optional ByVal Username As String = "", Optional ByVal Password As String = "", Optional ByVal Timeout As Integer = 300000)
        'URIをセット
        Url = New System.Uri(uri)

        'タイムアウト値をセット
        Me.Timeout = Timeout

        'WebRequestを作成
        Dim req As System.Net.WebRequest = Net.WebRequest.Create(Url)

        'Basic認証取得用のログインフォームを作成するためのループ
        'Username = "" の場合、ファイルDLのためskipする
        If Username <> "" Then
            ' Each pass tries the current name and password. On a 401 it asks for new ones and
            ' tries again. It stops on a file response, on any other HTTP status, or when the
            ' dialog is cancelled.
            While True
                req.Credentials = New Net.NetworkCredential(Username, Password)
                ' A 401 comes as a WebException; its response is read like any other.
                Dim res As Net.WebResponse
                Try
                    res = req.GetResponse()
                Catch ex As Net.WebException When TypeOf ex.Response Is Net.HttpWebResponse AndAlso DirectCast(ex.Response, Net.HttpWebResponse).StatusCode = 401
                    res = ex.Response
                End Try

                Try
                ' The response is matched by its full type name. A file address gives a
                ' FileWebResponse, which has no HTTP status, so it is accepted without any check.
                If res.GetType().ToString = TYPE_FILE_WEB_RESPONSE Then
                    ' Readfile checks the HTTP status only when this holds the HTTP type name.
                    ' Without a user name it stays Nothing, so that check is skipped.
                    Me.ResponseType = TYPE_FILE_WEB_RESPONSE
                    Exit While
                Else
                    Me.ResponseType = TYPE_HTTP_WEB_RESPONSE
                    If DirectCast(res, Net.HttpWebResponse).StatusCode = 401 Then
                        'Basic認証エラー…フォームの作成
                        Dim imput As ImputForm = New ImputForm(Username, Password)
                        ' Cancelling ends construction with a CredentialException that carries
                        ' "401".
                        If imput.ShowDialog() = DialogResult.Cancel Then            'Cancelボタンが押された場合には例外スロー
                            Throw New CredentialException(401)                      'キャンセルされた旨の例外を発生
                        End If
                        ' The values typed into the dialog are the ones sent on the next pass of
                        ' the loop.
                        Username = imput.User.Text                                  '入力された新しいユーザ名をセット
                        Password = imput.Pass.Text                                  '入力された新しいパスワードをセット
                        ' A request is sent only once, so the next pass makes a new one.
                        req = Net.WebRequest.Create(Url)
                    Else
                        '確認完了 (Readfile refuses a status other than 200)
                        Me.Credential = New Net.NetworkCredential(Username, Password)   '認証情報を取得
                        ' Credential is set only here. After a file response or with no user name
                        ' it stays Nothing.
                        Exit While
                    End If
                End If
                Finally
                    res.Close()
                End Try
            End While
        End If
    End Sub

    ''' <summary>Hostから取得したいURIを返す</summary>
    ''' <remarks>ダウンロード先のHostを取得するためのプロパティ</remarks>
    ''' <returns>ダウンロード先の文字列</returns>
    Public ReadOnly Property Uri() As System.Uri
        Get
            Return Url
        End Get
    End Property

    ''' <summary>
    ''' 現在のタイムアウト値を取得する関数
    ''' </summary>
    ''' <returns>現在のタイムアウト値</returns>
    ''' <remarks>現在のタイムアウト値を読み込む際に使用する</remarks>
    Public Function get_Timeout() As Integer
        Return Timeout
    End Function
#End Region

#Region "constant-定数"
    ''' <summary>ファイルから取得したことを表すstr</summary>
    Const TYPE_FILE_WEB_RESPONSE As String = "System.Net.FileWebResponse"
    ''' <summary>HTTPから取得したことを表すstr</summary>
    Const TYPE_HTTP_WEB_RESPONSE As String = "System.Net.HttpWebResponse"
    ''' <summary>データを一気に取得する数(Byte)</summary>
    Const READ_STEPSIZE As Integer = 1024
#End Region

#Region "変数-定数"
    Private Credential As Net.NetworkCredential
    Private ResponseType As String
#End Region

#Region "ダウンロード"
    ''' <summary>
    ''' ダウンロード状況を知らせるイベント
    ''' </summary>
    ''' <remarks>ブロックをダウンロードする事に発生する</remarks>
    Public Event BlockDownloaded(ByVal sender As Object, ByVal e As DownloadStatus)

    ''' <summary>ダウンロード失敗時に発生する</summary>
    Public Event DownloadFailed(ByVal sender As Object, ByVal e As DownloadStatus)

    ''' <summary>
    ''' ファイルを読み込む基本関数
    ''' </summary>
    ''' <returns>取得したデータのバイト配列</returns>
    Public Function Readfile() As Byte()
        'Url, req, res, stream, Fileのサイズ, 現在のデータ量,filedata
        Dim ReadData As Integer                     'すでに読み込んだデータの容量

        '初期化
        Dim req As Net.WebRequest = Net.WebRequest.Create(Url)
        ' With no stored credential, Readfile sends the request without credentials.
        If Me.Credential IsNot Nothing Then
            req.Credentials = Me.Credential
        End If
        ' The value is in milliseconds. The default of 300000 is 5 minutes.
        req.Timeout = Me.Timeout

        Dim res As Net.WebResponse = req.GetResponse()
        If Me.ResponseType = TYPE_HTTP_WEB_RESPONSE Then
            If DirectCast(res, Net.HttpWebResponse).StatusCode <> 200 Then
                Dim description As String = DirectCast(res, Net.HttpWebResponse).StatusDescription
                res.Close()
                Throw New Net.WebException("Httpエラー: " & description)
            End If
        End If

        Dim ContentLength As Long = res.ContentLength
        ' The buffer is allocated once at the full size, so the length must be known and must fit
        ' in an Integer. A length of -1 means the server did not send one.
        If ContentLength < 0 OrElse ContentLength > Integer.MaxValue Then
            res.Close()
            Throw New Net.WebException("サイズエラー: " & ContentLength.ToString())
        End If
        ' The range check above keeps this conversion from overflowing.
        Dim FileSize As Integer = CInt(ContentLength)
        Dim FileData As Byte() = Nothing
        Dim stream As IO.Stream = Nothing

        Try
            'サイズを設定
            ReDim FileData(FileSize - 1)

            '読み込み準備
            stream = res.GetResponseStream

            'ファイル読み込み
            Dim readCount As Integer
            Dim needRead As Integer
            Do
                ' Each read asks for at most READ_STEPSIZE bytes and never more than the space
                ' left. For a 2500-byte file the requests are 1024, 1024 and 452, then 0. A
                ' request for 0 returns 0, which ends the loop.
                If FileSize - ReadData < READ_STEPSIZE Then
                    needRead = FileSize - ReadData
                Else
                    needRead = READ_STEPSIZE
                End If
                ' Read may return fewer bytes than asked for, so ReadData advances by the count
                ' actually read.
                readCount = stream.Read(FileData, ReadData, needRead)
                ReadData += readCount

                ' The event fires after every read, including the last one that returns 0. The
                ' final progress value is therefore reported twice.
                RaiseEvent BlockDownloaded(Me, New DownloadStatus(FileSize, ReadData))
            Loop While readCount <> 0
        Catch ex As Exception
            'エラーがあったので強制終了
            RaiseEvent DownloadFailed(Me, New DownloadStatus(FileSize, ReadData))
            ' DownloadFailed reports the bytes read so far, before the exception reaches the
            ' caller.
            Throw ex                                        'エラーを投げる
        Finally
            ' The stream and the response are closed on success and on failure alike.
            stream.Close()
            res.Close()
        End Try

        'データがあるだけ返す
        Return FileData
    End Function
#End Region
End Class

''' <summary>データダウンロード状況クラス</summary>
''' <remarks>ダウンロードの進み具合を通知するためのクラス</remarks>
Public Structure DownloadStatus
    ''' <summary>ファイルのすべての長さ</summary>
    Dim FileLength As Int32
    ''' <summary>現在読み込まれている値</summary>
    Dim Readed As Int32
    ''' <summary>構造体初期化</summary>
    Public Sub New(ByVal Filelength As Integer, ByVal Readed As Integer)
        Me.FileLength = Filelength
        Me.Readed = Readed
    End Sub
End Structure

''' <summary>
''' 認証エラーの例外クラス
''' </summary>
Public Class CredentialException
    Inherits Exception

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="message">エラー内容</param>
    ''' <remarks>認証がキャンセルされた場合に例外を発生する</remarks>
    Public Sub New(ByVal message As String)
        'エラーメッセージを作成
        MyBase.New("認証エラー:アクセスできませんでした(" & message & ")")
    End Sub
End Class

Imports System.Net
Imports System.Reflection
Imports WindowsApplication7

''' <summary>
''' Test helpers: a fresh Setting.ini, the main window started as Form1.Main starts it, answers to
''' the dialogs that the program opens, and waits while its threads work.
''' </summary>
Module Gui
    Public ReadOnly Folder As String = Path.GetDirectoryName(GetType(Form1).Assembly.Location)
    Private Const ALL As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Puts the shipped Setting.ini into the program folder with edits "Section.Key=Value" and
    ''' empties the save folder Files.
    ''' </summary>
    Public Sub Fresh(ParamArray edits() As String)
        Environment.CurrentDirectory = Folder
        Dim lines As New List(Of String)(File.ReadAllLines(Path.Combine(Folder, "fresh", "Setting.ini")))
        For Each edit As String In edits
            Dim dot As Integer = edit.IndexOf(".")
            Dim key As String = edit.Substring(dot + 1, edit.IndexOf("=") - dot)
            Dim i As Integer = lines.IndexOf("[" & edit.Substring(0, dot) & "]") + 1
            While Not lines(i).StartsWith(key)
                i += 1
            End While
            lines(i) = edit.Substring(dot + 1)
        Next
        File.WriteAllLines(Path.Combine(Folder, "Setting.ini"), lines)
        If Directory.Exists("Files") Then Directory.Delete("Files", True)
    End Sub

    Public Function Start() As Form1
        Dim f As New Form1
        f.Show()
        Pump(300)
        Return f
    End Function

    ''' <summary>Stops a run and the status thread, so that nothing of this window outlives the test.</summary>
    Public Sub Finish(ByVal f As Form1)
        f.CheckBox1.Checked = False
        CType(Field(f, "MessageControl"), StringControl).Abort()
        f.Hide()
    End Sub

    Public Sub Pump(ByVal milliseconds As Integer)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop While Now < until
    End Sub

    ''' <summary>Pumps until the condition holds, for at most the given seconds.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 15) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(20)
        Loop While Now < until
        Return False
    End Function

    ''' <summary>Waits until the status bar shows a message that holds the text.</summary>
    Public Sub AssertStatus(ByVal f As Form1, ByVal text As String)
        Assert.True(WaitFor(Function() f.StatusBarPanel1.Text.Contains(text)), "status never showed: " & text)
    End Sub

    Public Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, ALL).GetValue(target)
    End Function

    ''' <summary>Calls a method that the program or WinForms does not make public (OnMouseMove...).</summary>
    Public Sub Raise(ByVal target As Object, ByVal name As String, ByVal e As EventArgs)
        Dim type As Type = target.GetType()
        While type.GetMethod(name, ALL, Nothing, {e.GetType()}, Nothing) Is Nothing
            type = type.BaseType
        End While
        type.GetMethod(name, ALL, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    Public Function Png(ByVal color As Color) As Byte()
        Using image As New Bitmap(400, 240), g As Graphics = Graphics.FromImage(image), stream As New MemoryStream
            g.Clear(color)
            image.Save(stream, Imaging.ImageFormat.Png)
            Return stream.ToArray()
        End Using
    End Function
End Module

''' <summary>A test class whose main window f is finished after each test.</summary>
Public MustInherit Class WithMainWindow
    Implements IDisposable
    Protected f As Form1

    Public Sub Dispose() Implements IDisposable.Dispose
        If f IsNot Nothing Then Finish(f)
    End Sub
End Class

''' <summary>
''' Answers the modal dialogs that open while it lives, in order: a DialogResult closes a message
''' box, a String is typed into an input box and confirmed, an Action(Of Form) does what it says
''' once the dialog runs (so that it may open dialogs of its own, which are answered in turn).
''' A dialog beyond the given answers is closed with OK. Texts holds every message box's text,
''' which also goes to standard output; Handled every dialog answered.
''' </summary>
Public Class Answers
    Implements IDisposable
    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly Pending As Queue(Of Object)
    Public ReadOnly Handled As New List(Of Form)
    Private WithEvents Ticker As New Timer With {.Interval = 100}

    Public Sub New(ParamArray answers() As Object)
        Pending = New Queue(Of Object)(answers)
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        For Each dialog As Form In Application.OpenForms
            If Not dialog.Modal OrElse Not dialog.Visible OrElse Handled.Contains(dialog) Then Continue For
            Handled.Add(dialog)
            Dim answer As Object = If(Pending.Count > 0, Pending.Dequeue(), DialogResult.OK)
            If dialog.GetType().Name = "MessageBoxForm" Then
                Texts.Add(CStr(Field(dialog, "msgbox_text")))
                Console.WriteLine(Texts.Last())
            End If
            If TypeOf answer Is String Then
                For Each box As Control In dialog.Controls
                    If TypeOf box Is TextBox Then box.Text = CStr(answer)
                Next
                dialog.DialogResult = DialogResult.OK
            ElseIf TypeOf answer Is DialogResult Then
                dialog.DialogResult = CType(answer, DialogResult)
            Else
                dialog.BeginInvoke(answer, dialog)
            End If
            Return
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class

''' <summary>
''' A web server on 127.0.0.1: each request gets the next of the Bodies (the last one repeats). With a user name it asks for Basic authentication and refuses other credentials. A Status other than 200 is answered without a body.
''' </summary>
Public Class WebServer
    Implements IDisposable
    Public ReadOnly Url As String
    Public Requests As Integer
    Public UserName, Password As String
    Public Status As Integer = 200
    Public Bodies As Byte()()
    Private ReadOnly Listener As New HttpListener

    Public Sub New(ParamArray bodies As Byte()())
        Me.Bodies = bodies
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Url = "http://127.0.0.1:" & CType(probe.LocalEndpoint, IPEndPoint).Port & "/"
        probe.Stop()
        Listener.Prefixes.Add(Url)
        Listener.AuthenticationSchemeSelectorDelegate = Function(request) If(UserName Is Nothing, AuthenticationSchemes.Anonymous, AuthenticationSchemes.Basic)
        Listener.Start()
        Dim worker As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        worker.Start()
    End Sub

    Private Sub Serve()
        While Listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = Listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            If UserName IsNot Nothing Then
                Dim identity = CType(context.User.Identity, HttpListenerBasicIdentity)
                If identity.Name <> UserName OrElse identity.Password <> Password Then
                    context.Response.StatusCode = 401
                    context.Response.AddHeader("WWW-Authenticate", "Basic realm=""test""")
                    context.Response.Close()
                    Continue While
                End If
            End If
            If Status <> 200 Then
                context.Response.StatusCode = Status
                context.Response.Close()
                Continue While
            End If
            Dim body() As Byte = Bodies(Math.Min(Requests, Bodies.Length - 1))
            Threading.Interlocked.Increment(Requests)
            context.Response.ContentLength64 = body.Length
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Close()
    End Sub
End Class

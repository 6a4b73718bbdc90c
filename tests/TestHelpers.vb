Imports System.Net
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A web server on 127.0.0.1 that answers every GET with Body and keeps the last request's target:
''' a path, or the whole URL when the request came through it as a proxy. (Mono's HttpListener
''' turns away a proxied request for another host unless it listens on every address.)
''' </summary>
Public Class LocalServer
    Implements IDisposable

    Private ReadOnly listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
    Public Property Body As String
    Public Property LastUrl As String
    Public ReadOnly Url As String

    Public Sub New(ByVal body As String)
        Me.Body = body
        listener.Start()
        Url = "http://127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port & "/"
        Dim worker As New Thread(AddressOf Answer) With {.IsBackground = True}
        worker.Start()
    End Sub

    Private Sub Answer()
        Try
            Do
                Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                    Dim reader As New IO.StreamReader(stream)
                    LastUrl = reader.ReadLine().Split(" "c)(1)
                    Do While reader.ReadLine() <> ""
                    Loop
                    Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(Body)
                    Dim head() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: " & bytes.Length & vbCrLf & vbCrLf)
                    stream.Write(head, 0, head.Length)
                    stream.Write(bytes, 0, bytes.Length)
                End Using
            Loop
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Stop()
    End Sub
End Class

Public Module UI
    ''' <summary>
    ''' Puts the control on a Form and shows it, as a host would.
    ''' </summary>
    Public Function Shown(Of T As Control)(ByVal control As T) As T
        Dim host As New Form With {.Width = 700, .Height = 500}
        host.Controls.Add(control)
        host.Show()
        Application.DoEvents()
        Return control
    End Function

    ''' <summary>
    ''' Plays the user's part in the next modal Form of type T: once it is open, act runs on it.
    ''' </summary>
    Public Sub WhenShown(Of T As Form)(ByVal act As Action(Of T))
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso f.Modal)
                                   If dialog IsNot Nothing Then
                                       timer.Stop()
                                       act(dialog)
                                   End If
                               End Sub
        timer.Start()
    End Sub

    Public Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>
    ''' Clicks the button of the next modal dialog that bears text, once the dialog is open.
    ''' </summary>
    Public Sub PressWhenShown(ByVal text As String, Optional ByVal first As Action(Of Form) = Nothing)
        WhenShown(Of Form)(Sub(dialog)
                               If first IsNot Nothing Then first(dialog)
                               AllControls(dialog).OfType(Of Button).First(Function(b) b.Text = text).PerformClick()
                           End Sub)
    End Sub

    ''' <summary>
    ''' Gives the control a new window, as the framework does when a style changes.
    ''' </summary>
    Public Sub RecreateHandle(ByVal control As Control)
        GetType(Control).GetMethod("RecreateHandle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, Nothing)
    End Sub

    Public Function TempFolder() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(path)
        Return path
    End Function

    ''' <summary>
    ''' True as soon as condition holds, False when it still fails after ten seconds.
    ''' </summary>
    Public Function Eventually(ByVal condition As Func(Of Boolean)) As Boolean
        Dim deadline As Date = Now.AddSeconds(10)
        Do Until condition()
            If Now > deadline Then Return False
            Threading.Thread.Sleep(50)
        Loop
        Return True
    End Function
End Module

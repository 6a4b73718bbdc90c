Imports System.Net
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' An HttpListener on 127.0.0.1 that answers every request with Body and keeps the last request's
''' URL.
''' </summary>
Public Class LocalServer
    Implements IDisposable

    Private ReadOnly listener As New HttpListener
    Public Property Body As String
    Public Property LastUrl As String
    Public ReadOnly Url As String

    Public Sub New(ByVal body As String)
        Me.Body = body
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Url = "http://127.0.0.1:" & port & "/"
        listener.Prefixes.Add(Url)
        listener.Start()
        Dim worker As New Thread(AddressOf Answer) With {.IsBackground = True}
        worker.Start()
    End Sub

    Private Sub Answer()
        Try
            Do
                Dim context As HttpListenerContext = listener.GetContext()
                LastUrl = context.Request.RawUrl
                Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(Body)
                context.Response.OutputStream.Write(bytes, 0, bytes.Length)
                context.Response.Close()
            Loop
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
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
                                   Dim dialog As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                   If dialog IsNot Nothing AndAlso dialog.Visible Then
                                       timer.Stop()
                                       act(dialog)
                                   End If
                               End Sub
        timer.Start()
    End Sub

    Public Function TempFolder() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(path)
        Return path
    End Function
End Module

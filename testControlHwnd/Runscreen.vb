Public Class Runscreen
    'launches a screensaver program inside this control. 
    'This control fullscreen can be used to display desktop wallpaper.

    Dim screenSaverProc As Process = Nothing
    Private _screensaverPath As String

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    '' Property to set to run desktop background

    Public Property RunDesktopBackground() As String
        Get
            Return _screensaverPath
        End Get
        Set(ByVal Value As String)
            ' Windows property collection
            Me.Top = 0
            Me.Left = 0
            Me.Height = Screen.PrimaryScreen.WorkingArea.Height
            Me.Width = Screen.PrimaryScreen.WorkingArea.Width
            Dim Progman As IntPtr
            Dim SHELLDLL As IntPtr
            Dim FolderView As Object
            Try
                ' Walks Progman, then SHELLDLL_DefView, then the SysListView32 named FolderView;
                ' if any of them is missing, nothing is reparented and no screensaver starts.
                Progman = Win32Functions.FindWindow("ProgMan", Nothing)
                If Not Progman.Equals(IntPtr.Zero) Then
                    SHELLDLL = Win32Functions.FindWindowEx(Progman, IntPtr.Zero, "SHELLDLL_DefView", Nothing)
                    If Not SHELLDLL.Equals(IntPtr.Zero) Then
                        FolderView = Win32Functions.FindWindowEx(SHELLDLL, IntPtr.Zero, "SysListView32", "FolderView")
                        If Not FolderView.Equals(IntPtr.Zero) Then
                            ' Reparenting into the desktop icon list view puts this control behind
                            ' the icons.
                            Win32Functions.SetParent(CType(Me.Handle.ToInt32, System.IntPtr), CType(FolderView, System.IntPtr))
                            ScreensaverPath = Value
                        End If
                    End If
                End If
                Me.SendToBack()
            Catch ex As Exception

            End Try

        End Set
    End Property
    'property to set screensaver path
    Public Property ScreensaverPath() As String
        Get
            Return _screensaverPath
        End Get
        Set(ByVal Value As String)
            Me.Visible = True
            _screensaverPath = Value
            ' The /p switch with this control's handle asks the screensaver for preview mode drawn
            ' into this window; every assignment relaunches.
            LaunchScreensaver(" ""/p" + Me.Handle.ToString() + """")
        End Set
    End Property

    'Launches screensaver with given arguments
    Private Sub LaunchScreensaver(ByVal args As String)

        Try
            'Kill previous process
            If Not screenSaverProc Is Nothing Then
                ' Only one screensaver process is kept: any earlier one still running is killed
                ' before a new launch.
                If Not screenSaverProc.HasExited Then screenSaverProc.Kill()
                screenSaverProc = Nothing
            End If


            If Not String.IsNullOrEmpty(ScreensaverPath) Then
                Me.Visible = True
                Dim start As New ProcessStartInfo(ScreensaverPath, args)
                start.UseShellExecute = False

                screenSaverProc = Process.Start(start)
            Else
                ' A null or empty path hides the control instead of launching anything.
                Me.Visible = False
            End If
        Catch e As Exception
            ' Failures from Kill or Start surface as one exception carrying the path.
            Throw New Exception("Could not launch screensaver:" & ScreensaverPath, e)
        End Try
    End Sub
    'read only property to get the handle of the form.
    Public ReadOnly Property Hwnd() As Integer
        Get
            Return Me.Handle.ToInt32
        End Get
    End Property
    Public Overloads Sub Show()
        Me.Visible = True
        Me.BringToFront()
        MyBase.Show()
    End Sub
    Public Overloads Sub Close()
        ' An empty path ends the running screensaver.
        ScreensaverPath = Nothing
        Me.Dispose()
    End Sub
End Class

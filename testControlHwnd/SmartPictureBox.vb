Imports System.Windows.Forms
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility
Imports testControlHwnd.ActiveXControlHelpers

''' <summary>
''' Wraps PictureBox for VB6 and ActiveX hosts. It exposes OLE colours, IPicture conversion, window
''' handles and file-based image loading.
''' </summary>
Public Class SmartPictureBox : Inherits PictureBox

    Public Delegate Sub ClickEventHandler()
    Public Delegate Sub DblClickEventHandler()
    Public Shadows Event Click As ClickEventHandler
    Public Event DblClick As DblClickEventHandler

    ''' <summary>
    ''' Handles the base Click and re-raises it through the shadowing, parameterless Click event
    ''' that VB6 hosts expect.
    ''' </summary>
    Private Sub SmartPictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        RaiseEvent Click()
    End Sub

    Private Sub SmartPictureBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        RaiseEvent DblClick()
    End Sub


#Region "New Properties Methods"
    '--Useful examples when working with ActiveX Controls that use OLE_COLOR types to
    'interface with other programs.

    Overloads Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property

    'Exposing Olecolors and Backcolor to VBA and VB6 Programming
    Overloads Property ForegroundColor() As Integer
        Get
            ' The host sees colours as Integer OLE_COLOR values. These are converted to and from
            ' Color on every get and set.
            Return GetOleColorFromColor(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Integer)
            MyBase.ForeColor = GetColorFromOleColor(Value)
        End Set
    End Property
    Overloads Property BackgroundColor() As Integer
        Get
            Return GetOleColorFromColor(MyBase.BackColor)

        End Get
        Set(ByVal Value As Integer)
            MyBase.BackColor = GetColorFromOleColor(Value)
        End Set
    End Property


    Overrides Property BackgroundImage() As System.Drawing.Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(ByVal value As System.Drawing.Image)
            ' If assignment throws, the background is cleared and the exception is not passed to
            ' the caller.
            Try
                MyBase.BackgroundImage = value
            Catch ex As Exception
                MyBase.BackgroundImage = Nothing
            End Try
        End Set
    End Property

#End Region

    Sub ZOrder(ByVal index As VB6.ZOrderConstants)
        Select Case index
            Case VB6.ZOrderConstants.BringToFront
                Me.BringToFront()
            Case VB6.ZOrderConstants.SendToBack
                Me.SendToBack()
        End Select
    End Sub

    ' *******************************************************
    ' Overridden methods for ActiveX refresh compatibility 
    ' *******************************************************

    ''' <summary>
    ''' Overridden to force repaint
    ''' </summary>
    Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub

#Region " InterOp Control Support Code "
#Region " Base InteropControl Code "
    ' *******************************************************************
    ' *** BASE ACTIVEX INTEROP SUPPORT 
    ' *******************************************************************

    ''' <summary>
    ''' This method tests to see if the control has the focus and
    ''' if not forces focus. It's primarily used for ControKey handling.
    ''' Required for Tab/Shift Keys and other control's Arrow keys to 
    ''' 'bubble' to the control.
    ''' </summary>
    Private Sub UserControl_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        HandleFocus(CType(Me.Container, UserControl))
    End Sub

    ''' <summary>
    ''' Override that surfaces the OnEnter event when the Control gets the
    ''' focus message directly. Required for Focus handling when
    ''' control is hosted in ActiveX controls.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        If m.Msg = &H7 Then
            ' WM_SETFOCUS
            Me.OnEnter(New System.EventArgs())

        ElseIf ((m.Msg = &H210 AndAlso (m.WParam.ToInt32() = &H201 OrElse m.WParam.ToInt32() = &H204))) Then
            ' WM_PARENTNOTIFY (0x210)
            ' WM_LBUTTONDOWN (0x201)
            ' WM_RBUTTONDOWN (0x204)

            ' Cheesy, but required for some reason in WebBrowserEx
            If (Not Me.ContainsFocus()) Then
                Me.OnEnter(New System.EventArgs())
            End If
        ElseIf ((m.Msg = &H2 AndAlso Not Me.IsDisposed) AndAlso Not Me.Disposing AndAlso Not Me.RecreatingHandle) Then
            ' WM_DESTROY dispose self - required since some containers
            ' like .NET 1.1 and lesser aren't hosting controls as Children
            Me.Dispose()
        End If

        MyBase.WndProc(m)
    End Sub

    ' --
    ' Fix up one-off event handlers when a child control is added
    ' --
    Private Sub InteropUserControl_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles MyBase.ControlAdded
        ' Each child control added later is passed to WireUpHandlers with ValidationHandler.
        WireUpHandlers(e.Control, New EventHandler(AddressOf Me.ValidationHandler))
    End Sub

    '   Validation handler. Since this control supresses input via it's internal
    '   message loop this code causes validation events to fire when the
    '   control exits. Fires Validation and Validated events.
    Friend Sub ValidationHandler(ByVal sender As Object, ByVal e As EventArgs)
        ' Nothing happens while focus is still within this control or its children.
        If Me.ContainsFocus Then Exit Sub
        Me.OnLeave(e)

        If Me.CausesValidation Then
            Dim ce As New System.ComponentModel.CancelEventArgs
            Me.OnValidating(ce)

            Dim c As System.Windows.Forms.ContainerControl = CType(Me.GetContainerControl(), ContainerControl)

            ' When validation is cancelled and an active control exists, focus goes back to it and
            ' Validated is not raised.
            If ce.Cancel AndAlso c.ActiveControl IsNot Nothing Then
                c.ActiveControl.Focus()
            Else
                Me.OnValidated(e)
            End If
        End If
    End Sub

#End Region
#End Region
    ''' <summary>
    ''' Load reads ImageLocation synchronously, so a bad path throws here.
    ''' </summary>
    Overloads Sub SetImage(ByVal value As String)
        Me.ImageLocation = value
        Me.Load()
    End Sub
    Overloads Sub Background(ByVal value As String)
        ' Image.FromFile throws before the property setter runs, so the catch in BackgroundImage
        ' does not cover a missing or unreadable file.
        Me.BackgroundImage = Image.FromFile(value)
    End Sub
    Function Getback() As Object
        Return GetIPictureFromPicture(Me.BackgroundImage)
    End Function
    Function GetImage() As Object
        Return GetIPictureFromPicture(Me.Image)
    End Function
    Overloads Sub SetImageFromPicture(ByVal value As Object)
        Me.Image = GetPictureFromIPicture(value)
    End Sub
#Region "Hwnd Control"
    Sub Show()
        Me.Visible = True
        Me.BringToFront()
        MyBase.Show()
    End Sub
    Sub Close()
        Me.Dispose()
    End Sub
    ReadOnly Property Hwnd() As Integer
        Get
            Return Me.Handle.ToInt32()
        End Get
    End Property
    ''' <summary>
    ''' TopLevelControl is Nothing until the control is parented, and this then throws
    ''' NullReferenceException.
    ''' </summary>
    ReadOnly Property GetownerformHwnd() As Integer
        Get
            Return Me.TopLevelControl.Handle.ToInt32
        End Get
    End Property
#End Region
    Dim strFilepath As String = ""
    ''' <summary>
    ''' Setting the path loads the image at once. A path to a file that does not exist is stored but
    ''' leaves the current background unchanged.
    ''' </summary>
    Property path()
        Get
            Return strFilepath
        End Get
        Set(ByVal value)
            strFilepath = value
            loadImage()
        End Set
    End Property
    Private Sub loadImage()
        If Not IO.File.Exists(strFilepath) Then Exit Sub

        Try
            Dim img As Image = Image.FromFile(strFilepath)
            Dim iwidth As Integer = Me.Width
            Dim iheight As Integer = Me.Height
            Dim iaspect As Double = img.Width / img.Height


            ' Wide images are scaled to the control width and all others to the control height.
            ' For example, an 800x400 image in a 200x150 box has aspect 2.0 and becomes 200x100. A
            ' 300x600 image has aspect 0.5 and becomes 75x150. The result can overflow the other
            ' side, which Zoom layout then fits.
            If iaspect > 1.0 Then
                iwidth = Me.Width
                iheight = CInt(Me.Width / iaspect)
            Else
                iheight = Me.Height
                iwidth = CInt(Me.Height * iaspect)
            End If

            ' A zero width or height makes the Bitmap constructor throw, and the catch then shows
            ' ErrorImage.
            Dim bmp As New Bitmap(iwidth, iheight)
            Dim g As Graphics = Graphics.FromImage(bmp)

            g.DrawImage(img, 0, 0, bmp.Width, bmp.Height)
            g.Dispose()

            Me.BackgroundImage = bmp
            ' Only the scaled copy is kept, so the loaded image can be released.
            img.Dispose()
        Catch ex As Exception
            Me.BackgroundImage = Me.ErrorImage
        End Try
    End Sub
    Public Sub New()
        MyBase.New()
        InitializeComponent()

        Me.OnCreateControl()

        ' Zoom keeps the aspect ratio of whatever background is set, including images not loaded
        ' through path.
        Me.BackgroundImageLayout = ImageLayout.Zoom

    End Sub

End Class

' Wraps a browser control that can render its loaded page into a scaled bitmap and exchange
' strings with the page's script. There are two capture paths. When UseImageFromURl is on, this
' control's own DocumentCompleted draws the control into a new bitmap of ImageWidth × Imageheigt
' and raises PictureDone, then Pagedone. CreateImagefromUrl instead loads a URL into a hidden
' ExWebBrowser and captures it on that browser's DocumentCompleted. Both paths write the same
' _Bitmap and _Image fields, so the latest capture is what GetBitmap, GetImage, GetImageObject and
' Saveimage use. When enableWindowExternal is on, the Get... members call named script functions
' in the current document; when it is off, or the call throws, they return Nothing.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Public Class SmartWebBrowser
    ''' <summary>
    ''' Aspect passed to OleDraw. Only CONTENT is used here, which asks the ActiveX object to paint
    ''' its normal page view.
    ''' </summary>
    Public Enum DVASPECT
        CONTENT = 1
        THUMBNAIL = 2
        ICON = 4
        DOCPRINT = 8
    End Enum 'DVASPECT
    ''' <summary>
    ''' OleDraw asks the COM object behind pUnk to paint itself onto the device context hdcDraw,
    ''' within lprcBounds.
    ''' </summary>
    <DllImport("ole32.dll")> _
    Public Shared Function OleDraw(ByVal pUnk As IntPtr, ByVal dwAspect As DVASPECT, ByVal hdcDraw As IntPtr, ByRef lprcBounds As Rectangle) As Integer
    End Function 'OleDraw
    'draw control
    Private _External As Boolean
    ''' <summary>
    ''' When True, each DocumentCompleted of this control makes a new capture.
    ''' </summary>
    Private _Useimage As Boolean
    ''' <summary>
    ''' Target size of the next capture, in pixels; CreateImagefromUrl overwrites both values.
    ''' </summary>
    Private _Imageheight As Integer = 100
    Private _Imagewidth As Integer = 100
    ''' <summary>
    ''' Both capture paths point this at the same Bitmap object that _Bitmap holds.
    ''' </summary>
    Private _Image As Image
    Private _Bitmap As Bitmap
    ''' <summary>
    ''' Hidden browser owned by this control. WithEvents routes its DocumentCompleted to
    ''' CaptureBrowser_DocumentCompleted.
    ''' </summary>
    Private WithEvents CaptureBrowser As ExWebBrowser
    ''' <summary>
    ''' Set True only by ANavigate and back to False after each DocumentCompleted of this control,
    ''' so a plain Navigate leaves it unchanged.
    ''' </summary>
    Public Busy As Boolean
    Public Event PictureDone As PictureDoneEventhandler
    ''' <summary>
    ''' Raised after every completed document of this control, after any capture and its
    ''' PictureDone.
    ''' </summary>
    Public Event Pagedone As PagedoneEventHandler
    ''' <summary>
    ''' The page size and the output image size are given in different orders. The URL is loaded in
    ''' a new hidden ExWebBrowser that replaces, and disposes, any earlier one, and the capture
    ''' happens in CaptureBrowser_DocumentCompleted.
    ''' </summary>
    Public Sub CreateImagefromUrl(ByVal Pageurl As String, ByVal Pheight As Integer, ByVal Pwidth As Integer, ByVal IWidth As Integer, ByVal IHeight As Integer)
        If CaptureBrowser IsNot Nothing Then CaptureBrowser.Dispose()
        ' Assigning a new instance to a WithEvents field moves the DocumentCompleted handler to
        ' that instance.
        CaptureBrowser = New ExWebBrowser
        _Imageheight = IHeight
        _Imagewidth = IWidth
        ' The browser's size sets the page layout, and the capture is then scaled to the image
        ' size; for example, a 1024×768 page with a 256×192 image gives a quarter-size thumbnail.
        CaptureBrowser.Size = New Size(Pwidth, Pheight)
        CaptureBrowser.Navigate(Pageurl)
    End Sub
    ''' <summary>
    ''' Each AddHandler has its own Try, so an object with only one of the two methods still gets
    ''' that one attached. Failures are ignored.
    ''' </summary>
    Public Sub AddEeventH(ByVal value As Object)
        Try
            AddHandler PictureDone, AddressOf value.PictureDone
        Catch ex As Exception
        End Try
        Try
            AddHandler Pagedone, AddressOf value.Pagedone
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Renders the control at its current Width × Height into a temporary bitmap through OleDraw,
    ''' then stretches that bitmap onto the caller's Bitmap. The caller keeps ownership of Bitmap;
    ''' the temporary one is disposed here.
    ''' </summary>
    Public Sub DrawToBitmap(ByVal Bitmap As Bitmap)
        Dim Ibitmap As Bitmap = Nothing
        Dim ImageGraphics As Graphics = Nothing
        Dim pUnk As IntPtr
        Dim hdc As IntPtr
        Try
            Ibitmap = New Bitmap(Width, Height)
            ' GetIUnknownForObject adds a COM reference, which the Finally block gives back with
            ' Marshal.Release.
            pUnk = Marshal.GetIUnknownForObject(ActiveXInstance)
            ImageGraphics = Graphics.FromImage(Ibitmap)
            ' GetHdc locks the Graphics until ReleaseHdc, which is why the Finally block releases
            ' the DC before disposing the Graphics.
            hdc = ImageGraphics.GetHdc()
            OleDraw(pUnk, DVASPECT.CONTENT, hdc, New Rectangle(0, 0, Ibitmap.Width, Ibitmap.Height))
        Finally
            ' hdc and pUnk start as IntPtr.Zero, so these checks skip releases for steps that
            ' never ran because an earlier one threw.
            If Not hdc.Equals(IntPtr.Zero) Then
                ImageGraphics.ReleaseHdc(hdc)
            End If
            If ImageGraphics IsNot Nothing Then
                ImageGraphics.Dispose()
            End If
            If Not pUnk.Equals(IntPtr.Zero) Then
                Marshal.Release(pUnk)
            End If
        End Try
        Dim scaledGraphics As Graphics = Nothing
        Try
            scaledGraphics = Graphics.FromImage(Bitmap)
            ' The image is stretched to the target and its aspect ratio is not kept; an 800×600
            ' control drawn into 100×100 is shrunk 8 times across and 6 times down.
            scaledGraphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            scaledGraphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            scaledGraphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            scaledGraphics.DrawImage(Ibitmap, 0, 0, Bitmap.Width, Bitmap.Height)
        Finally
            If scaledGraphics IsNot Nothing Then
                scaledGraphics.Dispose()
            End If
            ' Ibitmap is always set here, because a failure in the first block leaves the method
            ' before this block runs.
            Ibitmap.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' A new value affects only the next capture; an existing bitmap keeps its size.
    ''' </summary>
    Public Property Imageheigt() As Integer
        Get
            Return _Imageheight
        End Get
        Set(ByVal value As Integer)
            _Imageheight = value
        End Set
    End Property
    Public Property ImageWidth() As Integer
        Get
            Return _Imagewidth
        End Get
        Set(ByVal value As Integer)
            _Imagewidth = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the stored bitmap object itself, the same object GetImage returns, so disposing it
    ''' affects both.
    ''' </summary>
    Public ReadOnly Property GetBitmap() As Bitmap
        Get
            Try
                Return _Bitmap
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    ' make it activexsave from html
    Public Property enableWindowExternal() As Boolean
        Get
            Return _External
        End Get
        Set(ByVal value As Boolean)
            ' Each True assignment installs a fresh WindowExternal, dropping anything added to the
            ' earlier one. _External also gates every script member below.
            _External = value
            If _External Then
                ObjectForScripting = New WindowExternal()
            Else
                ObjectForScripting = Nothing
            End If
        End Set
    End Property

    ' who cares it to say bussy or not move along . control has better way to say it 
    Public Sub ANavigate(ByVal url As String)
        Busy = True
        Navigate(url)
    End Sub
    Public Sub Show()
        ' Visible is set and the control is raised in z-order before the base Show runs.
        Me.Visible = True
        BringToFront()
        MyBase.Show()
    End Sub

    Public Sub Close()
        ' After this the control is disposed and cannot be used again.
        Me.Dispose()
    End Sub

    Public ReadOnly Property Hwnd() As Integer
        Get
            Try
                ' Reading Handle creates the window handle if it does not exist yet. Returning
                ' Nothing from an Integer property gives 0.
                Return Handle.ToInt32
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property
    Public Property UseImageFromURl() As Boolean
        Get
            Return _Useimage
        End Get
        Set(ByVal value As Boolean)
            _Useimage = value
        End Set
    End Property

    Public ReadOnly Property GetImage() As Image
        Get
            Try
                Return _Image
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property
    Public Function GetImageObject() As Object
        Try
            ' Passes the current image to ActiveXControlHelpers.GetIPictureFromPicture and returns
            ' its result, or Nothing if that call throws.
            Return ActiveXControlHelpers.GetIPictureFromPicture(GetImage)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Function Saveimage(ByVal Value As String) As Boolean
        Try
            ' Writes PNG data whatever extension the path has. It returns False when no capture
            ' has been made yet, because _Bitmap is then Nothing, and also when the save fails.
            _Bitmap.Save(Value, System.Drawing.Imaging.ImageFormat.Png)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Delegate Sub PictureDoneEventhandler()
    Public Delegate Sub PagedoneEventHandler()
    ''' <summary>
    ''' A page with frames can raise DocumentCompleted more than once, and each time makes a new
    ''' bitmap and raises both events.
    ''' </summary>
    Private Sub SmartWebBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles Me.DocumentCompleted

        ' Capture errors are swallowed so that Busy is still cleared and Pagedone is still raised.
        Try
            If _Useimage Then
                _Bitmap = New Bitmap(_Imagewidth, _Imageheight)
                DrawToBitmap(_Bitmap)
                RefreshPicture(_Bitmap)
            End If
        Catch ex As Exception
        End Try
        Busy = False
        RaiseEvent Pagedone()
    End Sub
    ''' <summary>
    ''' Focus and parent-notify messages are turned into OnEnter calls, and WM_DESTROY triggers
    ''' Dispose.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = &H7 Then
            ' Invoke the OnEnter event when the window receives the focus via the WM_SETFOCUS message or via a mouse click.  
            ' OnEnter will only get raised if the control's TabStop property is true.  This is something to consider if you're 
            ' handling focus/activation of a container, but have TabStop set to false.
            OnEnter(New EventArgs())

        ElseIf (m.Msg = &H210 AndAlso (m.WParam.ToInt32() = &H201 OrElse m.WParam.ToInt32() = &H204)) Then
            ' Check if we've received a WM_PARENTNOTIFY message where wParam is either WM_LBUTTONDOWN or WM_RBUTTONDOWN.
            ' If this is true, then some control in our UserControl has gotten focus and we should raise OnEnter.
            If (Not ContainsFocus) Then
                OnEnter(New EventArgs())
            End If

        ElseIf (m.Msg = &H2 AndAlso Not (IsDisposed OrElse Disposing OrElse RecreatingHandle)) Then
            ' Dispose if we're receiving WM_DESTROY and we haven't already been destroyed
            ' This makes sure we clean up after our window handle gets destroyed, even if it's destroyed
            ' externally (ie. via Spy++).
            Dispose()
        End If
        ' Every message, including WM_DESTROY after Dispose has run, still reaches the base
        ' WndProc.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Publishes im as the current image before telling PictureDone handlers, so those handlers can
    ''' read GetImage.
    ''' </summary>
    Private Sub RefreshPicture(ByVal im As Image)
        _Image = im
        RaiseEvent PictureDone()

    End Sub

    Private Sub CaptureBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles CaptureBrowser.DocumentCompleted
        ' The image is drawn while CaptureBrowser is still alive, because drawing needs its ActiveX
        ' instance. CaptureBrowser is disposed only after handlers of PictureDone have run.
        _Bitmap = New Bitmap(_Imagewidth, _Imageheight)
        ' This path ignores _Useimage and does not touch Busy or raise Pagedone.
        CaptureBrowser.DrawToBitmap(_Bitmap)
        _Image = _Bitmap
        RaiseEvent PictureDone()
        CaptureBrowser.Dispose()
    End Sub

    ' some spacial functions 
    Public Sub SetApp(ByVal value As String)
        ' The value is always stored under this fixed key, and only while the scripting object is
        ' enabled. Errors are ignored.
        Dim key As String = "foldBCC4D1BB-EB0B-48F7-B2FF-F7CF56BE08C7"
        Try
            If _External Then
                Dim Winobj As WindowExternal = CType(ObjectForScripting, WindowExternal)
                Winobj.AddToListOfSettings(key, value)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Calls the global script function CssbodyCode with no arguments and returns its result as a
    ''' String. The Get... properties below follow the same pattern with other function names.
    ''' </summary>
    Public ReadOnly Property GetCssbody() As String
        Get
            Try
                If _External Then
                    Return Me.Document.InvokeScript("CssbodyCode")
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property
    Public ReadOnly Property GetCssPopupbody() As String
        Get
            Try
                If _External Then
                    Return Me.Document.InvokeScript("CssPopupCode")
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property
    Public ReadOnly Property GETBodyHtmlCode() As String
        Get
            Try
                If _External Then
                    Dim outstring As String = Me.Document.InvokeScript("BodyHtmlCode")
                    outstring = Replace(Replace(outstring, "=""File:///", "=""", , , CompareMethod.Binary), "=""file:///", "=""", , , CompareMethod.Binary)
                    outstring = Replace(Replace(outstring, "File:///", "", , , CompareMethod.Binary), "file:///", "", , , CompareMethod.Binary)

                    Return outstring
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property
    Public ReadOnly Property GETPopupHtmlCode() As String
        Get
            Try
                If _External Then
                    Dim outstring As String = Me.Document.InvokeScript("PopupHtmlCode")
                    ' Same prefix stripping as GETBodyHtmlCode, applied to the result of
                    ' PopupHtmlCode.
                    outstring = Replace(Replace(outstring, "=""File:///", "=""", , , CompareMethod.Binary), "=""file:///", "=""", , , CompareMethod.Binary)
                    outstring = Replace(Replace(outstring, "File:///", "", , , CompareMethod.Binary), "file:///", "", , , CompareMethod.Binary)

                    Return outstring
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property
    Public ReadOnly Property GetFunctionToCallToSetup() As String
        Get
            Try
                If _External Then
                    Return Me.Document.InvokeScript("FunctionToCallToSetup")
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property
    Public ReadOnly Property GetRepeatCalls() As String
        Get
            Try
                If _External Then
                    Return Me.Document.InvokeScript("RepeatCalls")

                Else
                    Return Nothing
                End If
            Catch ex As Exception
                ' Unlike the sibling properties, a failure here shows a message box before
                ' returning Nothing.
                MsgBox(ex.Message)
                Return Nothing
            End Try
        End Get
    End Property
    Public ReadOnly Property GetThescriptpart() As String
        Get
            Try
                If _External Then
                    Return Me.Document.InvokeScript("Thescriptpart")
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Returns the file keys and then the settings keys of the scripting object as one comma-joined
    ''' string. For example, file keys a and b with setting key c give "a,b,c", and with no keys at
    ''' all it returns Nothing.
    ''' </summary>
    Public Function Getkeys() As String
        Try
            If _External Then
                Dim Cssbody As String = GetThescriptpart
                Dim Winobj As WindowExternal = TryCast(ObjectForScripting, WindowExternal)
                Dim i As Integer
                Dim ii As Integer
                Dim s As String = Nothing
                Dim ss As String = Nothing
                For i = 0 To Winobj.ListOfFilesCount - 1
                    If i = 0 Then
                        s = Winobj.FileKey(i)
                    Else
                        s = s & "," & Winobj.FileKey(i)
                    End If
                Next
                For ii = 0 To Winobj.ListOfSettingsCount - 1
                    If ii = 0 Then
                        ss = Winobj.ListKey(ii)
                    Else
                        ss = ss & "," & Winobj.ListKey(ii)
                    End If
                Next

                ' After a For loop the counter equals the item count, including 0 when the loop
                ' body never ran, so i > 0 means at least one file key was added.
                If i > 0 Then
                    If ii > 0 Then
                        Return s & "," & ss
                    Else
                        Return s
                    End If
                Else
                    If ii > 0 Then
                        Return ss
                    Else
                        Return Nothing
                    End If
                End If
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MsgBox(ex)
            Return Nothing
        End Try

    End Function
    Public Sub PutSettingsBack(ByVal Key As String, ByVal value As String)
        Try
            If _External Then
                ' Script receives one ComVisible ScriptValues object, whose Key and Value fields
                ' it can read.
                Me.Document.InvokeScript("AddSettingsBack", New ScriptValues() {New ScriptValues(Key, value)})
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Function Getrank(ByVal surl As String) As String

        Try
            ' The checksum computed for surl is sent as the ch query parameter, next to surl
            ' itself.
            Dim checksum As String = Google.CalculateChecksum(surl)
            Dim request As String = "http://www.google.com/search?client=navclient-auto&ch=" & checksum & "&features=Rank&q=info:" & surl
            Dim client As New Net.WebClient
            Dim response As String = client.DownloadString(request)
            ' The whole third colon-separated field is read as a number. For example,
            ' "Rank_1:1:10" gives "10/10". Any failure, including a non-number, returns Nothing.
            Dim fields() As String = Split(response, ":")
            Dim rank As Int16 = CInt(fields(2))
            Return rank & "/10"

        Catch ex As Exception
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Maps the VB6 z-order constants to BringToFront or SendToBack; any other value leaves the
    ''' order unchanged.
    ''' </summary>
    Public Sub ZOrder(ByVal index As Compatibility.VB6.ZOrderConstants)

        Select Case index
            Case Compatibility.VB6.ZOrderConstants.BringToFront
                BringToFront()
            Case Compatibility.VB6.ZOrderConstants.SendToBack
                SendToBack()
        End Select
    End Sub

End Class

''' <summary>
''' Hidden browser used by CreateImagefromUrl. It carries its own copy of the OleDraw rendering so
''' it can capture itself.
''' </summary>
Friend Class ExWebBrowser
    Inherits WebBrowser
    Public Enum DVASPECT
        CONTENT = 1
        THUMBNAIL = 2
        ICON = 4
        DOCPRINT = 8
    End Enum 'DVASPECT
    <DllImport("ole32.dll")> _
    Public Shared Function OleDraw(ByVal pUnk As IntPtr, ByVal dwAspect As DVASPECT, ByVal hdcDraw As IntPtr, ByRef lprcBounds As Rectangle) As Integer
    End Function 'OleDraw
    ''' <summary>
    ''' Same steps as SmartWebBrowser.DrawToBitmap, but using this browser's own size and ActiveX
    ''' instance, so the page is rendered at the size that CreateImagefromUrl gave it.
    ''' </summary>
    Public Sub DrawToBitmap(ByVal Bitmap As Bitmap)
        Dim Ibitmap As Bitmap = Nothing
        Dim ImageGraphics As Graphics = Nothing
        Dim pUnk As IntPtr
        Dim hdc As IntPtr
        Try
            Ibitmap = New Bitmap(Width, Height)
            pUnk = Marshal.GetIUnknownForObject(ActiveXInstance)
            ImageGraphics = Graphics.FromImage(Ibitmap)
            hdc = ImageGraphics.GetHdc()
            OleDraw(pUnk, DVASPECT.CONTENT, hdc, New Rectangle(0, 0, Ibitmap.Width, Ibitmap.Height))
        Finally
            If Not hdc.Equals(IntPtr.Zero) Then
                ImageGraphics.ReleaseHdc(hdc)
            End If
            If ImageGraphics IsNot Nothing Then
                ImageGraphics.Dispose()
            End If
            If Not pUnk.Equals(IntPtr.Zero) Then
                Marshal.Release(pUnk)
            End If
        End Try
        Dim scaledGraphics As Graphics = Nothing
        Try
            scaledGraphics = Graphics.FromImage(Bitmap)
            scaledGraphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            scaledGraphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            scaledGraphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            scaledGraphics.DrawImage(Ibitmap, 0, 0, Bitmap.Width, Bitmap.Height)
        Finally
            If scaledGraphics IsNot Nothing Then
                scaledGraphics.Dispose()
            End If
            Ibitmap.Dispose()
        End Try

    End Sub
End Class

''' <summary>
''' ComVisible lets page script read the public fields; the PermissionSet attribute demands full
''' trust.
''' </summary>
<PermissionSet(SecurityAction.Demand, Name:="FullTrust")> _
<ComVisible(True)> _
Public Class ScriptValues

    Public Key As String

    Public Value As String

    Public Sub New(ByVal vKey As String, ByVal vValue As String)
        Key = vKey
        Value = vValue
    End Sub
End Class

''' <summary>
''' Conversions and focus helpers for controls hosted by VB6 and other ActiveX containers. It
''' inherits AxHost only to reach AxHost's shared picture conversions.
''' </summary>
Public Class ActiveXControlHelpers
    Inherits System.Windows.Forms.AxHost

    Private Sub New()
        MyBase.New(Guid.Empty.ToString())
    End Sub

    ''' <summary>
    ''' An OLE_COLOR value as the host sees it, e.g. red gives &amp;HFF.
    ''' </summary>
    Public Shared Shadows Function GetOleColorFromColor(ByVal color As Color) As Integer
        Return ColorTranslator.ToOle(color)
    End Function

    Public Shared Shadows Function GetColorFromOleColor(ByVal oleColor As Integer) As Color
        Return ColorTranslator.FromOle(oleColor)
    End Function

    ''' <summary>
    ''' An IPicture COM object for the image.
    ''' </summary>
    Public Shared Shadows Function GetIPictureFromPicture(ByVal image As Image) As Object
        Return AxHost.GetIPictureFromPicture(image)
    End Function

    Public Shared Shadows Function GetPictureFromIPicture(ByVal picture As Object) As Image
        Return AxHost.GetPictureFromIPicture(picture)
    End Function

    ''' <summary>
    ''' Gives the control the focus when it does not have it; Nothing is ignored.
    ''' </summary>
    Public Shared Sub HandleFocus(ByVal control As UserControl)
        If control IsNot Nothing AndAlso Not control.ContainsFocus Then
            control.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hooks handler to the LostFocus event of the control and of all its children.
    ''' </summary>
    Public Shared Sub WireUpHandlers(ByVal control As Control, ByVal handler As EventHandler)
        If control Is Nothing Then Return
        AddHandler control.LostFocus, handler
        For Each child As Control In control.Controls
            WireUpHandlers(child, handler)
        Next
    End Sub
End Class

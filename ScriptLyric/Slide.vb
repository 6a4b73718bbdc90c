' Holds a slide's line number and image path, loading the image whenever the path is set and
' giving a 30 by 30 thumbnail, or Nothing.
Imports System.Drawing.Drawing2D
Imports System.Drawing

Public Class Slide

    ''' <summary>
    ''' The image is loaded only in the setter, so until a path is assigned this text stands alone
    ''' and _image stays Nothing.
    ''' </summary>
    Private _Imagefile As String = "Double Click to browse for image file"
    Private _image As System.Drawing.Image = Nothing
	Private _LineIndex As String = String.Empty

    Public Sub New()
    End Sub

	Public Property Linenumber() As String
		Get
			Return _LineIndex
		End Get

		Set(ByVal value As String)
			Try
				_LineIndex = value
			Catch ex As Exception

			End Try

		End Set

	End Property

    Public Property Imagefile() As String
        Get
            Return _Imagefile
        End Get
        Set(ByVal value As String)
			_Imagefile = value
			' A failed load then leaves Nothing rather than a disposed image.
			If _image IsNot Nothing Then _image.Dispose()
			Try
				_image = Image.FromFile(Imagefile)
			Catch ex As Exception
				_image = Nothing
			End Try
        End Set
    End Property

    Public ReadOnly Property SlideImage() As Image
        Get
			Try

				' When _image is Nothing this throws, and the Catch returns Nothing.
				Return _image.GetThumbnailImage(30, 30, New Image.GetThumbnailImageAbort(AddressOf ThumbnailCallback), IntPtr.Zero)
			Catch ex As Exception
				Return Nothing
			End Try
        End Get
    End Property

    ''' <summary>
    ''' Required by GetThumbnailImage; returning False never aborts it.
    ''' </summary>
    Private Function ThumbnailCallback() As Boolean
		Return False
    End Function
End Class

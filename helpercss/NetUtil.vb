' Converts text, files, images, icons and cursors to and from Base64 strings, and looks up a file
' extension's MIME type in the Windows registry. Text passes through ASCII bytes in both
' directions, while files, images and icons are first read or saved into byte arrays or memory
' streams and then handed to Convert. JPEG compression finds the codec through GetEncoderInfo and
' sets the quality as an encoder parameter. The methods share no state beyond the default MIME
' type constant.
Imports System.Drawing.Imaging
Imports Microsoft.Win32

Public Class NetUtil
    ''' <summary>
    ''' Returned when the extension has no Content Type value or the registry lookup fails.
    ''' </summary>
    Private Const DefMimeType As String = "text/plain"
    Function GetMimeType(ByVal FileExtension As String) As String
        Try
            ' Keys under HKEY_CLASSES_ROOT are looked up by the lowercased extension, so ".JPG"
            ' becomes ".jpg"; if there is no such key, reg is Nothing, GetValue throws, and the
            ' Catch returns the default.
            Dim reg = Registry.ClassesRoot.OpenSubKey(FileExtension.ToLower)
            Dim mimeType = CStr(reg.GetValue("Content Type"))

            If mimeType Is Nothing Then
                mimeType = DefMimeType
            End If

            Return mimeType
        Catch ex As Exception
            Return DefMimeType
        End Try
    End Function

    Public Function Encode(ByVal dec As String) As String
        ' ASCII keeps only characters 0 to 127, so other characters do not survive the round trip
        ' through Decode; "AB" becomes bytes 65 and 66 and then "QUI=".
        Dim bt() As Byte = System.Text.Encoding.ASCII.GetBytes(dec)
        Return Convert.ToBase64String(bt)
    End Function
    Public Function EncodeByte(ByVal bt() As Byte) As String
        Return Convert.ToBase64String(bt)
    End Function

    Public Function Decode(ByVal enc As String) As String
        ' An invalid Base64 string makes FromBase64String throw, and nothing here catches it.
        Dim bt() As Byte = Convert.FromBase64String(enc)
        Return System.Text.Encoding.ASCII.GetString(bt)
    End Function

    Private Function DecodeToByte(ByVal enc As String) As Byte()
        Return Convert.FromBase64String(enc)
    End Function
    ''' <summary>
    ''' Reads the whole file as text and treats its contents as Base64.
    ''' </summary>
    Public Function DecodeFile(ByVal srcFile As String) As String
        Dim fs As New System.IO.StreamReader(srcFile)
        Dim Data As String
        Data = fs.ReadToEnd
        fs.Close()
        Return Decode(Data)
    End Function

    ''' <summary>
    ''' Reads the file as text and returns its ASCII bytes as Base64.
    ''' </summary>
    Public Function EncodeFile(ByVal srcFile As String) As String
        Dim fs As New System.IO.StreamReader(srcFile)
        Dim Data As String
        Data = fs.ReadToEnd
        fs.Close()
        Return Encode(Data)
    End Function

    Public Function FileToBase64String(ByVal path As String) As String
        Dim buf() As Byte
        Dim fs As System.IO.FileStream = New System.IO.FileStream(path, System.IO.FileMode.Open, System.IO.FileAccess.Read)

        ' The upper bound is Length - 1, so the array holds exactly Length bytes; a 1000-byte file
        ' gives buf(999).
        ReDim buf(CInt(fs.Length - 1))
        fs.Read(buf, 0, CInt(fs.Length))
        fs.Close()

        FileToBase64String = Convert.ToBase64String(buf)
    End Function
    ''' <summary>
    ''' Returns the first installed encoder whose MimeType exactly matches the argument, or Nothing
    ''' if none matches.
    ''' </summary>
    Private Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
        Dim j As Integer
        Dim encoders As ImageCodecInfo()
        encoders = ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length
            If (encoders(j).MimeType = mimeType) Then
                Return encoders(j)
            End If
        Next
        Return Nothing
    End Function
    Public Function JpgCompressToBase64String(ByVal path As String, ByVal value As Integer) As String
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream
        Dim quality As Imaging.Encoder = Imaging.Encoder.Quality
        ' Only the lower bound is checked here; the value is passed to the encoder as a Long.
        If (value < 10) Then Throw New ArgumentException("Compression level must be between 10 and 100")
        Dim encoderParams As System.Drawing.Imaging.EncoderParameters = New EncoderParameters(1)

        encoderParams.Param(0) = New EncoderParameter(quality, CType(value, Long))

        Dim jpegCodec As ImageCodecInfo = GetEncoderInfo("image/jpeg")
        Try
            Dim img As System.Drawing.Image = Image.FromFile(path)
            img.Save(stream, jpegCodec, encoderParams)
            img.Dispose()
            ' ToArray copies the written bytes, so the array stays valid after the stream is
            ' closed.
            Dim base64 As String = Convert.ToBase64String(stream.ToArray)
            stream.Close()
            Return base64
        Catch ex As Exception
            ' Load or save errors are shown to the user and Nothing is returned, so callers must
            ' check for Nothing.
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' The given format decides how the image is encoded before it is converted to Base64.
    ''' </summary>
    Public Function ImageToBase64String(ByVal image As System.Drawing.Image, ByVal format As System.Drawing.Imaging.ImageFormat) As String
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream
        image.Save(stream, format)
        ImageToBase64String = Convert.ToBase64String(stream.ToArray)
        stream.Close()
    End Function
    Public Function IconToBase64String(ByVal image As Icon) As String
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream
        image.Save(stream)
        IconToBase64String = Convert.ToBase64String(stream.ToArray)
        stream.Close()
    End Function
    Public Function ImageFromBase64String(ByVal base64 As String) As System.Drawing.Image
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream(Convert.FromBase64String(base64))
        ' The image reads from the stream for as long as it lives, so the stream stays open.
        Dim img As System.Drawing.Image = System.Drawing.Image.FromStream(stream)
        Return img
    End Function
    Public Function IconFromBase64String(ByVal base64 As String) As System.Drawing.Icon
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream(Convert.FromBase64String(base64))
        Dim icon As New Icon(stream)
        stream.Close()
        Return icon
    End Function
    Public Function CursorFromBase64String(ByVal base64 As String) As Windows.Forms.Cursor
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream(Convert.FromBase64String(base64))
        Dim cursor As New Cursor(stream)
        stream.Close()
        Return cursor
    End Function

End Class

' Exercises NetUtil through round trips: a MIME type planted in the registry is read back, text
' and files go through Base64 and back, and images and an icon are encoded and rebuilt in the
' asked format.
Imports helpercss

Public Class NetUtilTests

    <Fact>
    Public Sub MimeTypeComesFromTheRegistry()
        ' Plants a made-up extension under HKEY_CLASSES_ROOT so the lookup has a known answer.
        Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(".zzt").SetValue("Content Type", "application/x-zzt")
        Try
            Dim util As New NetUtil
            ' Registry key names ignore case, so the upper-case query is expected to find the
            ' lower-case key.
            Assert.Equal("application/x-zzt", util.GetMimeType(".ZZT"))
            ' An extension with no key is expected to fall back to text/plain.
            Assert.Equal("text/plain", util.GetMimeType(".nosuchextension"))
        Finally
            ' Runs in Finally so a failed assertion leaves no stray key behind.
            Microsoft.Win32.Registry.ClassesRoot.DeleteSubKeyTree(".zzt")
        End Try
    End Sub

    <Fact>
    Public Sub Base64RoundTrips()
        Dim util As New NetUtil
        Dim folder As String = TempFolder()
        Dim plain As String = IO.Path.Combine(folder, "plain.txt")
        Dim coded As String = IO.Path.Combine(folder, "coded.txt")
        IO.File.WriteAllText(plain, "hello, world")
        Assert.Equal("aGVsbG8sIHdvcmxk", util.Encode("hello, world"))
        Assert.Equal("hello, world", util.Decode(util.EncodeFile(plain)))
        IO.File.WriteAllText(coded, util.Encode("abc"))
        Assert.Equal("abc", util.DecodeFile(coded))
        Assert.Equal(util.EncodeByte(IO.File.ReadAllBytes(plain)), util.FileToBase64String(plain))
        ' Opening with FileShare.None throws if any earlier call still holds plain open, so this
        ' checks that every handle was released.
        IO.File.Open(plain, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None).Dispose()
    End Sub

    <Fact>
    Public Sub ImagesAreWrittenInTheAskedFormat()
        Dim util As New NetUtil
        Dim file As String = IO.Path.Combine(TempFolder(), "a.png")
        Using picture As New Bitmap(40, 30)
            picture.Save(file, Imaging.ImageFormat.Png)
        End Using
        ' Quality 5 is expected to be rejected, while 50 on the next line is accepted.
        Assert.Throws(Of ArgumentException)(Function() util.JpgCompressToBase64String(file, 5))
        Assert.Equal(Imaging.ImageFormat.Jpeg, util.ImageFromBase64String(util.JpgCompressToBase64String(file, 50)).RawFormat)
        Assert.Equal(Imaging.ImageFormat.Png, util.ImageFromBase64String(util.ImageToBase64String(New Bitmap(4, 3), Imaging.ImageFormat.Png)).RawFormat)
        Using png As Image = Image.FromFile(file)
            Assert.Equal(Imaging.ImageFormat.Jpeg, util.ImageFromBase64String(util.ImageToBase64String(png, Imaging.ImageFormat.Jpeg)).RawFormat)
        End Using
        Assert.Equal(32, util.IconFromBase64String(util.IconToBase64String(SystemIcons.Application)).Width)
    End Sub
End Class

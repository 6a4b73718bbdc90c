''' <summary>
''' Holds four public fields, two integers and two strings, without behavior.
''' </summary>
Public Class SenseHtmlTags
    Public Img As Integer
    Public Tag As String
    Public Source As String
    Public Jump As Integer
End Class

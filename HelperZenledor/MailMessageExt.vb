Imports System
Imports System.IO
Imports System.Net.Mail
Imports System.Reflection

Public Module MailMessageExt

    ''' <summary>
    ''' Writes the message to FileName through non-public System.Net.Mail members found by
    ''' reflection. FileMode.Create overwrites an existing file. If a lookup finds nothing, the
    ''' following Invoke throws NullReferenceException. Close runs inside the Using block, while the
    ''' stream is still open.
    ''' </summary>
    Public Sub Save(ByVal Message As MailMessage, ByVal FileName As String)
        Dim mailWriterType As Type
        Dim systemNetAssembly As Assembly = GetType(SmtpClient).Assembly
        mailWriterType = systemNetAssembly.[GetType]("System.Net.Mail.MailWriter")
        ' Create FileStream for .eml file
        Using stream As New FileStream(FileName, FileMode.Create)
            ' Get reflection info for MailWriter constructor
            ' Ctor(Stream)
            Dim mailWriterConstructor As ConstructorInfo = mailWriterType.GetConstructor(BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {GetType(Stream)}, Nothing)
            ' Create MailWriter. Invoke Ctor(Stream)
            Dim mailWriter As Object
            mailWriter = mailWriterConstructor.Invoke(New Object() {stream})
            ' Get reflection info for Send(MailWriter) method
            Dim sendMethod As MethodInfo = GetType(MailMessage).GetMethod("Send", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' Call MailMessage.Send(MailWriter, sendEnvelope, allowUnicode)
            sendMethod.Invoke(Message, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Object() {mailWriter, True, True}, Nothing)
            ' Get reflection info for Close() method of MailWriter
            Dim mailWriterCloseMethod As MethodInfo = mailWriter.GetType().GetMethod("Close", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' Call MailWriter.Close()
            mailWriterCloseMethod.Invoke(mailWriter, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Object() {}, Nothing)
        End Using
    End Sub

End Module

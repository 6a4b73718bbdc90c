' Gives a COM-visible object that a caller can drive by method calls: two string dictionaries, one
' for settings and one for file paths, plus dialogs for picking colours, CSS filters, styles,
' sheets and files, and a call that reads a text document. Settings and files are filled by the
' Add calls and read back either by key or by position. The pluginfolder field is set only through
' AddToListOfSettings with one fixed key, and ReadDocument resolves its paths against it. Most
' calls report an exception in a message box and return Nothing rather than throwing.
Imports System
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
<System.Runtime.InteropServices.ComVisible(True)> 
<System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Public Class WindowExternal


''' <summary>
''' Opens a non-modal 300 by 400 form with a SmartPropertygrid filling it; the method returns
''' without waiting for the form to close.
''' </summary>
Public Sub LookatSelected(ByVal thistotest As Object)
Dim f As New Form
Dim p As New SmartPropertygrid
f.Height = 400
f.Width = 300
f.Controls.Add(p)
p.Dock = DockStyle.Fill
' TryCast gives Nothing for anything that is not an HtmlElement, so other objects show an empty
' grid rather than failing.
p.SelectedObject = TryCast(thistotest, HtmlElement)
p.Show()
f.Show()
End Sub

Dim pluginfolder As String

Public ListOfSettings As IDictionary(Of String, String) = New Dictionary(Of String, String)
Public ListOfFiles As IDictionary(Of String, String) = New Dictionary(Of String, String)

Public Sub AddToListOfSettings(ByVal Key As String, ByVal Value As String)
        Try
' This one key is kept out of ListOfSettings and instead sets the base folder used by
' ResolvePluginPath; until it is sent, that base is the current directory.
if Key = "foldBCC4D1BB-EB0B-48F7-B2FF-F7CF56BE08C7" Then 
pluginfolder = Value 
Else
            ListOfSettings.Add(Key, Value)
End If
        Catch ex As Exception
            ' Dictionary.Add throws on a repeated key, so a duplicate setting is reported here and
            ' the first value is kept.
            MsgBox(ex.Message)
        End Try
End Sub

Public Sub ClearListOfSettings()
    ListOfSettings.Clear()
End Sub

Public Function ListOfSettingsCount() As Integer
    ListOfSettingsCount = ListOfSettings.Count
End Function


Public Function ListOfSettingsItem(ByVal value As String) As String
    Try
        ListOfSettingsItem = ListOfSettings.Item(value)
    Catch ex As Exception
        MsgBox(ex.Message)
        ListOfSettingsItem = Nothing
    End Try
End Function

''' <summary>
''' ListKey and ListOfSettingsValue both index the same dictionary with ElementAt, so the same index
''' gives a matching key and value as long as nothing is added or removed between the two calls.
''' </summary>
Public Function ListKey(ByVal value As Integer) As String
    Try
        ListKey = ListOfSettings.ElementAt(value).Key()
    Catch ex As Exception
        MsgBox(ex.Message)
        ListKey = Nothing
    End Try
End Function

Public Function ListOfSettingsValue(ByVal value As Integer) As String
    Try
        ListOfSettingsValue = ListOfSettings.ElementAt(value).Value()
    Catch ex As Exception
        MsgBox(ex.Message)
        ListOfSettingsValue = Nothing
    End Try
End Function

Public Function ListKeystoArray() As Array
    ListKeystoArray = ListOfSettings.Keys.ToArray()
End Function


Public Sub AddToListOfFiles(ByVal Key As String, ByVal Value As String)
    Try

        Value = Replace(Value, "File:///", "")
        Value = Replace(Value, "file:///", "")
        Value = Replace(Value, "/", "\")

        ListOfFiles.Add(Key, Value)
    Catch ex As Exception
        MsgBox(ex.Message)
    End Try
End Sub

Public Sub ClearListOfFiles()
    ListOfFiles.Clear()
End Sub

Public Function ListOfFilesCount() As Integer
    ListOfFilesCount = ListOfFiles.Count
End Function


Public Function ListOfFilesFile(ByVal value As String) As String
    Try
        ListOfFilesFile = ListOfFiles.Item(value)
    Catch ex As Exception
        MsgBox(ex.Message)
        ListOfFilesFile = Nothing
    End Try
End Function

Public Function ListOfFilesItem(ByVal value As Integer) As String
    ' Unlike the other lookups this has no Try, so a bad index throws to the caller.
    ListOfFilesItem = ListOfFiles.ElementAt(value).Value()
End Function

Public Function FileKey(ByVal value As Integer) As String
    Try
        FileKey = ListOfFiles.ElementAt(value).Key()
    Catch ex As Exception
        MsgBox(ex.Message)
        FileKey = Nothing
    End Try
End Function

Public Function FileKeystoArray() As Array
    FileKeystoArray = ListOfFiles.Keys.ToArray()
End Function

Public ReadOnly Property Getcolor() As String
    Get
        Dim Picker As New ColorPickerExt
        Dim color = ""
        ' Cancelling leaves the result as the empty string set above; OK gives the colour as an
        ' HTML colour string.
        If Picker.ShowDialog() = DialogResult.OK Then
            color = System.Drawing.ColorTranslator.ToHtml(Picker.SelectedColor)
        End If

        Return color
    End Get
End Property

Public Function GetFilterEditor(ByVal value As String) As String
    Try
        Dim Dialog As New helpercss.FilterDialog
        Dialog.SelectedFilter = value
        ' On cancel the value given is returned unchanged.
        If Dialog.ShowDialog() <> DialogResult.OK Then Return value
        GetFilterEditor = Dialog.SelectedFilter
    Catch ex As Exception
        MsgBox(ex.Message)
        GetFilterEditor = Nothing
    End Try
End Function

Public Function GetStyleEditor(ByVal value As String) As String
    Try
        Dim Dialog As New helpercss.CssDialog
        Dialog.SelectedStyle = value
        If Dialog.ShowDialog() <> DialogResult.OK Then Return value
        GetStyleEditor = Dialog.SelectedStyle
    Catch ex As Exception
        MsgBox(ex.Message)
        GetStyleEditor = Nothing
    End Try
End Function


Public Function GetSheetDialog(ByVal Value As String) As String
    Try
        Dim Dialog As New helpercss.SheetDialog
        Dialog.SelectedSheet = Value
        If Dialog.ShowDialog() <> DialogResult.OK Then Return Value
        Return Dialog.SelectedSheet
    Catch ex As Exception
        MsgBox(ex.Message)
        Return Nothing
    End Try
End Function

Public Function GetBrowseForFile() As String
    Dim Dialog As New OpenFileDialog
    Dialog.AddExtension = True
    Dialog.Filter = "All Pictures|*.JPG;*.PNG;*.GIF;*.TIF;*.BMP|JPEG (*.JPG)|*.JPG|PNG (*.PNG)|*.PNG|GIF (*.GIF)|*.GIF|TIFF (*.TIF)|*.TIF|Sound Files|*.mid;*.wma;*.wav;*.mp3"
    ' The dialog result is not checked; on cancel FileName keeps its initial value.
    Dialog.ShowDialog()
    Return Dialog.FileName
    End Function

    Public Function ReadDocument(ByVal value As String) As String
        Try
            ' The path goes through ResolvePluginPath, so a path that leaves the plugin folder
            ' throws there and ends in the message box below with Nothing returned.
            Using localsrc As New IO.StreamReader(ResolvePluginPath(value))
                ReadDocument = localsrc.ReadToEnd
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
            ReadDocument = Nothing
        End Try
    End Function

    Private Function ResolvePluginPath(ByVal value As String) As String
        Dim baseFolder As String = IO.Path.GetFullPath(If(String.IsNullOrEmpty(pluginfolder), Environment.CurrentDirectory, pluginfolder))
        ' The trailing separator makes the prefix test match whole folder names: without it, base
        ' "C:\plug" would also accept "C:\plugX\a.txt".
        If Not baseFolder.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then
            baseFolder &= IO.Path.DirectorySeparatorChar
        End If
        Dim fullPath As String = IO.Path.GetFullPath(IO.Path.Combine(baseFolder, value))
        ' For example, with base "C:\plug\" and value "..\x.txt", fullPath is "C:\x.txt", which
        ' fails this test; the comparison ignores case.
        If Not fullPath.StartsWith(baseFolder, StringComparison.OrdinalIgnoreCase) Then
            Throw New UnauthorizedAccessException("The requested document is outside the plugin folder.")
        End If
        Return fullPath
    End Function

    Class Externalhelper


        Public Property PathtoHtmlSource As String
    End Class

End Class

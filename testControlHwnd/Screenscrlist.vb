' Collects the full path of every .scr file in the system folder when constructed. Saverlist shows
' these paths as its choices. Paths, List and GetAt all expose the same list.
Imports System.IO

Public Class Screenscrlist
    'retrieves screensaver path from the filesystem
    Sub New()
        BuildList()
    End Sub
    Public Property List() As List(Of String)
        Get
            Return Paths
        End Get
        Set(ByVal value As List(Of String))
            Paths = value
        End Set
    End Property
    Public Paths As New List(Of String)
    Public ReadOnly Property Count() As Integer
        Get
            Return Paths.Count
        End Get
    End Property

    Public Function GetAt(ByVal index As Integer) As String
        ' An index outside 0 to Count-1 throws from the list itself.
        Return Paths(index)
    End Function
    Private Sub BuildList()

        Dim file As String
        ' Only the top level of the system folder is searched. If no .scr file is found, the list
        ' stays empty.
        Dim ListFiles() As String = Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.System), "*.scr")
        For Each file In ListFiles
            Paths.Add(file)
        Next
    End Sub
End Class

''' <summary>
''' Collects the paths of .ttf files found directly inside the immediate subfolders of a given
''' folder. BuildList appends to Paths, and List, Count and GetAt read that same list.
''' </summary>
Public Class FontTtfList

    ''' <summary>
    ''' The getter returns the live Paths list, and the setter replaces it.
    ''' </summary>
    Property List As List(Of String)
        Get
            Return Me.Paths
        End Get
        Set(ByVal value As List(Of String))
            Me.Paths = value

        End Set
    End Property

    ReadOnly Property Count As Integer
        Get
            Return Me.Paths.Count
        End Get
    End Property

    Function GetAt(ByVal index As Integer) As String
        Return Me.Paths.Item(index)
    End Function


    Public Paths As List(Of String)
    Public Sub New()
        Paths = New List(Of String)

    End Sub

    ''' <summary>
    ''' Files directly in value and in deeper subfolders are not included. Each call appends, so
    ''' building the list twice duplicates the paths.
    ''' </summary>
    Public Sub BuildList(value As String)
        Dim folders() As String = IO.Directory.GetDirectories(value)
        Dim filename As String

        For Each folder In folders


            Dim filenames() As String = IO.Directory.GetFiles(folder, "*.ttf")

            For Each filename In filenames
                Me.Paths.Add(filename)

            Next

        Next

    End Sub
End Class

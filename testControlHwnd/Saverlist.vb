Public Class Saverlist
    'public control, a list of choices of screen savers.database is the filesystem
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Appends full paths of the .scr files in the system folder; nothing is cleared first, so a
    ''' second call adds every path again.
    ''' </summary>
    Sub LoadList()
        Dim Slist As New Screenscrlist
        Me.ExList1.Items.AddRange(Slist.Paths.ToArray)
    End Sub
    Public ReadOnly Property SelectedSaver() As String
        Get
            ' Full path of the selected item, or empty when nothing is selected.
            SelectedSaver = Me.ExList1.Text
        End Get
    End Property
    'read only property to get the handle of the form.
    Public ReadOnly Property Hwnd() As Integer
        Get
            Return Me.Handle.ToInt32
        End Get
    End Property
    Public Overloads Sub Show()
        Me.Visible = True
        Me.BringToFront()
        MyBase.Show()
    End Sub
    Public Overloads Sub Close()
        Me.Dispose()
    End Sub
End Class

''' <summary>
''' One line of a caption file, as Frmselect lists it; the grid's UseImage column is bound to it.
''' </summary>
Public Class Caption
    Public Property Caption As String
    Public Property Start As String
    Public Property UseImage As Boolean
End Class

''' <summary>
''' The colour dialog of WindowExternal.Getcolor; SelectedColor is the colour chosen at OK.
''' </summary>
Public Class ColorPickerExt
    Inherits ColorDialog

    Public Property SelectedColor() As Color
        Get
            Return Color
        End Get
        Set(ByVal value As Color)
            Color = value
        End Set
    End Property
End Class

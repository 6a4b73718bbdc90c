''' <summary>
''' The colour dialog of WindowExternal.Getcolor; SelectedColor is the colour chosen at OK, as plain
''' ARGB (never a named colour), so that it is written as #RRGGBB.
''' </summary>
Public Class ColorPickerExt
    Inherits ColorDialog

    Public Property SelectedColor() As Color
        Get
            Return Drawing.Color.FromArgb(Color.ToArgb())
        End Get
        Set(ByVal value As Color)
            Color = value
        End Set
    End Property
End Class

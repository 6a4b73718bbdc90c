' Holds the Alpha filter settings for the PropertyGrid as plain strings that are stored and
' returned unchanged. Style and Enabled carry the converter and a "" default. The six values in
' the Custom region have neither, so the grid edits them as free text with no default to reset to.
Imports System.ComponentModel
Friend Class DXTAlpha
#Region "Enu"
#Region "Style"
    Dim _Style As String
#End Region
#Region "Enabled"
    Dim _Enabled As String
#End Region
#End Region

#Region "Custom"
    ''' <summary>
    ''' The description gives a 0 to 100 range, but nothing clamps it; "150" is stored as "150".
    ''' </summary>
    <Category("Alpha Settings"), Description("Specifies or receives the opacity level. The value can range from 0 (fully transparent) to 100 (fully opaque).")> _
    Public Property FinishOpacity() As String
        Get
            Return _FinishOpacity
        End Get
        Set(ByVal value As String)
            _FinishOpacity = value
        End Set
    End Property
    Private _FinishOpacity As String

    ''' <summary>
    ''' A percentage of the object's width held as text, for example "50" for the middle; it is only
    ''' stored here.
    ''' </summary>
    <Category("Alpha Settings"), Description("Specifies or receives the horizontal position as a percentage of the width of the object")> _
    Public Property FinishX() As String
        Get
            Return _FinishX
        End Get
        Set(ByVal value As String)
            _FinishX = value
        End Set
    End Property
    Private _FinishX As String

    <Category("Alpha Settings"), Description("Specifies or receives the vertical position as a percentage of the height of the object")> _
    Public Property FinishY() As String
        Get
            Return _FinishY
        End Get
        Set(ByVal value As String)
            _FinishY = value
        End Set
    End Property
    Private _FinishY As String

    ''' <summary>
    ''' Opacity and FinishOpacity share the same description, but the class keeps them as two
    ''' separate fields with no link between them.
    ''' </summary>
    <Category("Alpha Settings"), Description("Specifies or receives the opacity level. The value can range from 0 (fully transparent) to 100 (fully opaque). ")> _
    Public Property Opacity() As String
        Get
            Return _Opacity
        End Get
        Set(ByVal value As String)
            _Opacity = value
        End Set
    End Property
    Private _Opacity As String
    ''' <summary>
    ''' The "0 Default" in the description is text only: the field starts as Nothing, not "0".
    ''' </summary>
    <Category("Alpha Settings"), Description("Specifies or receives the horizontal position as a percentage of the width of the object. 0 Default")> _
    Public Property StartX() As String
        Get
            Return _StartX
        End Get
        Set(ByVal value As String)
            _StartX = value
        End Set
    End Property
    Private _StartX As String
    <Category("Alpha Settings"), Description("Specifies or receives the vertical position as a percentage of the height of the object. 0 Default")> _
    Public Property StartY() As String
        Get
            Return _StartY
        End Get
        Set(ByVal value As String)
            _StartY = value
        End Set
    End Property
    Private _StartY As String
#End Region


    ''' <summary>
    ''' The description lists codes 0 to 3 for uniform, linear, radial and rectangular gradients;
    ''' the stored string is not checked against them.
    ''' </summary>
    <TypeConverterAttribute(GetType(UIFellesEffectEditor)), Category("Alpha Settings"), _
Description("0 Default. Uniform opacity gradient. 1 Linear opacity gradient. 2 Radial opacity gradient. 3 Rectangular opacity gradient."), _
DefaultValue("")> _
    Public Property Style() As String
        Get
            Return _Style
        End Get
        Set(ByVal value As String)
            _Style = value
        End Set
    End Property
    ''' <summary>
    ''' Under General, apart from the Alpha Settings rows.
    ''' </summary>
    <TypeConverterAttribute(GetType(UIFellesEffectEditor)), Category("General"), _
   Description("Sets or retrieves a value that indicates whether the filter is enabled"), _
    DefaultValue("")> _
    Public Property Enabled() As String
        Get
            Return _Enabled
        End Get
        Set(ByVal value As String)
            _Enabled = value
        End Set
    End Property
End Class

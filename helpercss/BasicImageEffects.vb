' Holds the settings of the BasicImage filter as plain strings so that a PropertyGrid can show and
' edit them. Each public property only reads or writes its own private field. Nothing is parsed,
' checked or combined here, so whatever text the user types is kept as it is. The attributes drive
' the grid: Category sets the heading a row sits under, Description fills the help pane,
' DefaultValue("") is the value Reset puts back, and the TypeConverter hands text conversion to
' UIFellesEffectEditor.
Imports system.ComponentModel
Imports system.Drawing.Design
Imports System.Drawing
Imports Microsoft.Win32
''' <summary>
''' HtmlEffect creates a new instance each time the BasicImage entry is chosen, so edits made to an
''' earlier instance are not carried over.
''' </summary>
Friend Class BasicImageEffects
#Region "Enu "
#Region "Enabled"
    ''' <summary>
    ''' Class-level Dim makes these fields Private; they hold Nothing until the grid or code assigns
    ''' them a value.
    ''' </summary>
    Dim _Enabled As String
#End Region
#Region "Rotation"
    Dim _Rotation As String
#End Region
#Region "GrayScale"
    Dim _GrayScale As String
#End Region
#Region "Invert"
    Dim _Invert As String
#End Region
#Region "Mask"
    Dim _Mask As String
#End Region
#Region "Mirror"
    Dim _Mirror As String
#End Region
#Region "XRay"
    Dim _XRay As String
#End Region
#End Region

    ''' <summary>
    ''' No check limits this to an on/off value; the string is kept exactly as entered.
    ''' </summary>
    <Category("BasicImage Settings"), Description("Sets or retrieves the value that indicates whether content is displayed as the average of the RGB component values"), DefaultValue(""), TypeConverterAttribute(GetType(UIFellesEffectEditor))> _
Public Property GrayScale() As String
        Get
            Return _GrayScale
        End Get
        Set(ByVal value As String)
            _GrayScale = value
        End Set
    End Property
    <Category("BasicImage Settings"), Description("Sets or retrieves the value that indicates whether the content is displayed as the complement of the RGB component values"), DefaultValue(""), TypeConverterAttribute(GetType(UIFellesEffectEditor))> _
     Public Property Invert() As String
        Get
            Return _Invert
        End Get
        Set(ByVal value As String)
            _Invert = value
        End Set
    End Property
    <Category("BasicImage Settings"), Description("Sets or retrieves whether transparent content of an object is changed to the MaskColor value"), DefaultValue(""), TypeConverterAttribute(GetType(UIFellesEffectEditor))> _
  Public Property Mask() As String
        Get
            Return _Mask
        End Get
        Set(ByVal value As String)
            _Mask = value
        End Set
    End Property
    ''' <summary>
    ''' MaskColor has neither DefaultValue nor TypeConverter, so the grid edits it as free text with
    ''' the standard string converter.
    ''' </summary>
    <Category("BasicImage Settings"), Description("Sets or retrieves the color used to mask transparent content of an object. ")> _
    Public Property MaskColor() As String
        Get
            Return _MaskColor
        End Get
        Set(ByVal value As String)
            _MaskColor = value
        End Set
    End Property
    ''' <summary>
    ''' This backing field sits beside its property, apart from the fields grouped in the regions
    ''' above.
    ''' </summary>
    Private _MaskColor As String
    <Category("BasicImage Settings"), Description("Sets or retrieves the value that indicates whether the content display is reversed"), DefaultValue(""), TypeConverterAttribute(GetType(UIFellesEffectEditor))> _
  Public Property Mirror() As String
        Get
            Return _Mirror
        End Get
        Set(ByVal value As String)
            _Mirror = value
        End Set
    End Property
    <Category("BasicImage Settings"), Description("Sets or retrieves the opacity level that is applied to the content of an object."), DefaultValue(""), TypeConverterAttribute(GetType(UIFellesEffectEditor))> _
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
    ''' The description speaks of ninety-degree steps, but nothing here turns the text into an
    ''' angle; any string is stored.
    ''' </summary>
    <Category("BasicImage Settings"), Description("Sets or retrieves the value that indicates whether the content is rotated in ninety-degree increments."), DefaultValue(""), TypeConverterAttribute(GetType(UIFellesEffectEditor))> _
 Public Property Rotation() As String
        Get
            Return _Rotation
        End Get
        Set(ByVal value As String)
            _Rotation = value
        End Set
    End Property
    <Category("BasicImage Settings"), Description("Sets or retrieves the value that indicates whether the content is displayed as a grayscale defined by the complement of the average red and green component values"), DefaultValue(""), TypeConverterAttribute(GetType(UIFellesEffectEditor))> _
Public Property XRay() As String
        Get
            Return _XRay
        End Get
        Set(ByVal value As String)
            _XRay = value
        End Set
    End Property
    ''' <summary>
    ''' Placed under General, so the grid shows it apart from the BasicImage Settings rows.
    ''' </summary>
    <TypeConverterAttribute(GetType(UIFellesEffectEditor)), Category("General"), DefaultValue(""), _
    Description("Sets or retrieves a value that indicates whether the filter is enabled")> _
    Public Property Enabled() As String
        Get
            Return _Enabled
        End Get
        Set(ByVal value As String)
            _Enabled = value
        End Set
    End Property
End Class

' Holds the Blur settings for the PropertyGrid as three blur values plus Enabled. Each is a string
' that goes straight into and out of its private field with no parsing. HtmlEffect shows this
' class for both the Blur and CrBlur entries.
Imports System.ComponentModel
Imports system.Drawing.Design
Imports System.Drawing
Imports Microsoft.Win32
Friend Class CrBlur
#Region "Enu"
#Region "Enabled"
    Dim _Enabled As String
#End Region
#End Region

    <Category("Blur Settings"), Description("Sets or retrieves the value that indicates whether content is displayed as a shadow."), DefaultValue(""), _
TypeConverterAttribute(GetType(UIFellesEffectEditor))> _
    Public Property MakeShadow() As String
        Get
            Return _MakeShadow
        End Get
        Set(ByVal value As String)
            _MakeShadow = value
        End Set
    End Property
    Private _MakeShadow As String

    ''' <summary>
    ''' The 1.0 - 100.0 range in the description is not enforced; text outside that range, or text
    ''' that is not a number, is stored as typed.
    ''' </summary>
    <TypeConverterAttribute(GetType(UIFellesEffectEditor)), Category("Blur Settings"), Description("Sets or retrieves the radius of the area of opaque content around a pixel that is affected by the Blur filter. 1.0 - 100.0"), DefaultValue("")> _
    Public Property PixelRadius() As String
        Get
            Return _PixelRadius
        End Get
        Set(ByVal value As String)
            _PixelRadius = value
        End Set
    End Property
    Private _PixelRadius As String
    ''' <summary>
    ''' Only stored; nothing in this class ties it to whether MakeShadow is set.
    ''' </summary>
    <Category("Blur Settings"), Description("Sets or retrieves the opacity level of a shadow created by the Blur filter."), _
    DefaultValue(""), TypeConverterAttribute(GetType(UIFellesEffectEditor))> _
    Public Property ShadowOpacity() As String
        Get
            Return _ShadowOpacity
        End Get
        Set(ByVal value As String)
            _ShadowOpacity = value
        End Set
    End Property
    Private _ShadowOpacity As String
    ''' <summary>
    ''' Placed under General rather than Blur Settings, so the grid sorts it into its own group.
    ''' </summary>
    <TypeConverterAttribute(GetType(UIFellesEffectEditor)), Category("General"), _
   DefaultValue(""), Description("Sets or retrieves a value that indicates whether the filter is enabled")> _
    Public Property Enabled() As String
        Get
            Return _Enabled
        End Get
        Set(ByVal value As String)
            _Enabled = value
        End Set
    End Property
End Class

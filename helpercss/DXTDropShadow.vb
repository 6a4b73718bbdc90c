' Stores a drop-shadow filter's five settings as strings, with one private field each, for editing
' in a property grid. Color uses the web color editor. Positive and Enabled use
' UIFellesEffectEditor as a converter with an empty-string default, and the offsets are plain
' text. No property reacts to another, so the order of assignment does not matter.
Imports System.ComponentModel
Imports mshtml

Friend Class DXTDropShadow
#Region "Fields"

    <Category("DropShadow Settings"), Editor(GetType(helpercss.UIWebcolorEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("Specifies the color of the drop-shadow effect")> _
    Public Property Color() As String
        Get
            Return m_Color
        End Get
        Set(ByVal value As String)
            m_Color = Value
        End Set
    End Property
    Private m_Color As String

    ''' <summary>
    ''' OffX and OffY are stored as text, so a value like "5" or "-3" is kept unchanged and never
    ''' converted to a number here.
    ''' </summary>
    <Description("Sets or retrieves the value that the drop shadow is offset from the object along the x-axis."), Category("DropShadow Settings")> _
    Public Property OffX() As String
        Get
            Return m_OffX
        End Get
        Set(ByVal value As String)
            m_OffX = Value
        End Set
    End Property
    Private m_OffX As String

    <Description("Sets or retrieves the value that the drop shadow is offset from the object along the y-axis."), Category("DropShadow Settings")> _
    Public Property OffY() As String

        Get
            Return m_OffY
        End Get
        Set(ByVal value As String)
            m_OffY = Value
        End Set
    End Property
    Private m_OffY As String

    ''' <summary>
    ''' Positive sits under DropShadow Settings while Enabled sits under General, so a grid shows
    ''' them in separate groups even though both use the same converter and default.
    ''' </summary>
    <DefaultValue(""), Description("Sets or retrieves the value that indicates whether the filter creates a drop shadow from the nontransparent pixels of the object"), Category("DropShadow Settings"), TypeConverter(GetType(UIFellesEffectEditor))> _
    Public Property Positive() As String
        Get
            Return m_Positive
        End Get
        Set(ByVal value As String)
            m_Positive = Value
        End Set
    End Property
    Private m_Positive As String

    <DefaultValue(""), Description("Sets or retrieves a value that indicates whether the filter is enabled"), Category("General"), TypeConverter(GetType(UIFellesEffectEditor))> _
    Public Property Enabled() As String
        Get
            Return m_Enabled
        End Get
        Set(ByVal value As String)
            m_Enabled = Value
        End Set
    End Property
    Private m_Enabled As String

#End Region

End Class

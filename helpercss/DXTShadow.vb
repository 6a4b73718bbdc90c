' Stores a shadow filter's color, direction, strength and enabled flag as strings for a property
' grid. Color is edited through UIWebcolorEditor and Enabled through UIFellesEffectEditor as
' converter, while Direction and Strength are plain text.
Imports System.ComponentModel
Imports mshtml

Friend Class DXTShadow

#Region "Fields"

    <Category("Shadow Settings"), Editor(GetType(helpercss.UIWebcolorEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("Sets or retrieves the value of the color applied with the filter. ")> _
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
    ''' Direction is stored unchanged, so no angle is validated or rounded here.
    ''' </summary>
    <Description("Sets or retrieves the direction that the filter's effect is offset."), Category("Shadow Settings")> _
    Public Property Direction() As String
        Get
            Return m_Direction
        End Get
        Set(ByVal value As String)
            m_Direction = Value
        End Set
    End Property
    Private m_Direction As String

    ''' <summary>
    ''' The description speaks of pixels, but the setter keeps any string, such as "4" or "4px", as
    ''' it is.
    ''' </summary>
    <Description("Sets or retrieves the distance, in pixels, that a filter effect extends"), Category("Shadow Settings")> _
    Public Property Strength() As String
        Get
            Return m_Strength
        End Get
        Set(ByVal value As String)
            m_Strength = Value
        End Set
    End Property
    Private m_Strength As String

    <Description("Sets or retrieves a value that indicates whether the filter is enabled"), Category("General"), DefaultValue(""), TypeConverter(GetType(UIFellesEffectEditor))> _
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

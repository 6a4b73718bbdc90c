' Stores a motion-blur filter's add flag, direction, strength and enabled flag as strings in a
' property grid. Add and Enabled use UIFellesEffectEditor as a converter with an empty-string
' default, while Direction and Strength are free text.
Imports System.ComponentModel
Imports mshtml

Friend Class DXTMotionBlur

#Region "Fields"

    ''' <summary>
    ''' Add is grouped under MotionBlur Settings and Enabled under General, though both use the same
    ''' converter and default.
    ''' </summary>
    <DefaultValue(""), Description("Sets or retrieves a value that indicates whether the filter image overlays the original image"), Category("MotionBlur Settings"), TypeConverter(GetType(UIFellesEffectEditor))> _
    Public Property Add() As String
        Get
            Return m_Add
        End Get
        Set(ByVal value As String)
            m_Add = Value
        End Set
    End Property
    Private m_Add As String

    <Description("Sets or retrieves the direction that the filter's effect is offset."), Category("MotionBlur Settings")> _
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
    ''' Direction and Strength are not converted to numbers, so a value such as "45" or "2" is
    ''' stored as that text.
    ''' </summary>
    <Category("MotionBlur Settings"), Description("Sets or retrieves the distance, in pixels, that a filter effect extends. ")> _
    Public Property Strength() As String
        Get
            Return m_Strength
        End Get
        Set(ByVal value As String)
            m_Strength = Value
        End Set
    End Property
    Private m_Strength As String

    <TypeConverter(GetType(UIFellesEffectEditor)), DefaultValue(""), Description("Sets or retrieves a value that indicates whether the filter is enabled"), Category("General")> _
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

' Stores a wave filter's six settings as strings, each backed by its own private field and shown
' in a property grid. Add and Enabled use UIFellesEffectEditor as converter with an empty-string
' default, while Freq, LightStrength, Phase and Strength are plain text under Wave Settings. The
' properties share no state and run no logic, so they may be set in any order.
Imports System.ComponentModel
Imports mshtml


Friend Class DXTWave

#Region "Fields"

    <Description("Sets or retrieves a value that indicates whether the filter image overlays the original image"), DefaultValue(""), Category("Wave Settings"), TypeConverter(GetType(UIFellesEffectEditor))> _
    Public Property Add() As String
        Get
            Return m_Add
        End Get
        Set(ByVal value As String)
            m_Add = Value
        End Set
    End Property
    Private m_Add As String

    ''' <summary>
    ''' Freq is kept as text and the wave count is not parsed, so "3" and "three" are both stored as
    ''' given.
    ''' </summary>
    <Category("Wave Settings"), Description("Sets or retrieves the number of waves created by the Wave filter.")> _
    Public Property Freq() As String
        Get
            Return m_Freq
        End Get
        Set(ByVal value As String)
            m_Freq = Value
        End Set
    End Property
    Private m_Freq As String

    <Description("Sets or retrieves the difference in light intensity between the peaks and troughs of the waves created by the Wave filter"), Category("Wave Settings")> _
    Public Property LightStrength() As String
        Get
            Return m_LightStrength
        End Get
        Set(ByVal value As String)
            m_LightStrength = Value
        End Set
    End Property
    Private m_LightStrength As String

    ''' <summary>
    ''' Phase and LightStrength are not range-checked, so any offset or intensity text is accepted.
    ''' </summary>
    <Category("Wave Settings"), Description("Sets or retrieves the phase offset at which the sine wave starts. ")> _
    Public Property Phase() As String
        Get
            Return m_Phase
        End Get
        Set(ByVal value As String)
            m_Phase = Value
        End Set
    End Property
    Private m_Phase As String

    <Description("Sets or retrieves the distance, in pixels, that a filter effect extends. "), Category("Wave Settings")> _
    Public Property Strength() As String
        Get
            Return m_Strength
        End Get
        Set(ByVal value As String)
            m_Strength = Value
        End Set
    End Property
    Private m_Strength As String

    ''' <summary>
    ''' Enabled is grouped under General, apart from the Wave Settings group that Add uses.
    ''' </summary>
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

' Holds a glow filter's color and strength as strings. Color editing goes through
' UIWebcolorEditor, and strength is free text.
Imports System.ComponentModel
Imports mshtml

Friend Class DXTGlow

#Region "Fields"

    <Editor(GetType(helpercss.UIWebcolorEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("Specifies the color of the radiance applied to the object."), Category("Glow Settings")> _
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
    ''' Strength is not parsed or limited, so a pixel count of "0" or a non-number is stored
    ''' unchanged.
    ''' </summary>
    <Description("specifies or receives the distance, in pixels, that an effect extends"), Category("Glow Settings")> _
    Public Property Strength() As String
        Get
            Return m_Strength
        End Get
        Set(ByVal value As String)
            m_Strength = Value
        End Set
    End Property
    Private m_Strength As String

#End Region

End Class

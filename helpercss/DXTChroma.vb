' Holds a chroma filter's color and enabled setting as string properties for a property grid, both
' grouped under Chroma Settings.
Imports System.ComponentModel
Imports mshtml

Friend Class DXTChroma

#Region "Fields"

    ''' <summary>
    ''' The Editor attribute hands editing of this string to UIWebcolorEditor as a UITypeEditor. The
    ''' stored value is whatever text comes back, with no color parsing here.
    ''' </summary>
    <System.ComponentModel.Editor(GetType(helpercss.UIWebcolorEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("Specifies the color applied to the chromakey transparency"), Category("Chroma Settings")> _
    Public Property Color() As String
        Get
            Return m_Color
        End Get
        Set(ByVal value As String)
            m_Color = Value
        End Set
    End Property
    Private m_Color As String

    <TypeConverter(GetType(UIFellesEffectEditor)), DefaultValue(""), Category("Chroma Settings"), Description("Sets or retrieves a value that indicates whether the filter is enabled")> _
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

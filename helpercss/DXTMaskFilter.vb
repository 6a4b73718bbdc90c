' Holds a mask filter's color and enabled flag as strings, both grouped under MaskFilter Settings
' in a property grid.
Imports System.ComponentModel
Imports mshtml

Friend Class DXTMaskFilter

#Region "Fields"

    <Category("MaskFilter Settings"), Editor(GetType(helpercss.UIWebcolorEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("Specifies the color that is applied to transparent regions")> _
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
    ''' Unlike most filter classes here, Enabled is grouped with the filter's own settings rather
    ''' than under General.
    ''' </summary>
    <DefaultValue(""), TypeConverter(GetType(UIFellesEffectEditor)), Description("Sets or retrieves a value that indicates whether the filter is enabled"), Category("MaskFilter Settings")> _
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

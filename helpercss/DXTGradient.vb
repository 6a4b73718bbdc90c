' Stores a gradient filter's start and end colors, each in two forms, plus its gradient type, as
' strings shown under Gradient Settings in a property grid. All four color properties use
' UIWebcolorEditor, and GradientType uses UIFellesEffectEditor as its converter. The paired
' properties such as StartColor and StartColorStr are separate fields, so setting one never
' updates the other.
Imports System.ComponentModel
Imports mshtml

Friend Class DXTGradient

#Region "Fields"


    ''' <summary>
    ''' EndColor and EndColorStr are independent. A caller that wants both forms to agree has to set
    ''' both.
    ''' </summary>
    <Description("Sets or retrieves the final opaque color for a gradient surface."), Editor(GetType(helpercss.UIWebcolorEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("Gradient Settings")> _
    Public Property EndColor() As String
        Get
            Return m_EndColor
        End Get
        Set(ByVal value As String)
            m_EndColor = Value
        End Set
    End Property
    Private m_EndColor As String

    <Description("Sets or retrieves the final color for a gradient surface."), Editor(GetType(helpercss.UIWebcolorEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("Gradient Settings")> _
    Public Property EndColorStr() As String
        Get
            Return m_EndColorStr
        End Get
        Set(ByVal value As String)
            m_EndColorStr = Value
        End Set
    End Property
    Private m_EndColorStr As String

    ''' <summary>
    ''' GradientType accepts any string. The converter only affects how a grid presents and converts
    ''' the value, not what the setter accepts.
    ''' </summary>
    <Description("Sets or retrieves a value that indicates whether the filter is enabled"), Category("Gradient Settings"), TypeConverter(GetType(UIFellesEffectEditor)), DefaultValue("")> _
    Public Property GradientType() As String
        Get
            Return m_GradientType
        End Get
        Set(ByVal value As String)
            m_GradientType = Value
        End Set
    End Property
    Private m_GradientType As String

    <Description("Sets or retrieves the initial opaque color for a gradient surface."), Editor(GetType(helpercss.UIWebcolorEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("Gradient Settings")> _
    Public Property StartColor() As String
        Get
            Return m_StartColor
        End Get
        Set(ByVal value As String)
            m_StartColor = Value
        End Set
    End Property
    Private m_StartColor As String


    ''' <summary>
    ''' StartColorStr is stored apart from StartColor, so reading one after setting the other
    ''' returns its own last value.
    ''' </summary>
    <Description("Sets or retrieves the initial color for a gradient surface."), Editor(GetType(helpercss.UIWebcolorEditor), GetType(System.Drawing.Design.UITypeEditor)), Category("Gradient Settings")> _
    Public Property StartColorStr() As String
        Get
            Return m_StartColorStr
        End Get
        Set(ByVal value As String)
            m_StartColorStr = Value
        End Set
    End Property
    Private m_StartColorStr As String

#End Region

End Class

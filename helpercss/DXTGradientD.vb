' Stores eight gradient settings as strings, one field each, with no logic between them. Only
' EndColor and EndColorStr carry component-model attributes, and only EndColor gets
' UIWebcolorEditor. The other six appear in a property grid without a category, description or
' custom editor, so StartColor and StartColorStr here are plain text, unlike in DXTGradient.
Imports System.ComponentModel
Imports mshtml

Friend Class DXTGradientD

#Region "Fields"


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

    ''' <summary>
    ''' EndColorStr has a category and description but no editor, so a grid edits it as plain text
    ''' while EndColor opens the color editor.
    ''' </summary>
    <Description("Sets or retrieves the final color for a gradient surface."), Category("Gradient Settings")> _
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
    ''' GradientHeight, GradientWidth and KeepAspectRatio are stored as text and are not checked
    ''' against one another here.
    ''' </summary>
    Public Property GradientHeight() As String
        Get
            Return m_GradientHeight
        End Get
        Set(ByVal value As String)
            m_GradientHeight = Value
        End Set
    End Property
    Private m_GradientHeight As String

    Public Property GradientType() As String
        Get
            Return m_GradientType
        End Get
        Set(ByVal value As String)
            m_GradientType = Value
        End Set
    End Property
    Private m_GradientType As String

    Public Property GradientWidth() As String
        Get
            Return m_GradientWidth
        End Get
        Set(ByVal value As String)
            m_GradientWidth = Value
        End Set
    End Property
    Private m_GradientWidth As String

    Public Property KeepAspectRatio() As String
        Get
            Return m_KeepAspectRatio
        End Get
        Set(ByVal value As String)
            m_KeepAspectRatio = Value
        End Set
    End Property
    Private m_KeepAspectRatio As String

    Public Property StartColor() As String
        Get
            Return m_StartColor
        End Get
        Set(ByVal value As String)
            m_StartColor = Value
        End Set
    End Property
    Private m_StartColor As String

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

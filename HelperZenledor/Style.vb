' Exposes the colour and bold, italic and underline settings of a wrapped TextStyle as component
' properties, grouped by category for a property grid. Each getter and setter passes straight
' through to TextStyle, so the Style itself stores only Name and its component container. Both
' constructors build that container, and ToString lets the style show by name.
Imports System.ComponentModel

''' <summary>
''' Summary for Style
''' </summary>
Public Class Style
    Inherits System.ComponentModel.Component
    Public Name As String = ""
    ''' <summary>
    ''' Never created here, so it must be assigned before any property below is read or set.
    ''' </summary>
    Public TextStyle As Alsing.SourceCode.TextStyle
#Region " Constructors "
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Adds this instance to the caller's container before the private container is created.
        container.Add(Me)
        InitializeComponent()
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub
#End Region
#Region " Properties "
    <CategoryAttribute("Color")> _
    Public Property ForeColor() As System.Drawing.Color
        Get

            Return TextStyle.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            TextStyle.ForeColor = Value
        End Set
    End Property
    <CategoryAttribute("Color")> _
    Public Property BackColor() As System.Drawing.Color
        Get
            Return TextStyle.BackColor

        End Get
        Set(ByVal Value As System.Drawing.Color)
            TextStyle.BackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Writes go straight into the shared TextStyle, so every holder of that object sees the
    ''' change.
    ''' </summary>
    <CategoryAttribute("Font")> _
    Public Property FontBold() As Boolean
        Get
            Return TextStyle.Bold
        End Get
        Set(ByVal Value As Boolean)
            TextStyle.Bold = Value
        End Set
    End Property
    <CategoryAttribute("Font")> _
    Public Property FontItalic() As Boolean
        Get
            Return TextStyle.Italic
        End Get
        Set(ByVal Value As Boolean)
            TextStyle.Italic = Value
        End Set
    End Property
    <CategoryAttribute("Font")> _
    Public Property FontUnderline() As Boolean
        Get
            Return TextStyle.Underline
        End Get
        Set(ByVal Value As Boolean)
            TextStyle.Underline = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Created by InitializeComponent in both constructors and only readable through Components.
    ''' </summary>
    Private m_components As System.ComponentModel.Container

    Public ReadOnly Property Components() As System.ComponentModel.Container
        Get
            Return m_components
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' Name defaults to an empty string, so an unnamed style shows as blank.
        Return Name
    End Function

    Private Sub InitializeComponent()
        m_components = New System.ComponentModel.Container()
    End Sub
End Class

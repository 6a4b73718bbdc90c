' Stores an art-effects filter's eighteen settings as strings, each a get/set pair over its own
' private field. Nothing links the properties or runs logic when they change, so they can be set
' in any order, and each starts as Nothing until assigned. Only Capabilities and EffectID carry
' component-model attributes; every other property appears in a property grid with no category,
' description or custom editor.
Imports System.ComponentModel
Imports mshtml

Friend Class DMGArtEffects

#Region "Fields"


    ''' <summary>
    ''' Browsable(False) keeps this value out of a property grid, so it can only be read or written
    ''' from code. It is still stored and returned like the others.
    ''' </summary>
    <Browsable(False)> _
    Public Property Capabilities() As String
        Get
            Return m_Capabilities
        End Get
        Set(ByVal value As String)
            m_Capabilities = Value
        End Set
    End Property
    Private m_Capabilities As String

    ''' <summary>
    ''' Control1Value through Control8Value are eight identical string slots with no numbering logic
    ''' behind them. Code that fills them by index has to map each index to the right property
    ''' itself.
    ''' </summary>
    Public Property Control1Value() As String
        Get
            Return m_Control1Value
        End Get
        Set(ByVal value As String)
            m_Control1Value = Value
        End Set
    End Property
    Private m_Control1Value As String

    Public Property Control2Value() As String
        Get
            Return m_Control2Value
        End Get
        Set(ByVal value As String)
            m_Control2Value = Value
        End Set
    End Property
    Private m_Control2Value As String

    Public Property Control3Value() As String
        Get
            Return m_Control3Value
        End Get
        Set(ByVal value As String)
            m_Control3Value = Value
        End Set
    End Property
    Private m_Control3Value As String

    Public Property Control4Value() As String
        Get
            Return m_Control4Value
        End Get
        Set(ByVal value As String)
            m_Control4Value = Value
        End Set
    End Property
    Private m_Control4Value As String

    Public Property Control5Value() As String
        Get
            Return m_Control5Value
        End Get
        Set(ByVal value As String)
            m_Control5Value = Value
        End Set
    End Property
    Private m_Control5Value As String

    Public Property Control6Value() As String
        Get
            Return m_Control6Value
        End Get
        Set(ByVal value As String)
            m_Control6Value = Value
        End Set
    End Property
    Private m_Control6Value As String

    Public Property Control7Value() As String
        Get
            Return m_Control7Value
        End Get
        Set(ByVal value As String)
            m_Control7Value = Value
        End Set
    End Property
    Private m_Control7Value As String

    Public Property Control8Value() As String
        Get
            Return m_Control8Value
        End Get
        Set(ByVal value As String)
            m_Control8Value = Value
        End Set
    End Property
    Private m_Control8Value As String

    ''' <summary>
    ''' Duration, Progress and StepResolution are kept as text. No numeric parsing or range check
    ''' happens here, so a value like "abc" is stored as given.
    ''' </summary>
    Public Property Duration() As String
        Get
            Return m_Duration
        End Get
        Set(ByVal value As String)
            m_Duration = Value
        End Set
    End Property
    Private m_Duration As String

    ''' <summary>
    ''' DefaultValue("") makes a grid treat an empty string as the unchanged state and lets Reset
    ''' restore it. The setter does not check the 1-to-42 range given in the description, so "99" is
    ''' stored unchanged.
    ''' </summary>
    <Category(""), Description("Effect ID 1 to 42"), DefaultValue(""), TypeConverter(GetType(UIFellesEffectEditor))> _
    Public Property EffectID() As String
        Get
            Return m_EffectID
        End Get
        Set(ByVal value As String)
            m_EffectID = Value
        End Set
    End Property
    Private m_EffectID As String

    Public Property Progress() As String
        Get
            Return m_Progress
        End Get
        Set(ByVal value As String)
            m_Progress = Value
        End Set
    End Property
    Private m_Progress As String

    ''' <summary>
    ''' The three RGB color properties have no color editor attached, unlike the Color properties of
    ''' the other filter classes here, so a grid edits them as free text.
    ''' </summary>
    Public Property RGBBackColor() As String
        Get
            Return m_RGBBackColor
        End Get
        Set(ByVal value As String)
            m_RGBBackColor = Value
        End Set
    End Property
    Private m_RGBBackColor As String

    Public Property RGBExtraColor() As String
        Get
            Return m_RGBExtraColor
        End Get
        Set(ByVal value As String)
            m_RGBExtraColor = Value
        End Set
    End Property
    Private m_RGBExtraColor As String

    Public Property RGBForeColor() As String
        Get
            Return m_RGBForeColor
        End Get
        Set(ByVal value As String)
            m_RGBForeColor = Value
        End Set
    End Property
    Private m_RGBForeColor As String

    Public Property StepResolution() As String
        Get
            Return m_StepResolution
        End Get
        Set(ByVal value As String)
            m_StepResolution = Value
        End Set
    End Property
    Private m_StepResolution As String

    ''' <summary>
    ''' TextureURL is kept as a plain string; nothing here loads or checks the address.
    ''' </summary>
    Public Property TextureURL() As String
        Get
            Return m_TextureURL
        End Get
        Set(ByVal value As String)
            m_TextureURL = Value
        End Set
    End Property
    Private m_TextureURL As String

    Public Property Transparency() As String
        Get
            Return m_Transparency
        End Get
        Set(ByVal value As String)
            m_Transparency = Value
        End Set
    End Property
    Private m_Transparency As String

#End Region

End Class

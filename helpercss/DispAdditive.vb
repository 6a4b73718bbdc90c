' Stores thirteen settings of an additive filter as strings, each a get/set pair over its own
' private field. Unlike most classes in this folder, it imports only mshtml and applies no
' component-model attributes, so a property grid lists every property without category,
' description, default or custom editor. Nothing parses, validates or links the values, so each
' starts as Nothing and changes only when its own setter runs.
Imports mshtml

Friend Class DispAdditive

#Region "Fields"

    Public Property Alpha() As String
        Get
            Return m_Alpha
        End Get
        Set(ByVal value As String)
            m_Alpha = Value
        End Set
    End Property
    Private m_Alpha As String

    ''' <summary>
    ''' BitmapSeed and GenerateSeed are separate text fields, so setting one does not produce or
    ''' change the other.
    ''' </summary>
    Public Property BitmapSeed() As String
        Get
            Return m_BitmapSeed
        End Get
        Set(ByVal value As String)
            m_BitmapSeed = Value
        End Set
    End Property
    Private m_BitmapSeed As String

    ''' <summary>
    ''' ColorKey has no color editor attached, so a grid edits it as free text.
    ''' </summary>
    Public Property ColorKey() As String
        Get
            Return m_ColorKey
        End Get
        Set(ByVal value As String)
            m_ColorKey = Value
        End Set
    End Property
    Private m_ColorKey As String

    Public Property GenerateSeed() As String
        Get
            Return m_GenerateSeed
        End Get
        Set(ByVal value As String)
            m_GenerateSeed = Value
        End Set
    End Property
    Private m_GenerateSeed As String

    Public Property Harmonics() As String
        Get
            Return m_Harmonics
        End Get
        Set(ByVal value As String)
            m_Harmonics = Value
        End Set
    End Property
    Private m_Harmonics As String

    Public Property MaskMode() As String
        Get
            Return m_MaskMode
        End Get
        Set(ByVal value As String)
            m_MaskMode = Value
        End Set
    End Property
    Private m_MaskMode As String

    Public Property NoiseOffset() As String
        Get
            Return m_NoiseOffset
        End Get
        Set(ByVal value As String)
            m_NoiseOffset = Value
        End Set
    End Property
    Private m_NoiseOffset As String

    ''' <summary>
    ''' NoiseOffset and NoiseScale are not parsed, so numeric text like "0.5" stays a string here.
    ''' </summary>
    Public Property NoiseScale() As String
        Get
            Return m_NoiseScale
        End Get
        Set(ByVal value As String)
            m_NoiseScale = Value
        End Set
    End Property
    Private m_NoiseScale As String

    ''' <summary>
    ''' ScaleT, ScaleX and ScaleY are three independent fields, with no combined scale value.
    ''' </summary>
    Public Property ScaleT() As String
        Get
            Return m_ScaleT
        End Get
        Set(ByVal value As String)
            m_ScaleT = Value
        End Set
    End Property
    Private m_ScaleT As String

    Public Property ScaleX() As String
        Get
            Return m_ScaleX
        End Get
        Set(ByVal value As String)
            m_ScaleX = Value
        End Set
    End Property
    Private m_ScaleX As String

    Public Property ScaleY() As String
        Get
            Return m_ScaleY
        End Get
        Set(ByVal value As String)
            m_ScaleY = Value
        End Set
    End Property
    Private m_ScaleY As String

    ''' <summary>
    ''' TimeX and TimeY are likewise stored apart and kept unchanged.
    ''' </summary>
    Public Property TimeX() As String
        Get
            Return m_TimeX
        End Get
        Set(ByVal value As String)
            m_TimeX = Value
        End Set
    End Property
    Private m_TimeX As String

    Public Property TimeY() As String
        Get
            Return m_TimeY
        End Get
        Set(ByVal value As String)
            m_TimeY = Value
        End Set
    End Property
    Private m_TimeY As String

#End Region

End Class

''' <summary>
''' Holds a set of CSS property values as plain strings, each kept in a private backing field behind
''' a public read/write property. No property checks, converts or reacts to what is assigned, so any
''' text, including Nothing, is stored and returned exactly as given. No TypeConverter or Editor
''' attribute is attached to these properties, so a property grid showing an instance edits each
''' value in a plain text box.
''' </summary>
Public Class css3
    ''' <summary>
    ''' Backing fields start as Nothing until set, so an untouched property reads back Nothing
    ''' rather than an empty string.
    ''' </summary>
    Private _layoutFlow As String
    Public Property layoutFlow() As String
        Get
            Return _layoutFlow
        End Get
        Set(ByVal Value As String)
            _layoutFlow = Value
        End Set
    End Property

    ''' <summary>
    ''' This and the next seven properties hold scrollbar colours as text. Since no colour editor is
    ''' attached here, a value such as "#FF0000" must be typed in and is kept without any parsing.
    ''' </summary>
    Private _scrollbar3dLightColor As String
    Public Property scrollbar3dLightColor() As String
        Get
            Return _scrollbar3dLightColor
        End Get
        Set(ByVal Value As String)
            _scrollbar3dLightColor = Value
        End Set
    End Property

    Private _scrollbarArrowColor As String
    Public Property scrollbarArrowColor() As String
        Get
            Return _scrollbarArrowColor
        End Get
        Set(ByVal Value As String)
            _scrollbarArrowColor = Value
        End Set
    End Property

    Private _scrollbarBaseColor As String
    Public Property scrollbarBaseColor() As String
        Get
            Return _scrollbarBaseColor
        End Get
        Set(ByVal Value As String)
            _scrollbarBaseColor = Value
        End Set
    End Property

    Private _scrollbarDarkShadowColor As String
    Public Property scrollbarDarkShadowColor() As String
        Get
            Return _scrollbarDarkShadowColor
        End Get
        Set(ByVal Value As String)
            _scrollbarDarkShadowColor = Value
        End Set
    End Property

    Private _scrollbarFaceColor As String
    Public Property scrollbarFaceColor() As String
        Get
            Return _scrollbarFaceColor
        End Get
        Set(ByVal Value As String)
            _scrollbarFaceColor = Value
        End Set
    End Property

    Private _scrollbarHighlightColor As String
    Public Property scrollbarHighlightColor() As String
        Get
            Return _scrollbarHighlightColor
        End Get
        Set(ByVal Value As String)
            _scrollbarHighlightColor = Value
        End Set
    End Property

    Private _scrollbarShadowColor As String
    Public Property scrollbarShadowColor() As String
        Get
            Return _scrollbarShadowColor
        End Get
        Set(ByVal Value As String)
            _scrollbarShadowColor = Value
        End Set
    End Property

    Private _scrollbarTrackColor As String
    Public Property scrollbarTrackColor() As String
        Get
            Return _scrollbarTrackColor
        End Get
        Set(ByVal Value As String)
            _scrollbarTrackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Values are stored as given; nothing here limits them to a known set of keywords.
    ''' </summary>
    Private _textAlignLast As String
    Public Property textAlignLast() As String
        Get
            Return _textAlignLast
        End Get
        Set(ByVal Value As String)
            _textAlignLast = Value
        End Set
    End Property

    Private _textKashidaSpace As String
    Public Property textKashidaSpace() As String
        Get
            Return _textKashidaSpace
        End Get
        Set(ByVal Value As String)
            _textKashidaSpace = Value
        End Set
    End Property

    Private _textUnderlinePosition As String
    Public Property textUnderlinePosition() As String
        Get
            Return _textUnderlinePosition
        End Get
        Set(ByVal Value As String)
            _textUnderlinePosition = Value
        End Set
    End Property

    Private _wordWrap As String
    Public Property wordWrap() As String
        Get
            Return _wordWrap
        End Get
        Set(ByVal Value As String)
            _wordWrap = Value
        End Set
    End Property

    Private _writingMode As String
    Public Property writingMode() As String
        Get
            Return _writingMode
        End Get
        Set(ByVal Value As String)
            _writingMode = Value
        End Set
    End Property

    ''' <summary>
    ''' zoom is a string too, so a number or percentage is kept as text and never parsed here.
    ''' </summary>
    Private _zoom As String
    Public Property zoom() As String
        Get
            Return _zoom
        End Get
        Set(ByVal Value As String)
            _zoom = Value
        End Set
    End Property
End Class

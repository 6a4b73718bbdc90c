' Stores nine settings for a matrix filter as strings, one private field each, for a property
' grid. Only Enabled carries attributes: it is grouped under General, with UIFellesEffectEditor as
' converter and an empty-string default. The others show without category or help text. None of
' them parse, check or combine their values, so the four M properties are kept as independent text
' rather than as a matrix.
Imports System.ComponentModel
Imports mshtml

Friend Class DXTMatrix

#Region "Fields"

    ''' <summary>
    ''' Dx and Dy are stored as given, like the other properties, with no numeric conversion on get
    ''' or set.
    ''' </summary>
    Public Property Dx() As String
        Get
            Return m_Dx
        End Get
        Set(ByVal value As String)
            m_Dx = Value
        End Set
    End Property
    Private m_Dx As String

    Public Property Dy() As String
        Get
            Return m_Dy
        End Get
        Set(ByVal value As String)
            m_Dy = Value
        End Set
    End Property
    Private m_Dy As String

    Public Property FilterType() As String
        Get
            Return m_FilterType
        End Get
        Set(ByVal value As String)
            m_FilterType = Value
        End Set
    End Property
    Private m_FilterType As String

    ''' <summary>
    ''' M11, M12, M21 and M22 share no storage, so changing one leaves the other three unchanged.
    ''' </summary>
    Public Property M11() As String
        Get
            Return m_M11
        End Get
        Set(ByVal value As String)
            m_M11 = Value
        End Set
    End Property
    Private m_M11 As String

    Public Property M12() As String
        Get
            Return m_M12
        End Get
        Set(ByVal value As String)
            m_M12 = Value
        End Set
    End Property
    Private m_M12 As String

    Public Property M21() As String
        Get
            Return m_M21
        End Get
        Set(ByVal value As String)
            m_M21 = Value
        End Set
    End Property
    Private m_M21 As String

    Public Property M22() As String
        Get
            Return m_M22
        End Get
        Set(ByVal value As String)
            m_M22 = Value
        End Set
    End Property
    Private m_M22 As String

    Public Property SizingMethod() As String
        Get
            Return m_SizingMethod
        End Get
        Set(ByVal value As String)
            m_SizingMethod = Value
        End Set
    End Property
    Private m_SizingMethod As String

    <Description("Sets or retrieves a value that indicates whether the filter is enabled"), DefaultValue(""), TypeConverter(GetType(UIFellesEffectEditor)), Category("General")> _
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

' Holds the engrave filter's Bias and Enabled settings as strings for a property grid. The
' attributes only set grouping, help text, default and converter, and nothing here parses or
' checks the values.
Imports System.ComponentModel
Imports mshtml

Friend Class CrEngrave

#Region "Fields"

    ''' <summary>
    ''' Bias is kept exactly as typed, so a percentage such as "50" or "50%" is not normalized.
    ''' </summary>
    <Description("Sets or retrieves a percentage of a value that is added to each color component of the filtered result"), Category("Engrave Settings"), DefaultValue(""), TypeConverter(GetType(UIFellesEffectEditor))> _
    Public Property Bias() As String
        Get
            Return m_Bias
        End Get
        Set(ByVal value As String)
            m_Bias = Value
        End Set
    End Property
    Private m_Bias As String


    <TypeConverter(GetType(UIFellesEffectEditor)), DefaultValue(""), Description("Sets or retrieves a value that indicates whether the filter is enabled"), Category("General")> _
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

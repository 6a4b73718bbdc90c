' Holds only an Enabled string, grouped under FlipV Settings, with UIFellesEffectEditor as
' converter and an empty string as the grid's default.
Imports System.ComponentModel
Imports mshtml

Friend Class FlipV

#Region "Fields"

    <Description("Sets or retrieves a value that indicates whether the filter is enabled"), TypeConverter(GetType(UIFellesEffectEditor)), DefaultValue(""), Category("FlipV Settings")> _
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

' Holds one string setting, Enabled, shown under FlipH Settings in a property grid, converted
' through UIFellesEffectEditor and treating an empty string as its default.
Imports System.ComponentModel
Imports mshtml

Friend Class FlipH

#Region "Fields"


    <Category("FlipH Settings"), TypeConverter(GetType(UIFellesEffectEditor)), DefaultValue(""), Description("Sets or retrieves a value that indicates whether the filter is enabled")> _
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

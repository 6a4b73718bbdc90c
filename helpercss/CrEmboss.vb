' Holds the Emboss settings, Bias and Enabled, as unchecked strings for the PropertyGrid.
' HtmlEffect shows it for both the Emboss and CrEmboss entries.
Imports system.ComponentModel
Imports system.Drawing.Design
Imports System.Drawing
Imports Microsoft.Win32
Friend Class CrEmboss
#Region "Enu "
#Region "Enabled"
    Dim _Enabled As String
#End Region
#End Region
    ''' <summary>
    ''' Bias is described as a percentage but kept as raw text, so "50" and "abc" are both stored
    ''' unchanged.
    ''' </summary>
    <TypeConverterAttribute(GetType(UIFellesEffectEditor)), Category("Emboss Settings"), _
 Description("Sets or retrieves a percentage of a value that is added to each color component of the filtered result"), _
 DefaultValue("")> _
    Public Property Bias() As String
        Get
            Return _Bias
        End Get
        Set(ByVal value As String)
            _Bias = value
        End Set
    End Property
    Private _Bias As String
    <TypeConverterAttribute(GetType(UIFellesEffectEditor)), Category("General"), DefaultValue(""), _
   Description("Sets or retrieves a value that indicates whether the filter is enabled")> _
    Public Property Enabled() As String
        Get
            Return _Enabled
        End Get
        Set(ByVal value As String)
            _Enabled = value
        End Set
    End Property
End Class

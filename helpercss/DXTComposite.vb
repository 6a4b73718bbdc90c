' Holds a compositing filter's one setting, the operation to perform, as a string shown in a
' property grid with a converter attached.
Imports System.ComponentModel.Design
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Design
Imports System.Drawing
Imports System

Imports mshtml

Friend Class DXTComposite
#Region "Fields"

    ''' <summary>
    ''' The property name compositFunction differs from its backing field m_Function, so
    ''' reflection-based code sees the property name, not the field's.
    ''' </summary>
    <Category("Composite Settings"), DefaultValue(""), TypeConverter(GetType(UIFellesEffectEditor)), Description("Sets or retrieves the compositing operation to perform")> _
    Public Property compositFunction() As String
        Get
            Return m_Function
        End Get
        Set(ByVal value As String)
            m_Function = Value
        End Set
    End Property
    Private m_Function As String

#End Region

End Class

Imports System.ComponentModel
Imports System.Windows.Forms.Design

''' <summary>
''' A property grid's part for a UITypeEditor: the context of one property of Instance, and an
''' editor service whose DropDownControl plays the user's choice.
''' </summary>
Public Class EditorHost
    Implements ITypeDescriptorContext, IWindowsFormsEditorService

    Private ReadOnly target As Object
    Private ReadOnly descriptor As PropertyDescriptor
    Private ReadOnly choose As Action(Of Control)

    Public Sub New(ByVal instance As Object, ByVal propertyName As String, Optional ByVal choose As Action(Of Control) = Nothing)
        target = instance
        descriptor = TypeDescriptor.GetProperties(instance)(propertyName)
        Me.choose = choose
    End Sub

    ''' <summary>
    ''' Runs the property's editor as the grid does and returns the value it gives.
    ''' </summary>
    Public Function Edit(Optional ByVal value As Object = Nothing) As Object
        Dim editor = CType(descriptor.GetEditor(GetType(Drawing.Design.UITypeEditor)), Drawing.Design.UITypeEditor)
        Return editor.EditValue(Me, Me, If(value, descriptor.GetValue(target)))
    End Function

    ''' <summary>
    ''' The fixed list that the property's converter offers.
    ''' </summary>
    Public Function Choices() As String()
        Return descriptor.Converter.GetStandardValues(Me).Cast(Of String)().ToArray()
    End Function

    Public ReadOnly Property Container As IContainer Implements ITypeDescriptorContext.Container
    Public ReadOnly Property Instance As Object Implements ITypeDescriptorContext.Instance
        Get
            Return target
        End Get
    End Property
    Public ReadOnly Property PropertyDescriptor As PropertyDescriptor Implements ITypeDescriptorContext.PropertyDescriptor
        Get
            Return descriptor
        End Get
    End Property

    Public Sub OnComponentChanged() Implements ITypeDescriptorContext.OnComponentChanged
    End Sub

    Public Function OnComponentChanging() As Boolean Implements ITypeDescriptorContext.OnComponentChanging
        Return True
    End Function

    Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
        Return If(serviceType Is GetType(IWindowsFormsEditorService), Me, Nothing)
    End Function

    Public Sub CloseDropDown() Implements IWindowsFormsEditorService.CloseDropDown
    End Sub

    Public Sub DropDownControl(ByVal control As Control) Implements IWindowsFormsEditorService.DropDownControl
        If choose IsNot Nothing Then choose(Shown(control))
    End Sub

    Public Function ShowDialog(ByVal dialog As Form) As DialogResult Implements IWindowsFormsEditorService.ShowDialog
        Return DialogResult.OK
    End Function
End Class

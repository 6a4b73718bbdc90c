Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

' never use a namespace, which refer to html component

''' <summary>
''' Drop-down that edits the filter string of a CssFriend through HtmlFilterDown.
''' </summary>
Friend Class UIFilterEditor
    Inherits UITypeEditor

    Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle

        ' never read any properties before you have established at properties are not readonly or you will be in a lot of trouble
        If (Not (context Is Nothing OrElse context.Instance Is Nothing)) AndAlso Not context.PropertyDescriptor.IsReadOnly Then Return UITypeEditorEditStyle.DropDown
        Return UITypeEditorEditStyle.None
    End Function

    <RefreshProperties(RefreshProperties.All)> _
    Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        ' With no context, provider or instance, the base editor returns the value unchanged.
        If (context Is Nothing OrElse provider Is Nothing) OrElse context.Instance Is Nothing Then Return MyBase.EditValue(context, provider, value)

        Dim obj As CssFriend = Nothing
        If context.Instance.GetType() Is GetType(CssFriend) Then
            obj = DirectCast(context.Instance, CssFriend)
        End If
        Dim EditorService As IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
        Dim filterDown As New HtmlFilterDown(EditorService)
        With filterDown
            .HtmlFilters1.Filter = obj.filter

        End With

        ' DropDownControl blocks until the drop-down closes, then the filter is written back
        ' whether or not it changed.
        EditorService.DropDownControl(filterDown)
        With filterDown

            obj.filter = .HtmlFilters1.Filter
        End With
        ' The edited property's own value comes back unchanged. The edit lands on obj.filter, and
        ' the grid re-reads it.
        Return value

    End Function
End Class

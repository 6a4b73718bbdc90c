' Supplies a drop-down editor for a CssFriend's border color, style and width on all four sides at
' once. EditValue copies the twelve current values into a BorderDesign control and waits while it
' is shown. It then copies all twelve back onto the object.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Public Class UIBorderDesignEditor
	Inherits UITypeEditor

	Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle

		' never read any properties before you have established at properties are not readonly or you will be in a lot of trouble
		If (Not (context Is Nothing OrElse context.Instance Is Nothing)) AndAlso Not context.PropertyDescriptor.IsReadOnly Then Return UITypeEditorEditStyle.DropDown
		' A missing context or instance, or a read-only property, gets no drop-down button.
		Return UITypeEditorEditStyle.None
	End Function

	<RefreshProperties(RefreshProperties.All)> _
	Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
		' With nothing to edit, the base editor returns the value unchanged.
		If (context Is Nothing OrElse provider Is Nothing) OrElse context.Instance Is Nothing Then Return MyBase.EditValue(context, provider, value)

		Dim obj As CssFriend = Nothing
		Dim EditorService As IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
		Dim converter As New Drawing.ColorConverter()

		If context.Instance.GetType() Is GetType(CssFriend) Then
			obj = DirectCast(context.Instance, CssFriend)
		End If
		Dim borderDesign As New BorderDesign(EditorService)
		' Each side has one control per aspect. Dropdowns 1 to 4 hold the top, left, right and
		' bottom colors, the cmb boxes hold the styles and the txt boxes hold the widths.
		With borderDesign
			.Scrollbarcolordropdown1.Text = obj.borderTopColor
			.Scrollbarcolordropdown2.Text = obj.borderLeftColor
			.Scrollbarcolordropdown3.Text = obj.borderRightColor
			.Scrollbarcolordropdown4.Text = obj.borderBottomColor
			.Tcmb.Text = obj.borderTopStyle
			.Lcmb.Text = obj.borderLeftStyle
			.Rcmb.Text = obj.borderRightStyle
			.Bcmb.Text = obj.borderBottomStyle
			.Ttxt.Text = obj.borderTopWidth
			.Ltxt.Text = obj.borderLeftWidth
			.Rtxt.Text = obj.borderRightWidth
			.Btxt.Text = obj.borderBottomWidth

		End With

		EditorService.DropDownControl(borderDesign)
		With borderDesign

			' Every value is written back whether or not it changed, so all twelve setters run
			' again.
			obj.borderTopColor = .Scrollbarcolordropdown1.Text
			obj.borderLeftColor = .Scrollbarcolordropdown2.Text
			obj.borderRightColor = .Scrollbarcolordropdown3.Text
			obj.borderBottomColor = .Scrollbarcolordropdown4.Text
			obj.borderTopStyle = .Tcmb.Text
			obj.borderLeftStyle = .Lcmb.Text
			obj.borderRightStyle = .Rcmb.Text
			obj.borderBottomStyle = .Bcmb.Text
			obj.borderTopWidth = .Ttxt.Text
			obj.borderLeftWidth = .Ltxt.Text
			obj.borderRightWidth = .Rtxt.Text
			obj.borderBottomWidth = .Btxt.Text

		End With
		' The edit takes effect through the object's setters, not through this return value.
		' RefreshProperties.All makes the grid re-read every property.
		Return value

	End Function
End Class

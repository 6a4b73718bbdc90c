' Supplies a drop-down editor for the eight scrollbar color properties of a CssFriend. EditValue
' loads each color string into its own dropdown on a Scrollbarcolors control and waits while it is
' shown. It then writes all eight strings back to the object.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Public Class UIScrollbarEditor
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

		Dim scrollbarColors As New Scrollbarcolors(EditorService)
		With scrollbarColors
			' Dropdowns 1 to 8 follow the order 3dLight, Arrow, Base, DarkShadow, Face, Highlight,
			' Shadow, Track. The write-back below must keep the same pairing.
			.Scrollbarcolordropdown1.Text = obj.scrollbar3dLightColor
			.Scrollbarcolordropdown2.Text = obj.scrollbarArrowColor
			.Scrollbarcolordropdown3.Text = obj.scrollbarBaseColor
			.Scrollbarcolordropdown4.Text = obj.scrollbarDarkShadowColor
			.Scrollbarcolordropdown5.Text = obj.scrollbarFaceColor
			.Scrollbarcolordropdown6.Text = obj.scrollbarHighlightColor
			.Scrollbarcolordropdown7.Text = obj.scrollbarShadowColor
			.Scrollbarcolordropdown8.Text = obj.scrollbarTrackColor

		End With

		' DropDownControl returns only after the drop-down closes, so the reads below see the
		' user's choices.
		EditorService.DropDownControl(scrollbarColors)
		With scrollbarColors

			obj.scrollbar3dLightColor = .Scrollbarcolordropdown1.Text
			obj.scrollbarArrowColor = .Scrollbarcolordropdown2.Text
			obj.scrollbarBaseColor = .Scrollbarcolordropdown3.Text
			obj.scrollbarDarkShadowColor = .Scrollbarcolordropdown4.Text
			obj.scrollbarFaceColor = .Scrollbarcolordropdown5.Text
			obj.scrollbarHighlightColor = .Scrollbarcolordropdown6.Text
			obj.scrollbarShadowColor = .Scrollbarcolordropdown7.Text
			obj.scrollbarTrackColor = .Scrollbarcolordropdown8.Text

		End With
		' The incoming value is returned untouched; the new colors reach the object through its
		' setters. RefreshProperties.All then refreshes the grid.
		Return value

	End Function
End Class

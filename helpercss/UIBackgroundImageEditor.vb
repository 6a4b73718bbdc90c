' Supplies a drop-down editor for the backgroundImage and listStyleImage properties of a CssFriend
' in a property grid. GetEditStyle decides whether the grid offers a drop-down button. EditValue
' then fills a BackImage control with the current path and waits while it is shown. It writes a
' changed path back to the object as a url(...) value.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Public Class UIBackgroundImageEditor
	Inherits UITypeEditor

	Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle

		' never read any properties before you have established at properties are not readonly or you will be in a lot of trouble
		If (Not (context Is Nothing OrElse context.Instance Is Nothing)) AndAlso Not context.PropertyDescriptor.IsReadOnly Then Return UITypeEditorEditStyle.DropDown
		' This is reached when there is no context or instance, or when the property is read-only,
		' so the grid shows no button.
		Return UITypeEditorEditStyle.None
	End Function

	<RefreshProperties(RefreshProperties.All)> _
	Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
		' Without a context, provider or instance there is nothing to edit, and the base editor
		' hands the value back unchanged.
		If (context Is Nothing OrElse provider Is Nothing) OrElse context.Instance Is Nothing Then Return MyBase.EditValue(context, provider, value)

		Dim obj As CssFriend = Nothing
		Dim EditorService As IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
		Dim converter As New Drawing.ColorConverter()
        Dim savpath As String = ""

		If context.Instance.GetType() Is GetType(CssFriend) Then
			obj = DirectCast(context.Instance, CssFriend)
		End If
		Dim backImage As New BackImage(EditorService)
		Select Case context.PropertyDescriptor.Name
			Case "backgroundImage"

				With backImage
					Try

                        .Label1.Text = "Background Image"
                        ' The text box shows the bare path: a stored url(img/a.png) loses both
                        ' wrappers and becomes img/a.png. savpath keeps this text so an edit can
                        ' be detected afterwards.
                        .TextBox1.Text = Replace(Replace(obj.backgroundImage, "url(", ""), ")", "")
                        savpath = .TextBox1.Text
                    Catch ex As Exception
					End Try

				End With

				' DropDownControl blocks until the drop-down closes, so the text box read below
				' holds the user's final input.
				EditorService.DropDownControl(backImage)
				With backImage

                    ' Only a changed, non-empty path is written, wrapped again as url(...).
                    ' Clearing the box therefore keeps the old image.
                    If savpath <> .TextBox1.Text And Len(.TextBox1.Text) > 0 Then
                        value = "url(" & .TextBox1.Text & ")"
                        obj.backgroundImage = value
                    End If
				End With

			Case "listStyleImage"
				With backImage
                    Try
                        .Label1.Text = "Marker Image"
                        .TextBox1.Text = Replace(Replace(obj.listStyleImage, "url(", ""), ")", "")
                        savpath = .TextBox1.Text
                    Catch ex As Exception
                    End Try
				End With

				EditorService.DropDownControl(backImage)
				With backImage
                    If savpath <> .TextBox1.Text And Len(.TextBox1.Text) > 0 Then
                        value = "url(" & .TextBox1.Text & ")"
                        obj.listStyleImage = value
                    End If
				End With

		End Select
		Return value

	End Function
End Class

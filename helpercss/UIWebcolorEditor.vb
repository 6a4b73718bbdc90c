' Supplies a drop-down list of named web colors for a string property, each drawn as a swatch
' beside its hex code. The constructor builds the color list once per editor, sorts it by hue,
' saturation and brightness, and binds the matching hex strings to a ListBox. EditValue preselects
' the current value, shows the list and takes the list's text as the result. A click on an entry
' closes the drop-down through the editor service kept in instans.
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Public Class UIWebcolorEditor
	Inherits UITypeEditor
	''' <summary>
	''' Holds the editor service from the latest EditValue call so the click handler can close the
	''' drop-down.
	''' </summary>
	Private instans As Object
	Private WithEvents editor_control As New ListBox()
	''' <summary>
	''' WebColors and HtmlColors share indexes: entry i of the hex list is the code of color i.
	''' DrawItem relies on this when it looks up a color by e.Index.
	''' </summary>
	Private WebColors As New List(Of Drawing.Color)()
	Private HtmlColors As New List(Of String)()
	Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
		Return Drawing.Design.UITypeEditorEditStyle.DropDown
	End Function
	<ComponentModel.RefreshProperties(ComponentModel.RefreshProperties.All)> _
	Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
		Dim svc As IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

		If svc Is Nothing Then Return MyBase.EditValue(context, provider, value)
		instans = svc
		Dim color As String = DirectCast(value, String)

		' Setting Text selects the list entry with that text, so an existing value such as #FF0000
		' appears preselected.
		If (Len(color) > 0) Then
			Me.editor_control.Text = color
		End If

		' This call blocks until the click handler or the grid closes the drop-down.
		svc.DropDownControl(Me.editor_control)

		Try
			value = Me.editor_control.Text
			Return MyBase.EditValue(context, provider, value)
		Catch ex As Exception
			Return MyBase.EditValue(context, provider, value)
		End Try
	End Function
	Private Sub editor_control_Click(ByVal sender As Object, ByVal e As EventArgs) Handles editor_control.Click
		instans.CloseDropDown()
	End Sub

	Private Sub editor_control_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles editor_control.DrawItem
		Static boxWidth As Integer = 15
		Dim lb As ListBox = DirectCast(sender, ListBox)
		Dim c As Drawing.Color = Me.WebColors(e.Index)
		Dim box As New Drawing.Rectangle(e.Bounds.X + 3, e.Bounds.Y + 3, boxWidth, e.Bounds.Height - 6)

		e.DrawBackground()

		Using gdi As New Drawing.SolidBrush(c)
			e.Graphics.FillRectangle(gdi, box)
			e.Graphics.DrawRectangle(Drawing.Pens.Black, box)
		End Using

		' Each channel becomes two hex digits, so Red (255, 0, 0) gives #FF0000.
		Dim strColor As String = String.Format("#{0}{1}{2}", c.R.ToString("x2"), c.G.ToString("x2"), c.B.ToString("x2")).ToUpper()

		e.Graphics.DrawString(strColor, lb.Font, Drawing.Brushes.Black, e.Bounds.X + (boxWidth + 6), e.Bounds.Y)


	End Sub

	Public Sub New()
		editor_control.Height = 130
		Dim webColor As Drawing.Color
		Dim i As Integer
		Dim strColor As String = Nothing

		Dim webColorNames() As String = [Enum].GetNames(GetType(Drawing.KnownColor))

		For Each webColorString As String In webColorNames
			webColor = Drawing.Color.FromName(webColorString)

			If (Not webColor.IsSystemColor AndAlso webColor <> Drawing.Color.Transparent) Then
				WebColors.Add(webColor)
			End If
		Next webColorString

		' Grays have hue 0 and saturation 0, so Black (brightness 0) comes first. White
		' (brightness 1) ends the grays, ahead of Red, whose hue is also 0 but whose saturation is
		' 1.
		WebColors.Sort(AddressOf SortColors)

		For i = 0 To WebColors.Count - 1
			webColor = WebColors(i)
			strColor = [String].Format("#{0}{1}{2}", webColor.R.ToString("x2"), webColor.G.ToString("x2"), webColor.B.ToString("x2")).ToUpper()
			HtmlColors.Add(strColor)
		Next i

		Me.editor_control.DataSource = HtmlColors
		Me.editor_control.DrawMode = DrawMode.OwnerDrawFixed
	End Sub
	Private Function SortColors(ByVal x As Drawing.Color, ByVal y As Drawing.Color) As Integer
		Dim hueCompare As Integer = x.GetHue().CompareTo(y.GetHue())
		Dim satCompare As Integer = x.GetSaturation().CompareTo(y.GetSaturation())
		Dim lumCompare As Integer = x.GetBrightness().CompareTo(y.GetBrightness())


		If hueCompare <> 0 Then
			Return hueCompare
		End If

		If satCompare <> 0 Then
			Return satCompare
		End If

		If lumCompare <> 0 Then
			Return lumCompare
		End If

		Return 0
	End Function
End Class

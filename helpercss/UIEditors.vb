' Supplies design-time editing support for CSS style properties shown in a property grid. The two
' StringConverter subclasses feed fixed lists of CSS keywords to the grid's drop-down: one always
' offers the same list, and the other picks a list from the name of the property being edited. The
' three UITypeEditor subclasses get the IWindowsFormsEditorService from the provider and show
' either a colour dialog or a drop-down ListBox. They hand the chosen text back through the base
' EditValue. In the drop-down editors, DropDownControl waits until the ListBox's Click handler
' closes the drop-down, and the list's text then becomes the new value.
Imports System
Imports System.Runtime
Imports System.Collections
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.Drawing
Imports Microsoft.VisualBasic

''' <summary>
''' Offers a fixed list for a display value. Because GetStandardValuesExclusive returns True, the
''' grid accepts only these entries, and the leading empty string lets the user clear the value.
''' </summary>
Public Class UIDisplayEditor
    Inherits System.ComponentModel.StringConverter
    Private _Displays() As String = {"", "block", "inline", "list-item", "none"}

    Public Overloads Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
        Return New TypeConverter.StandardValuesCollection(_Displays)
    End Function

    ''' <summary>
    ''' True makes the grid show a drop-down button for the property.
    ''' </summary>
    Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function
End Class

''' <summary>
''' Opens the system colour dialog as a modal editor and turns the picked colour into an HTML colour
''' string.
''' </summary>
Public Class ColorEditor
    Inherits System.Drawing.Design.UITypeEditor
    Private instans As Object  'IWindowsFormsEditorService

    Public Overrides Function GetEditStyle(context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return System.Drawing.Design.UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function EditValue(context As System.ComponentModel.ITypeDescriptorContext, provider As System.IServiceProvider, value As Object) As Object

        ' GetService returns Nothing when the host offers no Windows Forms editor service, and
        ' DirectCast of Nothing yields Nothing rather than throwing, so the check below catches
        ' that case.
        Dim editorService As IWindowsFormsEditorService =
            DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), _
                       IWindowsFormsEditorService)

        Dim result As Object
        ' Without the service no dialog is shown, and the incoming value passes straight through
        ' the base editor.
        If editorService Is Nothing Then
            result = MyBase.EditValue(context, provider, value)
        Else
            instans = editorService    'IWindowsFormsEditorService
            ' Rebuilding the colour from its ARGB integer drops any known-colour name, so ToHtml
            ' takes its hex branch; picking pure red gives "#FF0000" and never the name "Red".
            Using dialog As New ColorDialog
                ' Blocks until the dialog is closed. OK gives the chosen colour as #RRGGBB;
                ' Cancel keeps the old value.
                If dialog.ShowDialog() = DialogResult.OK Then value = ColorTranslator.ToHtml(Color.FromArgb(dialog.Color.ToArgb()))
            End Using

            Try
                ' The base editor returns the value it is given.
                result = MyBase.EditValue(context, provider, value)
            Catch ex As Exception
                result = MyBase.EditValue(context, provider, value)
            End Try
        End If
        Return result
    End Function
End Class

''' <summary>
''' Drop-down editor that offers the two entries hidden and Visible for a visibility value.
''' </summary>
Public Class VisebiletyEditor
    Inherits System.Drawing.Design.UITypeEditor
    Private instans As Object  'IWindowsFormsEditorService
    ''' <summary>
    ''' One ListBox per editor instance, reused for every edit; EditValue clears and refills its
    ''' items each time it runs.
    ''' </summary>
    WithEvents editor_control As New ListBox

    Private Sub editor_control_Click(sender As Object, e As EventArgs) Handles _
        editor_control.Click
        ' instans is typed Object, so CloseDropDown is bound late at run time against the stored
        ' editor service. Closing here lets a single click both pick an item and end the
        ' DropDownControl wait in EditValue.
        instans.CloseDropDown()

    End Sub

    Public Overrides Function GetEditStyle(context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return System.Drawing.Design.UITypeEditorEditStyle.DropDown
    End Function

    <RefreshPropertiesAttribute(RefreshProperties.All)> _
    Public Overrides Function EditValue(context As System.ComponentModel.ITypeDescriptorContext, provider As System.IServiceProvider, value As Object) As Object

        Dim editorService As IWindowsFormsEditorService =
            DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), _
                       IWindowsFormsEditorService)

        Dim result As Object
        ' Without the editor service no list is shown, and the value is returned through the base
        ' editor unchanged.
        If editorService Is Nothing Then
            result = MyBase.EditValue(context, provider, value)
            Return result
        End If

        Dim interntvalue As String
        instans = editorService    'IWindowsFormsEditorService

        ' value must be a String or Nothing; DirectCast throws InvalidCastException for any other
        ' type.
        interntvalue = DirectCast(value, String)
        editor_control.Items.Clear()
        editor_control.Height = 30
        editor_control.Items.Add("hidden")
        editor_control.Items.Add("Visible")
        ' Under VB's default binary compare these tests are case-sensitive, so only exactly
        ' "hidden" or "Visible" preselects a row. Any other value, including Nothing, leaves no
        ' row selected.
        If interntvalue = "hidden" Then
            editor_control.SelectedIndex = 0
        End If

        If interntvalue = "Visible" Then
            editor_control.SelectedIndex = 1
        End If


        ' DropDownControl blocks until the drop-down closes, either through the Click handler or
        ' by losing focus.
        editorService.DropDownControl(editor_control)  'viser controlen

        Try
            ' Text gives the selected item's text, so the clicked entry becomes the returned
            ' value.
            value = editor_control.Text
            result = MyBase.EditValue(context, provider, value)
        Catch ex As Exception
            result = MyBase.EditValue(context, provider, value)
        End Try
        Return result
    End Function

End Class

''' <summary>
''' Picks its keyword list from the name of the property being edited, so one converter serves many
''' CSS properties. For example, a property named borderLeftStyle gets the ten border-style entries,
''' starting with the empty one.
''' </summary>
Public Class UIFellesEditor
    Inherits System.ComponentModel.StringConverter

    Public Overloads Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
        Dim _a() As String = Nothing
        ' context must carry a PropertyDescriptor, as a property grid supplies. String Select Case
        ' uses the default binary compare, so a name must match exactly: BackgroundRepeat would
        ' not match backgroundRepeat.
        Select Case context.PropertyDescriptor.Name
            Case "backgroundRepeat"
                _a = {"", "repeat", "repeat-x", "repeat-y", "no-repeat"}
            Case "backgroundPosition"
                _a = {"", "top left", "top right", "top center", "center left", "center", "center right", "bottom center", "bottom right", "bottom left", "50%  50%"}
            Case "backgroundAttachment"
                _a = {"", "scroll", "fixed"}
            Case "borderTopStyle", "borderLeftStyle", "borderBottomStyle", "borderRightStyle"
                _a = {"", "none", "dotted", "dashed", "solid", "double", "groove", "ridge", "inset", "outset"}
            Case "verticalAlign"
                _a = {"", "sub", "super", "top", "text-top", "middle", "bottom", "text-bottom"}
            Case "whiteSpace"
                _a = {"", "normal", "pre", "nowrap"}
            ' listStyle and listStyleType offer the same keyword list.
            Case "listStyle"
                _a = {"", "disc", "circle", "square", "decimal", "lower-roman", "upper-roman", "upper-alpha"}
            Case "listStylePosition"
                _a = {"", "inside", "outside"}
            Case "listStyleType"
                _a = {"", "disc", "circle", "square", "decimal", "lower-roman", "upper-roman", "upper-alpha"}
            Case "lineBreak"
                _a = {"", "normal", "strict"}
            Case "clear"
                _a = {"", "none", "left", "right", "both"}
            Case "clip"
                _a = {"", "auto"}
            Case "cursor"
                _a = {"", "auto", "hand", "crosshair", "default", "text", "help", "wait"}
            Case "overflow"
                _a = {"", "auto", "visible", "hidden", "scroll"}
            Case "styleFloat"
                _a = {"", "left", "right", "none"}
            Case "position"
                _a = {"", "Relative", "Absolute", "Static"}
            Case "textTransform"
                _a = {"", "capitalize", "uppercase", "lowercase", "none"}
            Case "textAlign"
                _a = {"", "left", "right", "center", "justify"}
            Case "textDecoration"
                _a = {"", "none", "underline", "overline", "line-through", "blink"}
            Case "fontStyle"
                _a = {"", "none", "normal", "italic"}
            Case "fontVariant"
                _a = {"", "normal", "small-caps"}
            Case "fontWeight"
                _a = {"", "normal", "bold", "bolder", "lighter"}
            ' Font sizes are offered as bare numbers with no unit suffix.
            Case "fontSize"
                _a = {"", "6", "8", "10", "12", "14", "16", "18", "22", "24", "28", "32", "36", "48", "60", "72"}
            Case "pageBreakAfter", "pageBreakBefore"
                _a = {"", "always", "auto", "avoid", "inherit", "left", "right"}
        End Select
        Return New System.ComponentModel.TypeConverter.StandardValuesCollection(_a)
    End Function

    ''' <summary>
    ''' True makes the grid show a drop-down button for every property that uses this converter.
    ''' </summary>
    Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Clip also takes a shape typed in, such as rect(0px 50px 50px 0px).
    ''' </summary>
    Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        ' Only clip is non-exclusive. The grid accepts typed text there, while every other name
        ' limits input to its list.
        Return context.PropertyDescriptor.Name <> "clip"
    End Function
End Class

''' <summary>
''' Drop-down editor listing every installed font family by name, with an empty first row for
''' clearing the value.
''' </summary>
Public Class UIFontEditor
    Inherits System.Drawing.Design.UITypeEditor
    Private instans As Object  'IWindowsFormsEditorService
    WithEvents editor_control As New ListBox

    Private Sub editor_control_Click(sender As Object, e As EventArgs) Handles _
        editor_control.Click
        instans.CloseDropDown()

    End Sub

    Public Overrides Function GetEditStyle(context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return System.Drawing.Design.UITypeEditorEditStyle.DropDown
    End Function

    <RefreshPropertiesAttribute(RefreshProperties.All)> _
    Public Overrides Function EditValue(context As System.ComponentModel.ITypeDescriptorContext, provider As System.IServiceProvider, value As Object) As Object

        Dim editorService As IWindowsFormsEditorService =
            DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), _
                       IWindowsFormsEditorService)

        Dim result As Object
        If editorService Is Nothing Then
            result = MyBase.EditValue(context, provider, value)
            Return result
        End If

        Dim interntvalue As String
        ' Stored so the Click handler can close the drop-down later.
        instans = editorService    'IWindowsFormsEditorService

        interntvalue = DirectCast(value, String)
        editor_control.Items.Clear()
        editor_control.Height = 130

        ' The empty first entry lets the user clear the font value.
        editor_control.Items.Add("")
        ' FontFamily.Families reads the fonts installed on the machine, so the list reflects what
        ' is installed each time the editor opens.
        For Each family As System.Drawing.FontFamily In System.Drawing.FontFamily.Families
            editor_control.Items.Add(family.Name)
        Next

        ' Len returns 0 for Nothing as well as for "", so both leave no row selected. Setting Text
        ' selects the first row whose text matches exactly, ignoring case, and a name not in the
        ' list selects nothing.
        If Len(interntvalue) > 0 Then
            editor_control.Text = interntvalue
        End If

        editorService.DropDownControl(editor_control)  'viser controlen

        Try
            ' The selected family name, or the empty entry, becomes the returned value.
            value = editor_control.Text
            result = MyBase.EditValue(context, provider, value)
        Catch ex As Exception
            result = MyBase.EditValue(context, provider, value)
        End Try
        Return result
    End Function

End Class

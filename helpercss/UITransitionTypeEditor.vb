' Gives design-time editing for transition and effect-filter settings. UITransitionEditor is a
' string converter whose drop-down list of allowed values is chosen by the edited property's name
' and, for Motion and WipeStyle, also by its category; each list starts with an empty string.
' FilterCollection holds Effectfilter items. Each Effectfilter's Effect property opens
' UIEffectEditor, which shows an EffectDropdown seeded from the filter and copies the edited
' effect name and effect object back once the drop-down closes.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Windows.Forms
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Collections

Public Class UITransitionEditor
    Inherits StringConverter

    Public Overloads Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
        Dim s As String() = Nothing


        ' For a name not listed here, or for Motion or WipeStyle in a category not listed, s stays
        ' Nothing when the collection is built.
        Select Case context.PropertyDescriptor.Name
            Case "Duration"
                ' New String(20) has upper bound 20 and so 21 elements: the empty entry plus "1"
                ' to "20".
                s = New String(20) {"", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"}
            Case "Direction"
                s = New String(4) {"", "up", "down", "Right", "Left"}
            Case "Enabled", "Center"
                s = New String(2) {"", "false", "true"}
            Case "Orientation"
                s = New String(2) {"", "vertical", "horizontal"}
            Case "Motion"
                ' The same Motion property name appears under several settings categories, and the
                ' category picks the matching list, e.g. in/out for Barn and Iris.
                Select Case context.PropertyDescriptor.Category
                    Case "Barn Settings", "Iris Settings"
                        s = New String(2) {"", "out", "in"}
                    Case "GradientWipe Settings", "Wipe Settings"
                        s = New String(2) {"", "forward", "reverse"}
                    Case "Strips Settings"
                        s = New String(4) {"", "leftdown", "leftup", "rightdown", "rightup"}
                End Select
            Case "SquaresX", "SquaresY", "GridsizeX", "GridsizeY", "GradientSize"
                s = New String(22) {"", "0.1", "0.2", "0.3", "0.4", "0.5", "0.6", "0.7", "0.8", "0.9", "1.0", "1.1", "1.2", "1.3", "1.4", "1.5", "1.6", "1.7", "1.8", "1.9", "2.0", "2.1", "2.2"}
            Case "WipeStyle"
                Select Case context.PropertyDescriptor.Category
                    Case "GradientWipe Settings", "Wipe Settings"
                        ' Gradient and plain wipes take the numeric styles "0" and "1", while
                        ' radial wipes take named styles.
                        s = New String(2) {"", "0", "1"}
                    Case "RadialWipe Settings"
                        s = New String(3) {"", "clock", "radial", "wedge"}
                End Select
            Case "slideStyle"
                s = New String(3) {"", "HIDE", "PUSH", "SWAP"}
            Case "spokes"
                s = New String(10) {"", "2", "4", "6", "8", "10", "12", "14", "16", "18", "20"}
            ' gridSizeX and gridSizeY here differ only in case from GridsizeX and GridsizeY above,
            ' which get the decimal list; under the default binary comparison, the casing decides
            ' which list is shown.
            Case "bands", "Bands", "gridSizeX", "gridSizeY"
                s = New String(28) {"", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "30", "40", "50", "60", "70", "80", "90", "100"}
            Case "stretchStyle"
                s = New String(3) {"", "HIDE", "PUSH", "SPIN"}
            Case "irisStyle"
                s = New String(6) {"", "DIAMOND", "CIRCLE", "CROSS", "PLUS", "SQUARE", "STAR"}
            Case "Overlap"
                s = New String(10) {"", "0.1", "0.2", "0.3", "0.4", "0.5", "0.6", "0.7", "0.8", "0.9", "1.0"}
            Case "transition"
                ' The bound 24 gives 25 entries: the empty string and "0" to "23".
                s = New String(24) {"", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"}
            Case "MaxSquare"
                s = New String(22) {"", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "30", "40", "50"}

        End Select
        Return New StandardValuesCollection(s)
    End Function
    ''' <summary>
    ''' Returning True makes the property grid show a drop-down for every property that uses this
    ''' converter.
    ''' </summary>
    Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Exclusive values restrict the grid to the listed entries, so free-typed values are not
    ''' accepted.
    ''' </summary>
    Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

End Class
''' <summary>
''' A typed list of Effectfilter items built on CollectionBase; Capacity and Count are shadowed only
''' to hide them from the property grid.
''' </summary>
Class FilterCollection
    Inherits CollectionBase
    <Browsable(False)> _
    Public Shadows Property Capacity() As Integer
        Get
            Return MyBase.Capacity
        End Get
        Set(ByVal value As Integer)
            MyBase.Capacity = value
        End Set
    End Property
    <Browsable(False)> _
    Public Shadows ReadOnly Property Count() As Integer
        Get
            Return MyBase.Count
        End Get
    End Property
    ''' <summary>
    ''' Casts the stored item back to Effectfilter; an index out of range throws from the underlying
    ''' list.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As Effectfilter
        Get
            Return DirectCast(List.Item(Index), Effectfilter)
        End Get
    End Property
    Public Sub Add(ByVal emp As Effectfilter)
        List.Add(emp)
    End Sub
    Public Sub Remove(ByVal emp As Effectfilter)
        List.Remove(emp)
    End Sub
    <Category("Effect Filters")> _
    Public ReadOnly Property Effectfilters() As FilterCollection
        Get
            Return DirectCast(List, FilterCollection)
        End Get
    End Property
    ''' <summary>
    ''' Starts with room for 20 filters, and the list can grow beyond that.
    ''' </summary>
    Public Sub New()
        MyBase.Capacity = 20
    End Sub
End Class
''' <summary>
''' Pairs an effect name with the object that holds that effect's settings, and the two are edited
''' together through UIEffectEditor.
''' </summary>
Class Effectfilter
    Private _effect As String
    Private _effectobject As Object
    <Description("Add or Edit Effect Filter"), _
    Category("Effect Filter"), Editor(GetType(UIEffectEditor), GetType(UITypeEditor))> _
    Public Property Effect() As String
        Get
            Return _effect
        End Get
        Set(ByVal value As String)
            _effect = value
        End Set
    End Property
    ''' <summary>
    ''' Hidden from the grid, so it is set only through the effect editor.
    ''' </summary>
    <Description("Selected Effect Filter"), _
     Category("Effectfilter"), _
     Browsable(False), _
     DisplayName("Effect Object")> _
    Public Property EffectObject() As Object
        Get
            Return _effectobject
        End Get
        Set(ByVal value As Object)
            _effectobject = value
        End Set
    End Property
    Friend Class UIEffectEditor
        Inherits UITypeEditor
        ''' <summary>
        ''' A drop-down button appears only when there is an instance and the property is writable;
        ''' otherwise no editing UI is offered.
        ''' </summary>
        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then
                If Not context.PropertyDescriptor.IsReadOnly Then
                    Return UITypeEditorEditStyle.DropDown
                End If
            End If
            Return UITypeEditorEditStyle.None
        End Function
        <RefreshProperties(RefreshProperties.All)> _
        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            ' Without a context, a service provider or an instance, the base implementation
            ' handles the value.
            If context Is Nothing OrElse provider Is Nothing OrElse context.Instance Is Nothing Then
                Return MyBase.EditValue(context, provider, value)
            End If
            Dim obj As Effectfilter = Nothing
            ' The check is for the exact type, so an instance of a derived class is not taken.
            If context.Instance.GetType Is GetType(Effectfilter) Then
                obj = DirectCast(context.Instance, Effectfilter)
            End If

            ' The editor service is passed to the drop-down control so that it can close itself.
            Dim editorService As IWindowsFormsEditorService = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            Dim effectDropdown As New EffectDropdown(editorService)
            With effectDropdown
                .HtmlEffect1.ComboBox1.Text = obj.Effect
                .Timer1.Enabled = True
                If obj.EffectObject IsNot Nothing Then
                    .HtmlEffect1.PropertyGrid1.SelectedObject = obj.EffectObject
                End If
            End With
            ' DropDownControl returns only after the drop-down closes, so the lines below read the
            ' user's final choices.
            editorService.DropDownControl(effectDropdown)
            With effectDropdown
                obj.Effect = .HtmlEffect1.ComboBox1.Text
                If .HtmlEffect1.PropertyGrid1.SelectedObject IsNot Nothing Then
                    ' The effect object is replaced only when the grid has a selection, so an
                    ' existing object is kept if nothing is selected.
                    obj.EffectObject = .HtmlEffect1.PropertyGrid1.SelectedObject
                End If
                .Timer1.Enabled = False
            End With
            ' The original value is returned because the edit has already been written into the
            ' filter, and the RefreshProperties attribute makes the grid redraw every property.
            Return value
        End Function
    End Class
End Class

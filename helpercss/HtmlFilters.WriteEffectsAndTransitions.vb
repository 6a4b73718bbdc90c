' Builds CSS filter text from a collection of effect filters, and defines the transition property
' classes that a PropertyGrid edits. Each Builtest overload walks a FilterCollection in order and
' loads each entry's EffectObject into a private PropertyGrid. It reads each of that object's
' properties back through the grid's items and writes them as "Name = value" pairs. The pairs go
' inside parentheses after the filter name that geteffectfilter maps from the entry's Effect
' identifier. The parameterless overload takes its collection late-bound from the object selected
' in PropertyGrid1. Every transition class except Strips exposes its own FilterCollection under
' the name EffectFilters, the one property name Builtest leaves out.
#Region "Imports"
Imports helpercss.HtmlFilters
#End Region

Partial Public Class HtmlFilters
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Builds the filter text for the given collection. Each entry's EffectObject becomes the
    ''' SelectedObject of a grid local to this call. Every public property found by reflection is
    ''' located among the grid's items and, if it holds a value, appended as a pair. For example, an
    ''' entry whose Effect is "Microsoft.Blur" and whose object yields A = 1 and B = 2 produces
    ''' "progid:DXImageTransform.Microsoft.Blur(A = 1, B = 2) ". Each entry ends with one space, so
    ''' a second entry follows directly after it.
    ''' </summary>
    Private Function Builtest(ByVal effy As FilterCollection) As String
        ' The grid is used only as a reader. Values come from the selected GridItem's Value, not
        ' from PropertyInfo.GetValue, so what is written is whatever the grid item reports for
        ' that property.
        Dim pg As New PropertyGrid
        Dim prop() As System.Reflection.PropertyInfo
        Dim nomefiltro As String
        Dim effcode As String = ""
        Dim x As Integer
        Dim y As Integer
        Dim z As String = ""
        Dim g As GridItem
        Try
            ' Entries are handled in collection order, and the output keeps that order. With a
            ' count of 0 the loop body never runs and the method returns the empty string held in
            ' z.
            For x = 0 To effy.Effectfilters.Count - 1
                pg.SelectedObject = effy.Effectfilters(x).EffectObject
                ' Reflection runs on the runtime type of the selected object, so properties
                ' declared by a derived type are included. GetProperties with no arguments lists
                ' public properties, static ones included.
                prop = pg.SelectedObject.GetType.GetProperties
                ' If the type has no public properties, UBound returns -1 and the inner loop is
                ' skipped. The entry is then written with empty parentheses, for example "FlipH()
                ' ".
                For y = 0 To UBound(prop)
                    ' The property name goes into the output as it stands, casing included, so
                    ' renaming a property changes the generated text. Only compositFunction is
                    ' written as the filter's own parameter name, Function.
                    nomefiltro = prop(y).Name
                    ' This is the same name the transition classes use for their FilterCollection
                    ' property. Skipping it keeps a nested collection from being written out as if
                    ' it were a filter parameter.
                    If Not nomefiltro = "EffectFilters" Then
                        ' The search for each property starts from the grid's current selection.
                        ' If the grid reports no selected item, the property is skipped without
                        ' error.
                        g = pg.SelectedGridItem
                        If Not g Is Nothing Then
                            ' GetParentGridItem is applied to the current selection, and
                            ' FindGridItem then looks from that result for the item matching the
                            ' property name. A Nothing from that lookup simply omits the property.
                            g = GetParentGridItem(g)
                            g = FindGridItem(nomefiltro, g)
                            If Not g Is Nothing Then
                                ' Selecting the found item also makes it the starting point for
                                ' the next property's lookup, so this assignment affects every
                                ' later search in the same entry.
                                pg.SelectedGridItem = g
                                ' The comparison against Nothing is late-bound on an Object. A
                                ' Nothing value, an empty string, a numeric 0 and False all
                                ' compare equal to Nothing here. Properties left at "" are
                                ' therefore dropped rather than written as "Name = ".
                                If Not pg.SelectedGridItem.Value = Nothing Then
                                    ' IIf evaluates both branches, but they differ only in the
                                    ' leading separator: the first pair is written bare and each
                                    ' later pair gets ", " in front. For example, with "A = 1"
                                    ' already present, a value 2 for B gives "A = 1, B = 2". The
                                    ' value text comes from ToString, so its format depends on the
                                    ' value's type.
                                    effcode += IIf(Len(effcode) > 0, ", " & nomefiltro & " = " & pg.SelectedGridItem.Value.ToString, nomefiltro & " = " & pg.SelectedGridItem.Value.ToString)
                                End If
                            End If
                        End If
                    End If
                Next
                ' The rename relies on the exact " = " spacing built in the pair step, so changing
                ' that format would stop "compositFunction =" from matching. Replace works on the
                ' whole joined text, values included, so any value containing that text is
                ' rewritten too. If geteffectfilter returns "" for an unknown identifier, the
                ' entry is still written as bare parentheses.
                z &= geteffectfilter(effy.Effectfilters(x).Effect) & "(" & Replace(effcode, "compositFunction =", "Function =") & ") "
                ' Clearing the pair list per entry keeps one filter's parameters out of the next
                ' filter's parentheses.
                effcode = ""
            Next
            pg = Nothing
            Return z
        Catch ex As Exception
            ' Any exception in the loop discards the text built so far, including a getter that
            ' throws or an entry whose EffectObject is Nothing (GetType on it fails). Callers must
            ' treat a Nothing result as different from "".
            pg = Nothing
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the same text as the overload above from the collection of whatever object
    ''' PropertyGrid1 currently shows. That object is reached late-bound, so any selected object
    ''' with an EffectFilters member works, such as the transition classes below. The two bodies are
    ''' otherwise identical, so a change to the output format has to be made in both.
    ''' </summary>
    Private Function Builtest() As String
        Dim pg As New PropertyGrid
        Dim prop() As System.Reflection.PropertyInfo
        Dim nomefiltro As String
        Dim effcode As String = ""
        Dim x As Integer
        Dim y As Integer
        Dim z As String = ""
        Dim g As GridItem
        ' f stays Nothing when the count is 0. The first access to it inside the Try then throws,
        ' so an empty collection yields Nothing here, while the other overload returns "".
        Dim f As FilterCollection = Nothing
        ' Precondition: PropertyGrid1 must have a selected object whose EffectFilters member
        ' exposes a count. This check runs before the Try, so a failure here reaches the caller
        ' instead of turning into a Nothing result.
        If PropertyGrid1.SelectedObject.EffectFilters.count > 0 Then
            f = PropertyGrid1.SelectedObject.EffectFilters
        End If
        Try
            ' From here on the steps match the other overload: each entry is loaded into the local
            ' grid and its property values are gathered as pairs.
            For x = 0 To f.Effectfilters.Count - 1
                pg.SelectedObject = f.Effectfilters(x).EffectObject
                prop = pg.SelectedObject.GetType.GetProperties
                For y = 0 To UBound(prop)
                    nomefiltro = prop(y).Name
                    If Not nomefiltro = "EffectFilters" Then
                        g = pg.SelectedGridItem
                        If Not g Is Nothing Then
                            g = GetParentGridItem(g)
                            g = FindGridItem(nomefiltro, g)
                            If Not g Is Nothing Then
                                pg.SelectedGridItem = g
                                ' The same late-bound test as above: Nothing, "", 0 and False all
                                ' count as "no value" and are left out.
                                If Not pg.SelectedGridItem.Value = Nothing Then
                                    effcode += IIf(Len(effcode) > 0, ", " & nomefiltro & " = " & pg.SelectedGridItem.Value.ToString, nomefiltro & " = " & pg.SelectedGridItem.Value.ToString)
                                End If
                            End If
                        End If
                    End If
                Next
                ' Output per entry matches the other overload exactly: the mapped name, the
                ' parenthesised pairs with compositFunction renamed, then one space.
                z &= geteffectfilter(f.Effectfilters(x).Effect) & "(" & Replace(effcode, "compositFunction =", "Function =") & ") "
                effcode = ""
            Next
            pg = Nothing
            Return z
        Catch ex As Exception
            pg = Nothing
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Maps an effect identifier to the filter name written before the parentheses. The parameter
    ''' has no declared type, so it is an Object, and LCase converts it to lower-case text before
    ''' matching, which makes the lookup case-insensitive. For example, "Microsoft.Alpha" and
    ''' "MICROSOFT.ALPHA" both give "progid:DXImageTransform.Microsoft.Alpha". Identifiers not
    ''' listed fall to Case Else.
    ''' </summary>
    Private Function geteffectfilter(ByVal fstring) As String
        Select Case LCase(fstring)
            Case "microsoft.alpha"
                Return "progid:DXImageTransform.Microsoft.Alpha"
            Case "microsoft.basicimage"
                Return "progid:DXImageTransform.Microsoft.BasicImage"
            Case "microsoft.blur"
                Return "progid:DXImageTransform.Microsoft.Blur"
            Case "microsoft.chroma"
                Return "progid:DXImageTransform.Microsoft.Chroma"
            Case "microsoft.compositor"
                Return "progid:DXImageTransform.Microsoft.Compositor"
            Case "microsoft.dropshadow"
                Return "progid:DXImageTransform.Microsoft.DropShadow"
            Case "microsoft.emboss"
                Return "progid:DXImageTransform.Microsoft.Emboss"
            Case "microsoft.engrave"
                Return "progid:DXImageTransform.Microsoft.Engrave"
            Case "microsoft.glow"
                Return "progid:DXImageTransform.Microsoft.Glow"
            ' The returned text is used verbatim, so this entry's lower-case "gradient" is exactly
            ' what appears in the output, unlike the capitalised names elsewhere.
            Case "microsoft.gradient"
                Return "progid:DXImageTransform.Microsoft.gradient"
            ' A few identifiers are matched without a "microsoft." prefix: "invert" here, plus
            ' "fliph" and "flipv" below.
            Case "invert"
                Return "progid:DXImageTransform.Microsoft.Invert"
            Case "microsoft.maskfilter"
                Return "progid:DXImageTransform.Microsoft.MaskFilter"
            Case "microsoft.matrix"
                Return "progid:DXImageTransform.Microsoft.Matrix"
            Case "microsoft.motionblur"
                Return "progid:DXImageTransform.Microsoft.MotionBlur"
            Case "microsoft.shadow"
                Return "progid:DXImageTransform.Microsoft.Shadow"
            Case "microsoft.wave"
                Return "progid:DXImageTransform.Microsoft.Wave"
            Case "microsoft.xray"
                Return "progid:DXImageTransform.Microsoft.Xray"
            ' FlipH and FlipV come back as bare names rather than progid strings.
            Case "fliph"
                Return "FlipH"
            Case "flipv"
                Return "FlipV"
            Case "microsoft.ndfxarteffects"
                Return "progid:DXImageTransform.Microsoft.NDFXArtEffects"
            ' This case and the IntelAdditive case each accept two spellings for one output. A new
            ' alias must be added in lower case, because the input is lowered before matching.
            Case "crblur", "microsoft.crblur"
                Return "progid:DXImageTransform.Microsoft.CrBlur"
            Case "microsoft.cremboss"
                Return "progid:DXImageTransform.Microsoft.CrEmboss"
            Case "microsoft.crengrave"
                Return "progid:DXImageTransform.Microsoft.CrEngrave"
            Case "inteladditive", "intel.additive"
                Return "IntelAdditive"
            ' An unknown identifier gives "" rather than an exception, and Builtest then writes
            ' the entry with no name before its parentheses.
            Case Else
                Return ""
        End Select
    End Function
#Region "Transitions"
#Region "Barn"
    ''' <summary>
    ''' Settings for the Barn transition, edited in a PropertyGrid. Every setting is a string stored
    ''' exactly as set; nothing here parses or range-checks it. The attributes place the settings
    ''' under "Barn Settings", attach UITransitionEditor as the type converter, and declare "" as
    ''' the default. The backing fields themselves start as Nothing, not "".
    ''' </summary>
    Friend Class Barn
#Region "Fields"
        Private _Duration As String
        Private _Motion As String
        Private _Orientation As String
        Private _Progress As String
        ''' <summary>
        ''' The nested filter collection for this transition, created once in New and handed out by
        ''' EffectFilters.
        ''' </summary>
        Private _cfilt As FilterCollection
#End Region
#Region "Properties"
        <System.ComponentModel.Category("Barn Settings"), _
        System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
        System.ComponentModel.Description("Sets or retrieves the length of time the transition takes to complete"), _
        System.ComponentModel.DefaultValue("")> _
        Public Property Duration() As String
            Get
                Return _Duration
            End Get
            Set(ByVal Value As String)
                _Duration = Value
            End Set
        End Property
        ''' <summary>
        ''' Motion and Orientation share the same pattern as Duration: plain string storage with the
        ''' same converter and default.
        ''' </summary>
        <System.ComponentModel.Category("Barn Settings"), _
            System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
            System.ComponentModel.Description("Sets or retrieves the value that indicates whether new content is revealed from the outside or the inside first."), _
            System.ComponentModel.DefaultValue("")> _
        Public Property Motion() As String
            Get
                Return _Motion
            End Get
            Set(ByVal Value As String)
                _Motion = Value
            End Set
        End Property
        <System.ComponentModel.Category("Barn Settings"), _
            System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
            System.ComponentModel.Description("Sets or retrieves the value that indicates whether the filter effect is horizontal or vertical"), _
            System.ComponentModel.DefaultValue("")> _
        Public Property Orientation() As String
            Get
                Return _Orientation
            End Get
            Set(ByVal Value As String)
                _Orientation = Value
            End Set
        End Property
        ''' <summary>
        ''' Progress carries only a category. It has no description, converter or default value, so
        ''' the grid edits it as a plain string.
        ''' </summary>
        <System.ComponentModel.Category("General")> _
                                Public Property Progress() As String
            Get
                Return _Progress
            End Get
            Set(ByVal Value As String)
                _Progress = Value
            End Set
        End Property
        ''' <summary>
        ''' Read-only, so callers and the grid always get the instance made in New and cannot swap
        ''' it. The name must stay EffectFilters: Builtest() reads it late-bound by that name, and
        ''' Builtest skips any property with that name.
        ''' </summary>
        <System.ComponentModel.Category("Effect Filters")> _
        Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Creating the collection here means EffectFilters never returns Nothing on a constructed
        ''' instance, which Builtest() depends on when it reads the count.
        ''' </summary>
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
    End Class
#End Region
#Region "Blinds"
    ''' <summary>
    ''' Settings for the Blinds transition, with the same attribute pattern and string storage as
    ''' Barn, plus a band count and a direction.
    ''' </summary>
    Friend Class Blinds
#Region "Fields"
        Private _bands As String
        Private _Direction As String
        Private _Duration As String
        Private _Progress As String
        Private _cfilt As FilterCollection
#End Region
#Region "Properties"
        ''' <summary>
        ''' The description gives a range of 1 to 100 bands, but the setter accepts any string; the
        ''' range is not enforced in this class.
        ''' </summary>
        <System.ComponentModel.Category("Blinds Settings"), _
        System.ComponentModel.Description("Specifies or receives a value that can range from 1 to 100 bands"), _
        System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
        System.ComponentModel.DefaultValue("")> _
        Public Property Bands() As String
            Get
                Return _bands
            End Get
            Set(ByVal Value As String)
                _bands = Value
            End Set
        End Property
        <System.ComponentModel.Category("Blinds Settings"), _
            System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
            System.ComponentModel.Description("Sets or retrieves the direction of motion in the transition"), _
            System.ComponentModel.DefaultValue("")> _
        Public Property Direction() As String
            Get
                Return _Direction
            End Get
            Set(ByVal Value As String)
                _Direction = Value
            End Set
        End Property
        <System.ComponentModel.Category("Blinds Settings"), _
            System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
            System.ComponentModel.Description("Sets or retrieves the length of time the transition takes to complete"), _
            System.ComponentModel.DefaultValue("")> _
        Public Property Duration() As String
            Get
                Return _Duration
            End Get
            Set(ByVal Value As String)
                _Duration = Value
            End Set
        End Property
        <System.ComponentModel.Category("General")> _
            Public Property Progress() As String
            Get
                Return _Progress
            End Get
            Set(ByVal Value As String)
                _Progress = Value
            End Set
        End Property
        <System.ComponentModel.Category("Effect Filters")> _
        Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Same as the other transitions: the collection exists from construction, so EffectFilters
        ''' is never Nothing.
        ''' </summary>
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
    End Class
#End Region
#Region "CheckerBoard"
    ''' <summary>
    ''' Settings for the CheckerBoard transition: direction, duration and a grid size given as
    ''' separate column and row counts.
    ''' </summary>
    Friend Class CheckerBoard
#Region "Fields"
        Private _Direction As String
        Private _Duration As String
        Private _SquaresX As String
        Private _SquaresY As String
        Private _Progress As String
        Private _cfilt As FilterCollection
#End Region
#Region "Properties"
        <System.ComponentModel.Category("CheckerBoard Settings"), _
            System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
            System.ComponentModel.Description("Sets or retrieves the direction of motion in the transition"), _
            System.ComponentModel.DefaultValue("")> _
        Public Property Direction() As String
            Get
                Return _Direction
            End Get
            Set(ByVal Value As String)
                _Direction = Value
            End Set
        End Property
        <System.ComponentModel.Category("CheckerBoard Settings"), _
       System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
       System.ComponentModel.Description("Sets or retrieves the length of time the transition takes to complete"), _
       System.ComponentModel.DefaultValue("")> _
        Public Property Duration() As String
            Get
                Return _Duration
            End Get
            Set(ByVal Value As String)
                _Duration = Value
            End Set
        End Property
        ''' <summary>
        ''' SquaresX is the column count and SquaresY below is the row count. Both are kept as
        ''' unchecked strings.
        ''' </summary>
        <System.ComponentModel.Category("CheckerBoard Settings"), _
              System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
              System.ComponentModel.Description("Sets or retrieves the number of columns for the CheckerBoard transition"), _
              System.ComponentModel.DefaultValue("")> _
        Public Property SquaresX() As String
            Get
                Return _SquaresX
            End Get
            Set(ByVal Value As String)
                _SquaresX = Value
            End Set
        End Property
        <System.ComponentModel.Category("CheckerBoard Settings"), _
              System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
              System.ComponentModel.Description("Sets or retrieves the number of rows for the CheckerBoard transition"), _
              System.ComponentModel.DefaultValue("")> _
        Public Property SquaresY() As String
            Get
                Return _SquaresY
            End Get
            Set(ByVal Value As String)
                _SquaresY = Value
            End Set
        End Property
        <System.ComponentModel.Category("General")> _
                                Public Property Progress() As String
            Get
                Return _Progress
            End Get
            Set(ByVal Value As String)
                _Progress = Value
            End Set
        End Property
        <System.ComponentModel.Category("Effect Filters")> _
        Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Initialises the collection that EffectFilters returns.
        ''' </summary>
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
    End Class

#End Region
#Region "Gradient Wipe"
    ''' <summary>
    ''' Settings for the GradientWipe transition: duration, band size, motion and wipe style, all as
    ''' strings.
    ''' </summary>
    Friend Class GradientWipe
#Region "Fields"
        Private _Duration As String
        Private _GradientSize As String
        Private _Motion As String
        Private _WipeStyle As String
        Private _Progress As String
        Private _cfilt As FilterCollection
#End Region
#Region "Properties"
        <System.ComponentModel.Category("GradientWipe Settings"), _
        System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
        System.ComponentModel.Description("Sets or retrieves the length of time the transition takes to complete"), _
        System.ComponentModel.DefaultValue("")> _
        Public Property Duration() As String
            Get
                Return _Duration
            End Get
            Set(ByVal Value As String)
                _Duration = Value
            End Set
        End Property
        ''' <summary>
        ''' The description calls this a percentage, but no bounds are applied when it is set.
        ''' </summary>
        <System.ComponentModel.Category("GradientWipe Settings"), _
            System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
            System.ComponentModel.Description("Sets or retrieves the percentage of the object that is covered by the gradient band"), _
            System.ComponentModel.DefaultValue("")> _
        Public Property GradientSize() As String
            Get
                Return _GradientSize
            End Get
            Set(ByVal Value As String)
                _GradientSize = Value
            End Set
        End Property
        <System.ComponentModel.Category("GradientWipe Settings"), _
            System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
            System.ComponentModel.Description("Sets or retrieves a value that indicates whether content is revealed as defined by the WipeStyle property setting, or in the opposite direction"), _
            System.ComponentModel.DefaultValue("")> _
        Public Property Motion() As String
            Get
                Return _Motion
            End Get
            Set(ByVal Value As String)
                _Motion = Value
            End Set
        End Property
        <System.ComponentModel.Category("GradientWipe Settings"), _
            System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
            System.ComponentModel.Description("Sets or retrieves a value that indicates whether the gradient band moves vertically or horizontally"), _
            System.ComponentModel.DefaultValue("")> _
        Public Property WipeStyle() As String
            Get
                Return _WipeStyle
            End Get
            Set(ByVal Value As String)
                _WipeStyle = Value
            End Set
        End Property
        ''' <summary>
        ''' Progress here has no attributes at all, so unlike the other classes the grid lists it
        ''' under its default "Misc" category rather than "General".
        ''' </summary>
        Public Property Progress() As String
            Get
                Return _Progress
            End Get
            Set(ByVal Value As String)
                _Progress = Value
            End Set
        End Property
        <System.ComponentModel.Category("Effect Filters")> _
        Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Initialises the collection that EffectFilters returns.
        ''' </summary>
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
    End Class
#End Region
#Region "Pixelate"
    ''' <summary>
    ''' Settings for the Pixelate transition: duration and the maximum square width.
    ''' </summary>
    Friend Class Pixelate
#Region "Fields"
        Private _Duration As String
        Private _MaxSquare As String
        Private _Progress As String
        Private _cfilt As FilterCollection
#End Region
#Region "Properties"
        <System.ComponentModel.Category("Pixelate Settings"), _
           System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
           System.ComponentModel.Description("Sets or retrieves the length of time the transition takes to complete"), _
           System.ComponentModel.DefaultValue("")> _
        Public Property Duration() As String
            Get
                Return _Duration
            End Get
            Set(ByVal Value As String)
                _Duration = Value
            End Set
        End Property
        ''' <summary>
        ''' The description gives 2 to 50 pixels, but the setter stores any string unchanged.
        ''' </summary>
        <System.ComponentModel.Category("Pixelate Settings"), _
            System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
            System.ComponentModel.Description("Specifies or receives a width that can range from 2 to 50 pixels"), _
            System.ComponentModel.DefaultValue("")> _
        Public Property MaxSquare() As String
            Get
                Return _MaxSquare
            End Get
            Set(ByVal Value As String)
                _MaxSquare = Value
            End Set
        End Property
        <System.ComponentModel.Category("General")> _
                        Public Property Progress() As String
            Get
                Return _Progress
            End Get
            Set(ByVal Value As String)
                _Progress = Value
            End Set
        End Property
        <System.ComponentModel.Category("Effect Filters")> _
        Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Initialises the collection that EffectFilters returns.
        ''' </summary>
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
    End Class
#End Region
#Region "Radial Wipe"
    ''' <summary>
    ''' Settings for the RadialWipe transition: duration and wipe style, both as strings.
    ''' </summary>
    Friend Class RadialWipe
#Region "Fields"
        Private _Duration As String
        Private _WipeStyle As String
        Private _Progress As String
        Private _cfilt As FilterCollection
#End Region
#Region "Properties"
        <System.ComponentModel.Category("RadialWipe Settings"), _
        System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
        System.ComponentModel.Description("Sets or retrieves the length of time the transition takes to complete"), _
        System.ComponentModel.DefaultValue("")> _
        Public Property Duration() As String
            Get
                Return _Duration
            End Get
            Set(ByVal Value As String)
                _Duration = Value
            End Set
        End Property
        <System.ComponentModel.Category("RadialWipe Settings"), _
            System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
            System.ComponentModel.Description("Sets or retrieves the length of time the transition takes to complete"), _
            System.ComponentModel.DefaultValue("")> _
        Public Property WipeStyle() As String
            Get
                Return _WipeStyle
            End Get
            Set(ByVal Value As String)
                _WipeStyle = Value
            End Set
        End Property
        <System.ComponentModel.Category("General")> _
                        Public Property Progress() As String
            Get
                Return _Progress
            End Get
            Set(ByVal Value As String)
                _Progress = Value
            End Set
        End Property
        <System.ComponentModel.Category("Effect Filters")> _
        Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Initialises the collection that EffectFilters returns.
        ''' </summary>
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
    End Class
#End Region
#Region "Random Bars"
    ''' <summary>
    ''' Settings for the RandomBars transition: duration and orientation.
    ''' </summary>
    Friend Class RandomBars
#Region "Fields"
        Private _Duration As String
        Private _Orientation As String
        Private _Progress As String
        Private _cfilt As FilterCollection
#End Region
#Region "Properties"
        <System.ComponentModel.Category("RandomBars Settings"), _
        System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
        System.ComponentModel.Description("Sets or retrieves the length of time the transition takes to complete"), _
        System.ComponentModel.DefaultValue("")> _
        Public Property Duration() As String
            Get
                Return _Duration
            End Get
            Set(ByVal Value As String)
                _Duration = Value
            End Set
        End Property
        <System.ComponentModel.Category("RandomBars Settings"), _
            System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
            System.ComponentModel.Description("Sets or retrieves the value that indicates whether the filter effect is horizontal or vertical"), _
            System.ComponentModel.DefaultValue("")> _
        Public Property Orientation() As String
            Get
                Return _Orientation
            End Get
            Set(ByVal Value As String)
                _Orientation = Value
            End Set
        End Property
        <System.ComponentModel.Category("General")> _
                        Public Property Progress() As String
            Get
                Return _Progress
            End Get
            Set(ByVal Value As String)
                _Progress = Value
            End Set
        End Property
        <System.ComponentModel.Category("Effect Filters")> _
        Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Initialises the collection that EffectFilters returns.
        ''' </summary>
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
    End Class
#End Region
#Region "Randomdissolve"
    ''' <summary>
    ''' Settings for the Randomdissolve transition, which has only a duration besides Progress and
    ''' its filter collection.
    ''' </summary>
    Friend Class Randomdissolve
#Region "Fields"
        Private _Duration As String
        Private _Progress As String
        Private _cfilt As FilterCollection
#End Region
#Region "Properties"
        <System.ComponentModel.Category("Randomdissolve Settings"), _
           System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
           System.ComponentModel.Description("Sets or retrieves the length of time the transition takes to complete"), _
           System.ComponentModel.DefaultValue("")> _
        Public Property Duration() As String
            Get
                Return _Duration
            End Get
            Set(ByVal Value As String)
                _Duration = Value
            End Set
        End Property
        <System.ComponentModel.Category("General")> _
                    Public Property Progress() As String
            Get
                Return _Progress
            End Get
            Set(ByVal Value As String)
                _Progress = Value
            End Set
        End Property
        <System.ComponentModel.Category("Effect Filters")> _
        Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Initialises the collection that EffectFilters returns.
        ''' </summary>
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
    End Class
#End Region
#Region "Slide"
    ''' <summary>
    ''' Settings for the Slide transition: band count, duration and slide style.
    ''' </summary>
    Friend Class Slide
#Region "Fields"
        Private _bands As String
        Private _Duration As String
        Private _slideStyle As String
        Private _Progress As String
        Private _cfilt As FilterCollection
#End Region
#Region "Properties"
        ''' <summary>
        ''' The declared name keeps its lower-case first letter. VB source ignores case, but
        ''' reflection and the grid see the name exactly as declared.
        ''' </summary>
        <System.ComponentModel.Category("Slide Settings"), _
       System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
       System.ComponentModel.Description("Sets or retrieves the number of strips into which the content is divided during the transition, that specifies or receives a value that can range from 1 to 100 bands"), _
       System.ComponentModel.DefaultValue("")> _
        Public Property bands() As String
            Get
                Return _bands
            End Get
            Set(ByVal Value As String)
                _bands = Value
            End Set
        End Property
        <System.ComponentModel.Category("Slide Settings"), _
      System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
           System.ComponentModel.Description("Sets or retrieves the length of time the transition takes to complete"), _
           System.ComponentModel.DefaultValue("")> _
        Public Property Duration() As String
            Get
                Return _Duration
            End Get
            Set(ByVal Value As String)
                _Duration = Value
            End Set
        End Property
        <System.ComponentModel.Category("Slide Settings"), _
        System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
        System.ComponentModel.Description("Sets or retrieves the method used to reveal the new content"), _
        System.ComponentModel.DefaultValue("")> _
        Public Property slideStyle() As String
            Get
                Return _slideStyle
            End Get
            Set(ByVal Value As String)
                _slideStyle = Value
            End Set
        End Property
        <System.ComponentModel.Category("General")> _
                            Public Property Progress() As String
            Get
                Return _Progress
            End Get
            Set(ByVal Value As String)
                _Progress = Value
            End Set
        End Property
        <System.ComponentModel.Category("Effect Filters")> _
        Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Initialises the collection that EffectFilters returns.
        ''' </summary>
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
    End Class
#End Region
#Region "Spiral"
    ''' <summary>
    ''' Settings for the Spiral transition: duration and grid column and row counts, all as strings.
    ''' </summary>
    Friend Class Spiral
#Region "Fields"
        Private _Duration As String
        Private _gridSizeX As String
        Private _gridSizeY As String
        Private _Progress As String
        Private _cfilt As FilterCollection
#End Region
#Region "Properties"
        <System.ComponentModel.Category("Spiral Settings"), _
          System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
          System.ComponentModel.Description("Sets or retrieves the direction of motion in the transition"), _
          System.ComponentModel.DefaultValue("")> _
        Public Property Duration() As String
            Get
                Return _Duration
            End Get
            Set(ByVal Value As String)
                _Duration = Value
            End Set
        End Property
        ''' <summary>
        ''' The description states 1 to 100, but nothing here enforces it; the same holds for
        ''' gridSizeY.
        ''' </summary>
        <System.ComponentModel.Category("Spiral Settings"), _
          System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
          System.ComponentModel.Description("Sets or retrieves the number of grid columns used for the filter. The value can range from 1 to 100."), _
          System.ComponentModel.DefaultValue("")> _
        Public Property gridSizeX() As String
            Get
                Return _gridSizeX
            End Get
            Set(ByVal Value As String)
                _gridSizeX = Value
            End Set
        End Property
        <System.ComponentModel.Category("Spiral Settings"), _
          System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
          System.ComponentModel.Description("Sets or retrieves the number of grid rows used for the filter. The value can range from 1 to 100."), _
          System.ComponentModel.DefaultValue("")> _
        Public Property gridSizeY() As String
            Get
                Return _gridSizeY
            End Get
            Set(ByVal Value As String)
                _gridSizeY = Value
            End Set
        End Property
        <System.ComponentModel.Category("General")> _
                        Public Property Progress() As String
            Get
                Return _Progress
            End Get
            Set(ByVal Value As String)
                _Progress = Value
            End Set
        End Property
        <System.ComponentModel.Category("Effect Filters")> _
        Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Initialises the collection that EffectFilters returns.
        ''' </summary>
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
    End Class
#End Region
#Region "Strech"
    ''' <summary>
    ''' Settings for the Stretch transition: duration and stretch style.
    ''' </summary>
    Friend Class Stretch
#Region "Fields"
        Private _Duration As String
        Private _stretchStyle As String
        Private _Progress As String
        Private _cfilt As FilterCollection
#End Region
#Region "Properties"
        <System.ComponentModel.Category("Stretch Settings"), _
          System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
          System.ComponentModel.Description("Sets or retrieves the direction of motion in the transition"), _
          System.ComponentModel.DefaultValue("")> _
        Public Property Duration() As String
            Get
                Return _Duration
            End Get
            Set(ByVal Value As String)
                _Duration = Value
            End Set
        End Property
        <System.ComponentModel.Category("Stretch Settings"), _
         System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
         System.ComponentModel.Description("Sets or retrieves the method used to reveal the new content."), _
         System.ComponentModel.DefaultValue("")> _
        Public Property stretchStyle() As String
            Get
                Return _stretchStyle
            End Get
            Set(ByVal Value As String)
                _stretchStyle = Value
            End Set
        End Property
        <System.ComponentModel.Category("General")> _
                        Public Property Progress() As String
            Get
                Return _Progress
            End Get
            Set(ByVal Value As String)
                _Progress = Value
            End Set
        End Property
        <System.ComponentModel.Category("Effect Filters")> _
        Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Initialises the collection that EffectFilters returns.
        ''' </summary>
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
    End Class
#End Region
#Region "Strips"
    Partial Friend Class Strips
#Region "Fields"
        ''' <summary>
        ''' Settings for the Strips transition: duration, motion and progress, stored as strings
        ''' with the same attribute pattern as the other transitions.
        ''' </summary>
        Private _Duration As String
        Private _Motion As String
        Private _Progress As String
        Private _cfilt As FilterCollection
#End Region
#Region "Properties"
        <System.ComponentModel.Category("Strips Settings"), _
           System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
           System.ComponentModel.Description("Sets or retrieves the length of time the transition takes to complete"), _
           System.ComponentModel.DefaultValue("")> _
        Public Property Duration() As String
            Get
                Return _Duration
            End Get
            Set(ByVal Value As String)
                _Duration = Value
            End Set
        End Property
        <System.ComponentModel.Category("Strips Settings"), _
            System.ComponentModel.TypeConverter(GetType(UITransitionEditor)), _
            System.ComponentModel.Description("Sets or retrieves the value that indicates whether new content is revealed from the outside or the inside first."), _
            System.ComponentModel.DefaultValue("")> _
        Public Property Motion() As String
            Get
                Return _Motion
            End Get
            Set(ByVal Value As String)
                _Motion = Value
            End Set
        End Property
        ''' <summary>
        ''' As elsewhere, Progress carries only the "General" category and no converter or default.
        ''' </summary>
        <System.ComponentModel.Category("General")> _
                        Public Property Progress() As String
            Get
                Return _Progress
            End Get
            Set(ByVal Value As String)
                _Progress = Value
            End Set
        End Property
#End Region
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
    End Class
#End Region
#End Region
End Class

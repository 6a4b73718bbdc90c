' Declares the property-bag classes, nested in HtmlFilters, that a designer property grid can
' display, one class per kind of transition filter. Each class keeps its settings as plain strings
' grouped under a Category named after the transition. Each also has a Progress string under
' General and a read-only EffectFilters collection that its constructor creates. The
' ComponentModel attributes only steer how a grid groups, describes and converts the values; no
' code in these classes reads, validates or applies them. OnlyEffect carries the collection alone,
' and Strips exposes an EffectFilters property over its own _cfilt field.
Imports System.ComponentModel
Imports mshtml

Partial Public Class HtmlFilters
    Inherits System.Windows.Forms.UserControl
 
    Partial Friend Class Strips
        ''' <summary>
        ''' Read-only, so a property grid can expand the collection and edit its items but cannot
        ''' swap in another instance. It returns whatever _cfilt holds, so its value depends on how
        ''' Strips assigns that field.
        ''' </summary>
        <Category("Effect Filters")> Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Settings for an iris transition. In categorized view a grid shows three groups: Iris
    ''' Settings (Duration, irisStyle, Motion), General (Progress) and Effect Filters.
    ''' </summary>
    Friend Class Iris
        ''' <summary>
        ''' Creating the collection here means EffectFilters is never Nothing on a new instance, so
        ''' a grid can expand it at once. Every class below the Iris class repeats this pattern.
        ''' </summary>
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub

        ''' <summary>
        ''' DefaultValue tells the grid what counts as an unchanged value, and edits pass through
        ''' UITransitionEditor as the type converter. The property is an auto-implemented String, so
        ''' any text is stored as typed.
        ''' </summary>
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor)), Category("Iris Settings")> _
        Public Property Duration() As String
        <DefaultValue(""), Description("Sets or retrieves the shape of the Iris filter aperture"), _
            TypeConverter(GetType(UITransitionEditor)), Category("Iris Settings")> _
        Public Property irisStyle() As String
        <DefaultValue(""), Description("Sets or retrieves the value that indicates whether new content is revealed from the outside or the inside first."), _
            TypeConverter(GetType(UITransitionEditor)), Category("Iris Settings")> _
        Public Property Motion() As String
        ''' <summary>
        ''' Progress has no converter, default or description, so the grid edits it as a plain
        ''' string under General.
        ''' </summary>
        <Category("General")> Public Property Progress() As String
        ''' <summary>
        ''' Backing field for EffectFilters. Only the constructor assigns it and there is no setter,
        ''' so one collection lasts for the object's lifetime.
        ''' </summary>
        Private _cfilt As FilterCollection
        <Category("Effect Filters")> Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Fade transition settings. Overlap's description gives a 0.0 to 1.0 range, but the value is a
    ''' String and nothing here parses or clamps it, so text such as 1.5 is kept as entered.
    ''' </summary>
    Friend Class Fade
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
        <DefaultValue(""), Description("Sets or retrieves whether the fade effect is centered"), _
            TypeConverter(GetType(UITransitionEditor)), Category("Fade Settings")> Public Property Center() As String
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor)), Category("Fade Settings")> _
        Public Property Duration() As String
        <DefaultValue(""), Description("Sets or retrieves the fraction of the transition's duration that both original and new content are displayed, Floating-point that specifies or receives a value that can range from 0.0 to 1.0.  Default value 1.0"), _
            TypeConverter(GetType(UITransitionEditor)), Category("Fade Settings")> _
        Public Property Overlap() As String
        <Category("General")> Public Property Progress() As String
        Private _cfilt As FilterCollection
        <Category("Effect Filters")> Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wheel transition settings. The spokes property is described as 2 to 20 wedges, but it is
    ''' kept as text with no range check.
    ''' </summary>
    Friend Class Wheel
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
        ''' <summary>
        ''' Attributes may be split across several angle-bracket blocks, and VB merges them. This
        ''' property therefore gets the same Category, DefaultValue, Description and converter as
        ''' properties that declare them in a single block.
        ''' </summary>
        <Category("Wheel Settings")> _
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor))> _
        Public Property Duration() As String
        ''' <summary>
        ''' The description joins two literals with the &amp; operator, so the grid shows them as
        ''' one sentence ending in the range 2 - 20.
        ''' </summary>
        <DefaultValue(""), Description("Sets or retrieves the number of wedges that the content is divided into during the transition, that specifies or receives one of the following possible values. " & _
            "2 - 20"), _
            TypeConverter(GetType(UITransitionEditor))> _
        <Category("Wheel Settings")> _
        Public Property spokes() As String
        <Category("General")> Public Property Progress() As String
        Private _cfilt As FilterCollection
        <Category("Effect Filters")> Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wipe transition settings. Duration, GradientSize, Motion and WipeStyle all sit under Wipe
    ''' Settings and share the same attribute set, each converted through UITransitionEditor.
    ''' </summary>
    Friend Class Wipe
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor))> _
         <Category("Wipe Settings")> _
        Public Property Duration() As String
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor))> _
         <Category("Wipe Settings")> _
        Public Property GradientSize() As String
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor))> _
         <Category("Wipe Settings")> _
        Public Property Motion() As String
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor))> _
         <Category("Wipe Settings")> _
        Public Property WipeStyle() As String
        <Category("General")> Public Property Progress() As String
        Private _cfilt As FilterCollection
        <Category("Effect Filters")> Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Zigzag transition settings. Both grid dimensions are described as 1 to 100, so a 10 by 10
    ''' grid is entered as the strings 10 and 10. Nothing here checks either bound.
    ''' </summary>
    Friend Class Zigzag
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor))> _
         <Category("Zigzag Settings")> _
        Public Property Duration() As String
        <DefaultValue(""), Description("Sets or retrieves the number of grid columns used for the filter. The value can range from 1 to 100."), _
            TypeConverter(GetType(UITransitionEditor))> _
         <Category("Zigzag Settings")> _
        Public Property gridSizeX() As String
        ''' <summary>
        ''' Attribute order inside a block has no effect. This property lists Description before
        ''' DefaultValue and ends up with the same metadata as gridSizeX.
        ''' </summary>
        <Description("Sets or retrieves the number of grid rows used for the filter. The value can range from 1 to 100."), _
        DefaultValue(""), TypeConverter(GetType(UITransitionEditor)), Category("Zigzag Settings")> _
        Public Property gridSizeY() As String
        <Category("General")> Public Property Progress() As String
        Private _cfilt As FilterCollection
        <Category("Effect Filters")> Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Inset transition settings. The class has only Duration besides the shared Progress and
    ''' EffectFilters members.
    ''' </summary>
    Friend Class Inset
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor))> _
         <Category("Inset Settings")> _
        Public Property Duration() As String
        <Category("General")> Public Property Progress() As String
        Private _cfilt As FilterCollection
        <Category("Effect Filters")> Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Gridsize transition settings. It has a gridSizeX and gridSizeY pair like Zigzag, but grouped
    ''' under Gridsize Settings.
    ''' </summary>
    Friend Class Gridsize
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor))> _
         <Category("Gridsize Settings")> Public Property Duration() As String
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor))> _
            <Category("Gridsize Settings")> Public Property gridSizeX() As String
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor))> _
         <Category("Gridsize Settings")> Public Property gridSizeY() As String
        <Category("General")> Public Property Progress() As String
        Private _cfilt As FilterCollection
        <Category("Effect Filters")> Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
    End Class


    Friend Class MetaCreation
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
        <Category("MetaCreation Filter Settings")> _
        Public Property Copyright() As String
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor)), Category("MetaCreation Filter Settings")> _
        Public Property Duration() As String
        <Category("General")> Public Property Progress() As String
        Private _cfilt As FilterCollection
        <Category("Effect Filters")> Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
    End Class

    Friend Class Corel
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
        <Category("Corel Filter Settings")> _
        Public Property Copyright() As String
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor)), Category("Corel Filter Settings")> _
        Public Property Duration() As String
        <Category("General")> Public Property Progress() As String
        Private _cfilt As FilterCollection
        <Category("Effect Filters")> Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Corel pan-and-zoom settings. It adds Start and End values for Top, Left, Right and Bottom,
    ''' all plain strings under Corel Filter Settings.
    ''' </summary>
    Friend Class CorelPanZoom
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
        <Category("Corel Filter Settings")> _
        Public Property Copyright() As String
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor)), Category("Corel Filter Settings")> _
        Public Property Duration() As String
        <Category("Corel Filter Settings")> Public Property EndBottom() As String
        <Category("Corel Filter Settings")> Public Property EndLeft() As String
        <Category("Corel Filter Settings")> Public Property EndRight() As String
        <Category("Corel Filter Settings")> Public Property EndTop() As String
        <Category("Corel Filter Settings")> Public Property StartBottom() As String
        <Category("Corel Filter Settings")> Public Property StartLeft() As String
        <Category("Corel Filter Settings")> Public Property StartRight() As String
        <Category("Corel Filter Settings")> Public Property StartTop() As String
        <Category("General")> Public Property Progress() As String
        Private _cfilt As FilterCollection
        <Category("Effect Filters")> Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
    End Class


    ''' <summary>
    ''' BlendTrans settings. Duration is the only value under BlendTrans Settings, next to the
    ''' shared Progress and EffectFilters members.
    ''' </summary>
    Friend Class BlendTrans
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
        <DefaultValue(""), Description("Sets or retrieves the length of time the transition takes to complete"), _
            TypeConverter(GetType(UITransitionEditor)), Category("BlendTrans Settings")> _
        Public Property Duration() As String
        <Category("General")> Public Property Progress() As String
        Private _cfilt As FilterCollection
        <Category("Effect Filters")> Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
    End Class


    ''' <summary>
    ''' RevealTrans settings. The transition property is described as selecting one of effects 0 to
    ''' 23. The value stays a string, so effect 12 is stored as the text 12, and nothing here
    ''' rejects 24 or a non-number.
    ''' </summary>
    Friend Class RevealTrans
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
        <Category("RevealTrans Settings"), _
            Description("Sets or retrieves the length of time the transition takes to complete"), _
            DefaultValue(""), _
            TypeConverter(GetType(UITransitionEditor))> _
        Public Property Duration() As String
        ''' <summary>
        ''' The lower-case name transition is what the grid displays, since no DisplayName attribute
        ''' overrides it.
        ''' </summary>
        <Description("Sets or retrieves the type of transition 0 - 23 effects"), Category("RevealTrans Settings"), _
            DefaultValue(""), _
            TypeConverter(GetType(UITransitionEditor))> _
        Public Property transition() As String
        <Category("General")> Public Property Progress() As String
        Private _cfilt As FilterCollection
        <Category("Effect Filters")> Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries no transition settings, only the effect collection, so a grid shows a single Effect
    ''' Filters group for it.
    ''' </summary>
    Friend Class OnlyEffect
        Public Sub New()
            _cfilt = New FilterCollection
        End Sub
        ''' <summary>
        ''' The constructor creates this field, so EffectFilters never returns Nothing on a new
        ''' OnlyEffect.
        ''' </summary>
        Private _cfilt As FilterCollection
        <Category("Effect Filters")> Public ReadOnly Property EffectFilters() As FilterCollection
            Get
                Return _cfilt
            End Get
        End Property
    End Class
   
End Class

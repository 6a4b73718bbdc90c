' Turns the settings held in the control's combo box and property grid into a filter string, and
' passes a filter string back into them. The Filter property is the entry point. Reading it either
' hands off to Builtest or walks the grid with BuildFilter. Writing it clears the combo box and
' passes the string to Setfilter. BuildFilter relies on GetParentGridItem and FindGridItem to find
' each property's grid row by its label, and it moves the grid's selection as it goes. Checkfilter
' is a separate, case-insensitive check against a fixed set of DXImageTransform progid names.
Option Strict Off
Option Explicit On

Imports mshtml
Imports System.Reflection

Partial Public Class HtmlFilters
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns True only when the name matches one of the listed progid strings, or the short form
    ''' "blendtrans"; anything else, including an empty string, gives False.
    ''' </summary>
    Private Function Checkfilter(ByVal fstring As String) As Boolean
        Dim tmpBoolean As Boolean = False
        ' Both the input and every case label go through LCase, so "ProgId:..." and "progid:..."
        ' spellings match alike.
        Select Case LCase(fstring)
            Case LCase("progid:DXImageTransform.Microsoft.RevealTrans")
                tmpBoolean = True
            Case "blendtrans", LCase("progid:DXImageTransform.Microsoft.BlendTrans")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.Barn")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.Blinds")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.CheckerBoard")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.Fade")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.GradientWipe")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.Inset")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.Iris")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.Pixelate")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.RadialWipe")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.RandomBars")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.RandomDissolve")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.Slide")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.Spiral")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.Stretch")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.Strips")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.Wheel")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.Wipe")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.Zigzag")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.Wormhole")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.Water")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.lightwipe")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.Vacuum")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.CenterCurls")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.ColorFade")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.BurnFilm")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.Curtains")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.FlowMotion")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.GlassBlock")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.Grid")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.Lens")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.Ripple")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.Liquid")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.PeelABCD")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.Curls")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.Threshold")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.Jaws")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.FadeWhite")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.RollDown")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.Twister")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.PageCurl")
                tmpBoolean = True
            Case LCase("ProgId:DXImageTransform.MetaCreations.Zigzag")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.CrBarn")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.CrBlinds")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.CrInset")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.CrIris")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.CrRadialWipe")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.CrSlide")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.CrSpiral")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.CrStretch")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.CrWheel")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Microsoft.CrZigzag")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Corel.Swirl")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Corel.BlownTiles")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Corel.PaintStroke")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Corel.PanZoom")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Corel.RefractedPanes")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Corel.Ripple")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Corel.ShapeWipe")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Corel.Slice")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Corel.Strips")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Corel.Windmill")
                tmpBoolean = True
            Case LCase("progid:DXImageTransform.Corel.WindTiles")
                tmpBoolean = True
        End Select
        Return tmpBoolean
    End Function
    Public Property Filter() As String
        Get
            ' The literal text "Effects" picks the Builtest path; any other combo text, including
            ' an empty one, is built from the property grid instead.
            If ComboBox1.Text = "Effects" Then
                Return Builtest()
            Else
                Return BuildFilter()
            End If
        End Get
        Set(ByVal Value As String)
            ' The combo text is cleared before Setfilter runs, so the text left over from the
            ' previous filter does not affect how the new value is applied.
            ComboBox1.Text = ""
            Setfilter(Value)
        End Set
    End Property

    ''' <summary>
    ''' Follows Parent links until there are none and returns the last item reached, which is the
    ''' grid's root; if given Nothing, it returns Nothing.
    ''' </summary>
    Private Shared Function GetParentGridItem(ByVal gItem As GridItem) As GridItem
        Dim ptrGridItem As GridItem = gItem
        Dim gridItemLast As GridItem = Nothing
        ' step up through parents to the very top, keeping track of the last successful one
        While Not ptrGridItem Is Nothing
            gridItemLast = ptrGridItem
            ptrGridItem = ptrGridItem.Parent
        End While
        Return gridItemLast ' this is the very top item in the tree
    End Function

    ''' <summary>
    ''' Depth-first search in which a node is checked before its children, so the first item in tree
    ''' order whose Label equals sLabel wins; the argument must not be Nothing.
    ''' </summary>
    Private Shared Function FindGridItem(ByVal sLabel As String, ByVal gridItemToSearch As GridItem) As GridItem
        If gridItemToSearch.Label = sLabel Then Return gridItemToSearch ' found it right here

        ' Children are searched in index order, and the loop stops at the first match; if no match
        ' is found anywhere, Nothing is returned.
        If gridItemToSearch.GridItems.Count > 0 Then ' search its children for it
            Dim iChild As Integer
            Dim gItem As GridItem
            For iChild = 0 To gridItemToSearch.GridItems.Count - 1
                gItem = FindGridItem(sLabel, gridItemToSearch.GridItems.Item(iChild))
                If Not gItem Is Nothing Then Return gItem ' found it!
            Next iChild
        End If

        Return Nothing
    End Function
    Private Function BuildFilter() As String
        ' With no selected grid item there is nothing to climb from, so Nothing is returned
        ' instead of a filter string.
        If PropertyGrid1.SelectedGridItem Is Nothing Then Return Nothing
        ' Reflection lists the selected object's public properties, and their names drive the grid
        ' lookup below; SelectedObject must be set for this to work.
        Dim myProperties() As PropertyInfo = PropertyGrid1.SelectedObject.GetType().GetProperties()
        Dim PropertiesName As String
        Dim i As Integer
        Dim Valores As String = ""
        Dim yGridItem As GridItem
        For i = 0 To UBound(myProperties)
            PropertiesName = myProperties(i).Name
            ' EffectFilters is left out here because it is added separately, after the
            ' parentheses, at the end of the method.
            If PropertiesName <> "EffectFilters" Then
                yGridItem = PropertyGrid1.SelectedGridItem
                If Not yGridItem Is Nothing Then
                    ' The climb starts again from the current selection on each pass, because the
                    ' line below moves the selection to the item found last time.
                    yGridItem = GetParentGridItem(yGridItem)
                    yGridItem = FindGridItem(PropertiesName, yGridItem)
                    If Not yGridItem Is Nothing Then
                        ' Selecting the found row is how its Value is read, so when the loop
                        ' finishes, the grid selection rests on the last property that was found.
                        PropertyGrid1.SelectedGridItem = yGridItem
                        ' Properties whose value is Nothing add nothing, not even a separator.
                        If Not PropertyGrid1.SelectedGridItem.Value = Nothing Then
                            ' A comma goes in only once Valores has text. For example, with
                            ' properties Duration = 2 and Motion = out, the list becomes "Duration
                            ' = 2, Motion = out".
                            Valores = Valores + IIf(Len(Valores) > 0, _
                            ", " & PropertiesName & _
                            " = " & PropertyGrid1.SelectedGridItem.Value.ToString, _
                            PropertiesName & _
                            " = " & PropertyGrid1.SelectedGridItem.Value.ToString)
                        End If
                    End If
                End If
            End If
        Next
        ' The comma list is wrapped in parentheses and prefixed with whatever gethtmlfilter
        ' returns for the combo text, for example prefix & "(Duration = 2)".
        Valores = gethtmlfilter(ComboBox1.Text) & "(" & Valores & ")"
        Dim myfilters As FilterCollection = Nothing
        ' EffectFilters is reached by late binding, which Option Strict Off permits; the selected
        ' object must expose it, or the call fails at run time.
        If PropertyGrid1.SelectedObject.EffectFilters.count > 0 Then
            myfilters = PropertyGrid1.SelectedObject.EffectFilters
            If myfilters.Count > 0 Then
                ' The text from Builtest for the collection is joined to the main filter with a
                ' single space.
                Valores = Valores & " " & Builtest(myfilters)
            End If
        End If
        Return Valores
    End Function
End Class

' Tests of the filter editors. HtmlFilters maps the transition chosen in ComboBox1 to a settings
' object in PropertyGrid1, writes Filter text from it and parses Filter text back. Effects added
' to a transition's EffectFilters are written after the transition. EffectDropdown builds one
' effect's text, which is read through its non-public GetFilter.
Imports helpercss

Public Class FilterTests

    ''' <summary>
    ''' A transition is written as its progid, then "Name = value" settings joined by ", " in
    ''' parentheses.
    ''' </summary>
    Private Const BarnText As String = "progid:DXImageTransform.Microsoft.Barn(Duration = 2, Motion = out)"

    <Fact>
    Public Sub HtmlFiltersWritesTheChosenTransition()
        Dim filters = Shown(New HtmlFilters)
        filters.ComboBox1.SelectedItem = "Microsoft.Barn"
        ' Choosing an entry replaces the grid's selected object with that transition's settings
        ' class.
        Dim barn = CType(filters.PropertyGrid1.SelectedObject, HtmlFilters.Barn)
        barn.Duration = "2"
        barn.Motion = "out"
        Assert.Equal(BarnText, filters.Filter)
        barn.EffectFilters.Add(New Effectfilter With {.Effect = "Microsoft.Alpha", .EffectObject = New DXTAlpha With {.Opacity = "50"}})
        ' Each effect is appended with a space before and after it, and only the settings that
        ' were set are written.
        Assert.Equal(BarnText & " progid:DXImageTransform.Microsoft.Alpha(Opacity = 50) ", filters.Filter)
    End Sub

    <Fact>
    Public Sub HtmlFiltersReadsBackWhatItWrote()
        ' The text and the entry it shows: transitions of every vendor, with and without settings,
        ' and effects without a transition.
        For Each row As String() In {({BarnText & " progid:DXImageTransform.Microsoft.Alpha(Opacity = 50) ", "Microsoft.Barn"}),
                                     ({"progid:DXImageTransform.Microsoft.Barn() progid:DXImageTransform.Microsoft.Alpha(Opacity = 40) ", "Microsoft.Barn"}),
                                     ({"ProgId:DXImageTransform.MetaCreations.Zigzag(Duration = 3)", "MetaCreations.Zigzag"}),
                                     ({"progid:DXImageTransform.Corel.Swirl(Duration = 3)", "Corel.Swirl"}),
                                     ({"progid:DXImageTransform.Microsoft.Alpha(Opacity = 50) ", "Effects"})}
            Dim filters = Shown(New HtmlFilters)
            filters.Filter = row(0)
            Assert.Equal(row(1), filters.ComboBox1.Text)
            Assert.Equal(row(0), filters.Filter)
        Next
    End Sub

    <Fact>
    Public Sub FilterDialogGivesTheEditedFilterAtOk()
        ' The dialog seeds HtmlFilters1 from SelectedFilter; the lambda's edit is kept because OK
        ' is clicked.
        Dim dialog As New FilterDialog With {.SelectedFilter = BarnText}
        WhenShown(Of FilterDialog)(Sub(d)
                                        CType(d.HtmlFilters1.PropertyGrid1.SelectedObject, HtmlFilters.Barn).Duration = "3"
                                        d.OK_Button.PerformClick()
                                    End Sub)
        Assert.Equal(DialogResult.OK, dialog.ShowDialog())
        Assert.Equal("progid:DXImageTransform.Microsoft.Barn(Duration = 3, Motion = out)", dialog.SelectedFilter)
    End Sub

    <Fact>
    Public Sub FilterEditorOfCssFriendWritesTheEditBack()
        Dim css As New CssFriend With {.filter = BarnText}
        Dim shown As String = Nothing
        Call New EditorHost(css, "filter", Sub(box)
                                               Dim filters = CType(box, HtmlFilterDown).HtmlFilters1
                                               shown = filters.Filter
                                               CType(filters.PropertyGrid1.SelectedObject, HtmlFilters.Barn).Motion = "in"
                                           End Sub).Edit()
        ' The dropped HtmlFilterDown opens on the property's current filter.
        Assert.Equal(BarnText, shown)
        ' The edited motion is written back to the CssFriend's filter.
        Assert.Equal("progid:DXImageTransform.Microsoft.Barn(Duration = 2, Motion = in)", css.filter)
    End Sub

    ''' <summary>
    ''' GetFilter is found by name through reflection, so renaming it or making it public breaks
    ''' this helper with a null method.
    ''' </summary>
    Private Shared Function PreviewFilter(ByVal dropdown As EffectDropdown) As String
        Return CStr(GetType(EffectDropdown).GetMethod("GetFilter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dropdown, Nothing))
    End Function

    <Fact>
    Public Sub EffectDropdownBuildsTheChosenEffectsFilter()
        Dim dropdown = Shown(New EffectDropdown)
        dropdown.HtmlEffect1.ComboBox1.SelectedItem = "Microsoft.Alpha"
        CType(dropdown.HtmlEffect1.PropertyGrid1.SelectedObject, DXTAlpha).Opacity = "50"
        ' The preview's spacing and commas differ from the text HtmlFilters writes for the same
        ' effect, as the Glow case shows too.
        Assert.Equal("progid:DXImageTransform.Microsoft.Alpha(  Opacity = 50, )", PreviewFilter(dropdown))
        dropdown.HtmlEffect1.ComboBox1.SelectedItem = "Microsoft.Glow"
        Dim glow = CType(dropdown.HtmlEffect1.PropertyGrid1.SelectedObject, DXTGlow)
        glow.Color = "red"
        glow.Strength = "5"
        Assert.Equal("progid:DXImageTransform.Microsoft.Glow( Color = red , Strength = 5 )", PreviewFilter(dropdown))
    End Sub

    <Fact>
    Public Sub EffectsAreWrittenUnderTheirNameAndReadBackInATransition()
        Dim dropdown = Shown(New EffectDropdown)
        ' Each row holds a combo entry, one of its settings and the start of its text. The written
        ' name can differ from the entry in case (CREngrave) or form (Intel.Additive gives
        ' IntelAdditive).
        For Each row As String() In {({"Microsoft.CrBlur", "PixelRadius", "progid:DXImageTransform.Microsoft.CrBlur("}),
                                     ({"Intel.Additive", "Alpha", "IntelAdditive("}),
                                     ({"Microsoft.CREngrave", "Bias", "progid:DXImageTransform.Microsoft.CrEngrave("}),
                                     ({"Microsoft.Xray", "Enabled", "progid:DXImageTransform.Microsoft.Xray("}),
                                     ({"Microsoft.MaskFilter", "Color", "progid:DXImageTransform.Microsoft.MaskFilter("}),
                                     ({"Microsoft.Compositor", "compositFunction", "progid:DXImageTransform.Microsoft.Compositor("})}
            dropdown.HtmlEffect1.ComboBox1.SelectedItem = row(0)
            Dim settings As Object = dropdown.HtmlEffect1.PropertyGrid1.SelectedObject
            ' CallByName sets the named setting to "2" at run time, whatever the settings class.
            CallByName(settings, row(1), CallType.Let, "2")
            Assert.StartsWith(row(2), PreviewFilter(dropdown))
            Dim filters = Shown(New HtmlFilters)
            filters.Filter = BarnText
            CType(filters.PropertyGrid1.SelectedObject, HtmlFilters.Barn).EffectFilters.Add(New Effectfilter With {.Effect = row(0), .EffectObject = settings})
            Dim text As String = filters.Filter
            ' The setting set to 2 is the only one written, so the text ends with it and the
            ' trailing space.
            Assert.EndsWith(" = 2) ", text)
            filters.Filter = text
            ' Parsing the text and writing it again must give the same text, so each effect name
            ' must be read back.
            Assert.Equal(text, filters.Filter)
        Next
    End Sub

    <Fact>
    Public Sub EffectEditorStoresTheChosenEffectOfATransition()
        Dim filters = Shown(New HtmlFilters)
        filters.Filter = BarnText
        Dim effect As New Effectfilter
        ' The Effect editor stores both the chosen name and its settings in the Effectfilter.
        Call New EditorHost(effect, "Effect", Sub(box)
                                                  Dim dropdown = CType(box, EffectDropdown)
                                                  dropdown.HtmlEffect1.ComboBox1.SelectedItem = "Microsoft.Glow"
                                                  CType(dropdown.HtmlEffect1.PropertyGrid1.SelectedObject, DXTGlow).Strength = "5"
                                              End Sub).Edit()
        CType(filters.PropertyGrid1.SelectedObject, HtmlFilters.Barn).EffectFilters.Add(effect)
        ' Inside a transition, only Strength is written, without the preview's spacing.
        Assert.Equal(BarnText & " progid:DXImageTransform.Microsoft.Glow(Strength = 5) ", filters.Filter)
    End Sub

    <Fact>
    Public Sub ValueListsFollowThePropertyName()
        ' Each list is chosen by the property's name and begins with an empty entry.
        Assert.Equal({"", "out", "in"}, New EditorHost(New HtmlFilters.Barn, "Motion").Choices())
        Assert.Equal({"", "clock", "radial", "wedge"}, New EditorHost(New HtmlFilters.RadialWipe, "WipeStyle").Choices())
        ' Index 6 of CrBlur's ShadowOpacity list is "0.5".
        Assert.Equal("0.5", New EditorHost(New CrBlur, "ShadowOpacity").Choices()(6))
    End Sub
End Class

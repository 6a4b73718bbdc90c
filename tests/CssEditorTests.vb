' Tests of the CSS editor. CssFriend splits a style text into one property per CSS value and
' rebuilds the text from them. CssDialog and SheetDialog hand back the edited style or sheet only
' when OK is clicked. CssProperty's grid raises change events. Each UITypeEditor is run through
' EditorHost, which plays a property grid's context and editor service, so the lambda given to it
' acts on the control the editor drops down, in place of a user.
Imports helpercss

Public Class CssEditorTests

    <Fact>
    Public Sub CssFriendSplitsAndRebuildsStyleText()
        ' The margin shorthand's second value gives the left side, so marginLeft reads "2px".
        ' Scrollbar colours are read back upper-cased, so "#ff00aa" gives "#FF00AA" and "white"
        ' gives "WHITE", while color keeps "red".
        Dim css As New CssFriend With {.cssText = "color: red; font-weight: bold; Margin: 1px 2px; scrollbar-face-color: #ff00aa; scrollbar-3dlight-color: white"}
        Assert.Equal({"red", "bold", "2px", "#FF00AA", "WHITE"}, {css.color, css.fontWeight, css.marginLeft, css.scrollbarFaceColor, css.scrollbar3dLightColor})
        css.fontSize = "12"
        css.scrollbarArrowColor = "blue"
        ' Ordinary properties are written as upper-case names with ": " and end in "; ". The
        ' margin is written as four sides in top, right, bottom, left order (1px, 2px, 1px, 2px).
        ' Scrollbar properties come last in Title-Case with ":" and no space, joined by "; ", with
        ' nothing after the last one.
        Assert.Equal("COLOR: red; FONT-SIZE: 12; FONT-WEIGHT: bold; MARGIN-TOP: 1px; MARGIN-RIGHT: 2px; MARGIN-BOTTOM: 1px; MARGIN-LEFT: 2px; " &
                     "Scrollbar-3Dlight-Color:WHITE; Scrollbar-Arrow-Color:blue; Scrollbar-Face-Color:#FF00AA", css.cssText)
        ' Parsing the written text again must give the same scrollbar value, so the Title-Case
        ' form is read as well as the lower-case one.
        Assert.Equal("WHITE", New CssFriend With {.cssText = css.cssText}.scrollbar3dLightColor)
    End Sub

    <Fact>
    Public Sub CssFriendDropsAnUndefinedOrEmptyFontFamily()
        ' A font family of "undefined" is dropped when the text is parsed; this path leaves a
        ' trailing "; ".
        Assert.Equal("COLOR: red; ", New CssFriend With {.cssText = "font-family: undefined; color: red"}.cssText)
        Dim css As New CssFriend With {.cssText = "font-family: Arial; color: red"}
        css.fontFamily = ""
        ' Clearing the family through its property leaves no trailing separator.
        Assert.Equal("COLOR: red", css.cssText)
        ' When only a scrollbar property is set, the text starts with a space.
        Assert.Equal(" Scrollbar-Track-Color:red", New CssFriend With {.scrollbarTrackColor = "red"}.cssText)
    End Sub

    <Fact>
    Public Sub CssDialogGivesTheEditedStyleAtOk()
        ' Setting SelectedStyle before showing the dialog seeds its grid. The lambda edits the
        ' grid and clicks OK, so ShowDialog returns OK, and the new weight is merged with the
        ' seeded colour.
        Dim dialog As New CssDialog With {.SelectedStyle = "color: red"}
        WhenShown(Of CssDialog)(Sub(d)
                                     d.CssProperty1.css1.fontWeight = "bold"
                                     d.OK_Button.PerformClick()
                                 End Sub)
        Assert.Equal(DialogResult.OK, dialog.ShowDialog())
        Assert.Equal("COLOR: red; FONT-WEIGHT: bold", dialog.SelectedStyle)
    End Sub

    <Fact>
    Public Sub CssPropertyRaisesItsEvents()
        Dim changes As New List(Of String)
        Dim grid As CssProperty = Nothing
        ' Leaving a designer row raises its event; each row on a grid of its own, since Mono's grid
        ' loses the selection when the handler refreshes it.
        For Each designer As String In {"BorderADesign", "designbar"}
            ' Each designer row gets a fresh grid, so the handlers below are attached once per
            ' grid and their calls collect in the one list.
            grid = Shown(New CssProperty)
            AddHandler grid.StylePropertyChanged, Sub(oldValue, newValue, style) changes.Add(oldValue & ">" & newValue & ">" & style)
            AddHandler grid.BorderDesignUpdated, Sub(style) changes.Add("border")
            AddHandler grid.ScrollBarDesignUpdated, Sub(style) changes.Add("scrollbar")
            ' Two Parent steps up from the selected row reach the grid's root. Flattening its
            ' categories gives every property row.
            Dim rows = grid.PropertyGrid1.SelectedGridItem.Parent.Parent.GridItems.Cast(Of GridItem).SelectMany(Function(c) c.GridItems.Cast(Of GridItem))
            rows.Single(Function(i) i.Label = designer).Select()
            ' Selecting the designer row and then leaving it for "color" is what raises the
            ' designer's events.
            rows.Single(Function(i) i.Label = "color").Select()
        Next
        ' As a user types in the row: Mono's grid entry takes the value and raises the change.
        Dim colorRow As Object = grid.PropertyGrid1.SelectedGridItem.Parent.Parent.GridItems.Cast(Of GridItem).SelectMany(Function(c) c.GridItems.Cast(Of GridItem)).Single(Function(i) i.Label = "color")
        ' colorRow is declared Object, so this SetValue call is bound at run time.
        colorRow.SetValue("red", "")
        ' Each designer raises its own event, then StylePropertyChanged with an empty old value,
        ' its name as the new value and an empty style.
        Assert.Equal({"border", ">Border>", "scrollbar", ">ScrollBar>"}, changes.Take(4))
        ' The colour change reports the new value and the rebuilt style text.
        Assert.EndsWith(">red>COLOR: red", changes(4))
        grid.css1.color = "red"
        ' ClearCss must empty the text even after a property was set.
        grid.ClearCss()
        Assert.True(String.IsNullOrEmpty(grid.css1.cssText))
    End Sub
    <Fact>
    Public Sub SheetDialogKeepsTheEditsOfEachRule()
        ' The sheet has two rules; the list shows their selectors in order.
        Dim dialog As New SheetDialog With {.SelectedSheet = "h1 {color: red} .x {font-size: 12px}"}
        WhenShown(Of SheetDialog)(Sub(d)
                                       d.CssSheet1.ListBox1.SelectedIndex = 0
                                       d.CssSheet1.CssProperty1.css1.fontWeight = "bold"
                                       ' Switching the selection must keep the bold added to rule
                                       ' 0 before rule 1 is loaded for its colour edit.
                                       d.CssSheet1.ListBox1.SelectedIndex = 1
                                       d.CssSheet1.CssProperty1.css1.color = "blue"
                                       d.OK_Button.PerformClick()
                                   End Sub)
        Assert.Equal({"h1", ".x"}, dialog.CssSheet1.ListBox1.Items.Cast(Of String))
        Assert.Equal(DialogResult.OK, dialog.ShowDialog())
        ' Rules are written as "selector { properties }" and joined by CRLF. Each rule holds its
        ' original values plus its own edit.
        Assert.Equal("h1 { COLOR: red; FONT-WEIGHT: bold }" & vbCrLf & ".x { COLOR: blue; FONT-SIZE: 12px }", dialog.SelectedSheet)
        ' With the selection cleared the sheet stays as it was.
        Dim sheet As String = dialog.SelectedSheet
        ' Clearing the selection loads no rule, so SelectedSheet must not change.
        dialog.CssSheet1.ListBox1.SelectedIndex = -1
        Assert.Equal(sheet, dialog.SelectedSheet)
    End Sub

    <Fact>
    Public Sub ColourFontAndVisibilityEditorsGiveTheChosenRow()
        Dim css As New CssFriend With {.color = "#0000FF", .visibility = "Visible"}
        Dim shown As String = Nothing
        ' The colour editor drops down a ListBox; choosing the index of "#FF0000" is what the
        ' editor returns.
        Assert.Equal("#FF0000", New EditorHost(css, "color", Sub(list) CType(list, ListBox).SelectedIndex = CType(list, ListBox).Items.IndexOf("#FF0000")).Edit())
        Dim family As String = FontFamily.Families.Last().Name
        ' The last installed font family is used, so the test does not rely on one named font.
        Assert.Equal(family, New EditorHost(css, "fontFamily", Sub(list) list.Text = family).Edit())
        ' The visibility list opens showing the current value as its Text, and its first entry is
        ' "hidden".
        Assert.Equal("hidden", New EditorHost(css, "visibility", Sub(list)
                                                                     shown = list.Text
                                                                     CType(list, ListBox).SelectedIndex = 0
                                                                 End Sub).Edit())
        Assert.Equal("Visible", shown)
    End Sub

    <Fact>
    Public Sub ColorEditorGivesTheChosenColourAndKeepsTheOldAtCancel()
        Dim host As New EditorHost(New CssFriend, "color")
        PressWhenShown("Cancel")
        ' At Cancel the colour editor returns the value it was given.
        Assert.Equal("#0000FF", New ColorEditor().EditValue(host, host, "#0000FF"))
        PressWhenShown("OK")
        ' At OK it returns the dialog's colour, here "#000000", in place of the old value.
        Assert.Equal("#000000", New ColorEditor().EditValue(host, host, "#0000FF"))
    End Sub

    <Fact>
    Public Sub ImageEditorWritesAChangedPathAsUrl()
        ' Both image properties start wrapped in url(...). The editor shows only the path inside.
        Dim css As New CssFriend With {.backgroundImage = "url(img/a.png)", .listStyleImage = "url(m.png)"}
        Dim shown As String = Nothing
        ' The grid stores what the editor gives back.
        Assert.Equal("url(b.png)", New EditorHost(css, "backgroundImage", Sub(box)
                                                                              Dim images = CType(box, BackImage)
                                                                              shown = images.Label1.Text & ":" & images.TextBox1.Text
                                                                              images.TextBox1.Text = "b.png"
                                                                          End Sub).Edit())
        ' Label1 names the property and TextBox1 shows the path with url() removed.
        Assert.Equal("Background Image:img/a.png", shown)
        ' A typed path is wrapped as url(...) and also stored on the CssFriend.
        Assert.Equal("url(b.png)", css.backgroundImage)
        ' An emptied box leaves the old image in place.
        Assert.Equal("url(m.png)", New EditorHost(css, "listStyleImage", Sub(box) CType(box, BackImage).TextBox1.Text = "").Edit())
        Assert.Equal("url(m.png)", css.listStyleImage)
    End Sub

    <Fact>
    Public Sub DropDownEditorsCalledWithoutAGridGiveTheValueBack()
        For Each editor As Drawing.Design.UITypeEditor In {New UIBackgroundImageEditor, New UIBorderDesignEditor, New UIScrollbarEditor, New UIFilterEditor, New Effectfilter.UIEffectEditor}
            ' The two-argument EditValue passes no context, and each of these editors then returns
            ' the value unchanged.
            Assert.Equal("x", editor.EditValue(New EditorHost(New CssFriend, "color"), "x"))
        Next
    End Sub

    <Fact>
    Public Sub BorderAndScrollbarEditorsWriteEverySide()
        Dim css As New CssFriend With {.borderTopColor = "red", .scrollbarFaceColor = "blue"}
        Call New EditorHost(css, "BorderADesign", Sub(box)
                                                 Dim border = CType(box, BorderDesign)
                                                 ' Scrollbarcolordropdown1 opens on the top colour,
                                                 ' and Tcmb and Btxt take the top style and the
                                                 ' bottom width.
                                                 Assert.Equal("red", border.Scrollbarcolordropdown1.Text)
                                                 border.Scrollbarcolordropdown4.enablecolors = True
                                                 ' Turning on enablecolors fills dropdown 4 with the
                                                 ' same colour list as dropdown 1.
                                                 Assert.Equal(border.Scrollbarcolordropdown1.Items.Count, border.Scrollbarcolordropdown4.Items.Count)
                                                 border.Tcmb.Text = "solid"
                                                 border.Btxt.Text = "2px"
                                             End Sub).Edit()
        ' Sides that were not edited stay empty, as the left colour shows.
        Assert.Equal({"red", "solid", "2px", ""}, {css.borderTopColor, css.borderTopStyle, css.borderBottomWidth, css.borderLeftColor})
        Call New EditorHost(css, "designbar", Sub(box)
                                             Dim bars = CType(box, Scrollbarcolors)
                                             ' In the scrollbar designer, dropdown 5 shows the
                                             ' face colour and dropdown 2 sets the arrow colour.
                                             Assert.Equal("blue", bars.Scrollbarcolordropdown5.Text)
                                             bars.Scrollbarcolordropdown2.Text = "#FF0000"
                                         End Sub).Edit()
        Assert.Equal({"#FF0000", "blue"}, {css.scrollbarArrowColor, css.scrollbarFaceColor})
        Assert.Contains("Scrollbar-Arrow-Color:#FF0000", css.cssText)
    End Sub

    <Fact>
    Public Sub ListConvertersOfferTheValuesOfTheirProperty()
        Dim css As New CssFriend
        ' Every list offered by a converter begins with an empty entry, which lets the value be
        ' cleared.
        Assert.Equal({"", "block", "inline", "list-item", "none"}, New EditorHost(css, "display").Choices())
        Assert.Equal({"", "normal", "bold", "bolder", "lighter"}, New EditorHost(css, "fontWeight").Choices())
        Assert.Equal({"", "none", "dotted", "dashed", "solid", "double", "groove", "ridge", "inset", "outset"}, New EditorHost(css, "borderLeftStyle").Choices())
        ' Clip offers its own values and, like word spacing, takes any value typed in.
        Dim clip As New EditorHost(css, "clip")
        Assert.Equal({"", "auto"}, clip.Choices())
        ' Clip's list is not exclusive, so a typed value is accepted.
        Assert.False(clip.PropertyDescriptor.Converter.GetStandardValuesExclusive(clip))
        Dim spacing As New EditorHost(css, "wordSpacing")
        ' Word spacing offers no list at all, yet a set value is still written to the text.
        Assert.False(spacing.PropertyDescriptor.Converter.GetStandardValuesSupported(spacing))
        css.wordSpacing = "4px"
        Assert.Equal("WORD-SPACING: 4px", css.cssText)
    End Sub
End Class

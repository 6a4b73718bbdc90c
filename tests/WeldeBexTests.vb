Imports WeldeBex
Imports Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' The assembly attribute in the helpers runs these tests one at a time. That matters because
''' several tests queue clicks for whatever modal form opens next in Application.OpenForms, and one
''' test swaps the process-wide default web proxy.
''' </summary>
Public Class WeldeBexTests

    ''' <summary>
    ''' This key is stored alongside ordinary settings, but the assertions below expect it to be
    ''' left out of the count and of the keys, which stay "b" and "a".
    ''' </summary>
    Private Const PluginKey As String = "foldBCC4D1BB-EB0B-48F7-B2FF-F7CF56BE08C7"

    <Fact>
    Public Sub ColorHelperConvertsBothWays()
        ' Hue, saturation and value use a 0 to 255 scale here, so pure green, a third of the way
        ' round, comes out as hue 85 (255 / 3).
        Assert.Equal(New HSV(85, 255, 255), ColorHelper.ConvertRgbToHsv(New RGB(0, 255, 0)))
        Assert.Equal(New RGB(0, 255, 0), ColorHelper.ConvertHsvToRgb(85, 255, 255))
        Assert.Equal(Color.FromArgb(255, 0, 0), ColorHelper.ConvertHsvToColor(0, 255, 255))
        ' A grey has no hue or saturation, so 128, 128, 128 maps to 0, 0, 128. Going back, any hue
        ' (200 here) with saturation 0 gives the same grey.
        Assert.Equal(New HSV(0, 0, 128), ColorHelper.ConvertRgbToHsv(New RGB(128, 128, 128)))
        Assert.Equal(New RGB(128, 128, 128), ColorHelper.ConvertHsvToRgb(New HSV(200, 0, 128)))
    End Sub

    <Fact>
    Public Sub WindowExternalKeepsSettingsAndFiles()
        Dim external As New WindowExternal
        external.AddToListOfSettings("b", "2")
        external.AddToListOfSettings(PluginKey, "/plugins/")
        external.AddToListOfSettings("a", "1")
        ' Settings keep insertion order: index 0 is "b" with value "2" and index 1 is "a". The
        ' count is 2 because the plugin key added between them is not counted.
        Assert.Equal({2, "1", "a", "2"}, {external.ListOfSettingsCount(), external.ListOfSettingsItem("a"), external.ListKey(1), external.ListOfSettingsValue(0)})
        Assert.Equal({"b", "a"}, external.ListKeystoArray())
        external.AddToListOfFiles("logo", "file:///c:/img/logo.png")
        external.AddToListOfFiles("pic", "File:///d/p.gif")
        Assert.Equal({"c:\img\logo.png", "d\p.gif", "pic"}, {external.ListOfFilesFile("logo"), external.ListOfFilesItem(1), external.FileKey(1)})
        Assert.Equal({"logo", "pic"}, external.FileKeystoArray())
        Assert.Equal(2, external.ListOfFilesCount())
        external.ClearListOfSettings()
        external.ClearListOfFiles()
        Assert.Equal({0, 0}, {external.ListOfSettingsCount(), external.ListOfFilesCount()})
    End Sub

    <Fact>
    Public Sub WindowExternalKeepsTheFirstValueOfARepeatedKey()
        Dim external As New WindowExternal
        external.AddToListOfSettings("a", "1")
        external.AddToListOfFiles("f", "x.png")
        ' Adding a key that already exists brings up a modal dialog. The OK click must be queued
        ' before the call, because the call does not return until the dialog closes.
        PressWhenShown("OK")
        external.AddToListOfSettings("a", "2")
        PressWhenShown("OK")
        external.AddToListOfFiles("f", "y.png")
        ' Both repeated keys keep their first values; the second additions are dropped.
        Assert.Equal({"1", "x.png"}, {external.ListOfSettingsItem("a"), external.ListOfFilesFile("f")})
    End Sub

    <Fact>
    Public Sub WindowExternalOpensItsDialogs()
        Dim external As New WindowExternal
        ' Before OK is pressed, the action sets a color on the dialog's CSS object. The result
        ' then puts "COLOR: blue" ahead of the given font-weight, with property names in upper
        ' case.
        PressWhenShown("OK", Sub(d) CType(d, helpercss.CssDialog).CssProperty1.css1.color = "blue")
        Assert.Equal("COLOR: blue; FONT-WEIGHT: bold", external.GetStyleEditor("font-weight: bold"))
        ' With Cancel, the same change is discarded and the style comes back exactly as passed in.
        PressWhenShown("Cancel", Sub(d) CType(d, helpercss.CssDialog).CssProperty1.css1.color = "blue")
        Assert.Equal("color: red", external.GetStyleEditor("color: red"))
        PressWhenShown("OK")
        Assert.Equal("h1 { COLOR: red }", external.GetSheetDialog("h1 {color: red}"))
        PressWhenShown("OK")
        Assert.Equal("progid:DXImageTransform.Microsoft.Fade(Duration = 2)", external.GetFilterEditor("progid:DXImageTransform.Microsoft.Fade(Duration=2)"))
        ' Cancelling the color dialog is expected to give an empty string, while OK with nothing
        ' chosen gives "#000000".
        PressWhenShown("Cancel")
        Assert.Equal("", external.Getcolor)
        PressWhenShown("OK")
        Assert.Equal("#000000", external.Getcolor)
        Dim file As String = IO.Path.Combine(TempFolder(), "a.png")
        IO.File.WriteAllText(file, "")
        ' The file name box is the only combo box with empty text. Writing the path there and
        ' pressing Open makes GetBrowseForFile return that path.
        PressWhenShown("Open", Sub(d) AllControls(d).OfType(Of ComboBox).Single(Function(c) c.Text = "").Text = file)
        Assert.Equal(file, external.GetBrowseForFile())
        ' A value that is no element still opens a form holding a property grid; the test finds it
        ' as the last open form and expects it to have no selected object.
        external.LookatSelected("not an element")
        Dim grid = Application.OpenForms.Cast(Of Form).Last().Controls.OfType(Of testControlHwnd.SmartPropertygrid).Single()
        Assert.Null(grid.SelectedObject)
    End Sub

    <Fact>
    Public Sub ReadDocumentStaysInsideThePluginFolder()
        Dim folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(TempFolder(), "plugin")).FullName & IO.Path.DirectorySeparatorChar
        IO.File.WriteAllText(folder & "page.htm", "<p>hi</p>")
        ' The "../" puts secret.txt in the parent of the plugin folder, outside the folder that
        ' SetApp is given.
        IO.File.WriteAllText(folder & "../secret.txt", "no")
        Dim browser As New SmartWebBrowser With {.enableWindowExternal = True}
        browser.SetApp(folder)
        Dim external = CType(browser.ObjectForScripting, WindowExternal)
        Assert.Equal("<p>hi</p>", external.ReadDocument("page.htm"))
        ' A path that leaves the plugin folder brings up a modal message and returns Nothing.
        PressWhenShown("OK")
        Assert.Null(external.ReadDocument("../secret.txt"))
        ' The folder without its trailing separator must still resolve page.htm inside it.
        browser.SetApp(folder.TrimEnd(IO.Path.DirectorySeparatorChar))
        Assert.Equal("<p>hi</p>", external.ReadDocument("page.htm"))
    End Sub

    <Fact>
    Public Sub GetkeysListsFileKeysThenSettingKeys()
        Dim browser As New SmartWebBrowser With {.enableWindowExternal = True}
        Dim external = CType(browser.ObjectForScripting, WindowExternal)
        ' Getkeys gives Nothing while no keys exist. Otherwise it joins file keys before setting
        ' keys with commas, and it gives Nothing again once window.external is disabled.
        Assert.Null(browser.Getkeys())
        external.AddToListOfSettings("x", "1")
        Assert.Equal("x", browser.Getkeys())
        external.AddToListOfFiles("a", "a.png")
        external.AddToListOfFiles("b", "b.png")
        Assert.Equal("a,b,x", browser.Getkeys())
        external.ClearListOfSettings()
        Assert.Equal("a,b", browser.Getkeys())
        Assert.Null(browser.GetCssbody)
        browser.enableWindowExternal = False
        Assert.Null(browser.Getkeys())
    End Sub

    <Fact>
    Public Sub GetrankAsksTheRankServiceWithTheChecksum()
        Using server As New LocalServer("Rank_1:1:10")
            Dim proxy = Net.WebRequest.DefaultWebProxy
            ' Making the local server the default proxy sends the request Getrank makes to that
            ' server, whose LastUrl then holds the full URL asked for.
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy(server.Url)
            Try
                Dim browser As New SmartWebBrowser
                ' The reply "Rank_1:1:10" is expected to read as "10/10", and the non-numeric
                ' "Rank_1:1:x" to give Nothing.
                Assert.Equal("10/10", browser.Getrank("http://example.org/"))
                Assert.Equal("http://www.google.com/search?client=navclient-auto&ch=" & Google.CalculateChecksum("http://example.org/") &
                             "&features=Rank&q=info:http://example.org/", server.LastUrl)
                server.Body = "Rank_1:1:x"
                Assert.Null(browser.Getrank("http://example.org/"))
            Finally
                ' Restoring the proxy in Finally means a failed assertion cannot leave later
                ' requests aimed at the stopped server.
                Net.WebRequest.DefaultWebProxy = proxy
            End Try
        End Using
        ' The checksum needs no network, and different URLs give different values.
        Assert.Equal("63185657472", Google.CalculateChecksum("http://example.org/"))
        Assert.NotEqual(Google.CalculateChecksum("http://example.org/"), Google.CalculateChecksum("http://example.com/"))
    End Sub

    <Fact>
    Public Sub SmartWebBrowserServesItsVb6Host()
        Dim browser = Shown(New SmartWebBrowser)
        browser.Parent.Controls.Add(New Button)
        Assert.Equal(browser.Handle.ToInt32(), browser.Hwnd)
        ' With a button added after it, sending the browser to the back moves it to child index 1.
        ' Show then brings it back to index 0 as well as making it visible.
        browser.ZOrder(ZOrderConstants.SendToBack)
        Assert.Equal(1, browser.Parent.Controls.GetChildIndex(browser))
        browser.Visible = False
        browser.Show()
        Assert.True(browser.Visible)
        Assert.Equal(0, browser.Parent.Controls.GetChildIndex(browser))
        Dim host As Control = browser.Parent
        ' After its window is recreated, the control must still be alive. Close, by contrast,
        ' disposes it and removes it from its former parent.
        RecreateHandle(browser)
        Assert.False(browser.IsDisposed)
        browser.Close()
        Assert.True(browser.IsDisposed)
        Assert.DoesNotContain(browser, host.Controls.Cast(Of Control))
    End Sub
End Class

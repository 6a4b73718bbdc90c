Imports testControlHwnd
Imports Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' A VB6 form's part: the handlers that the controls hook by name, each writing what it got.
''' </summary>
Public Class Vb6Owner
    ''' <summary>
    ''' Calls keeps each handler call as text in arrival order, so a test checks the whole sequence
    ''' with one Assert.Equal; a click on button 1 captioned "b" adds "click 1 b".
    ''' </summary>
    Public ReadOnly Calls As New List(Of String)
    Public Sub ArrClick(ByVal index As Integer, ByVal info As String)
        Calls.Add("click " & index & " " & info)
    End Sub
    Public Sub ArrMouseHover(ByVal index As Integer)
        Calls.Add("hover " & index)
    End Sub
    Public Sub ArrMouseLeave(ByVal index As Integer)
        Calls.Add("leave " & index)
    End Sub
    ''' <summary>
    ''' The Array-named handlers forward to the Arr-named ones, so whichever set of names a control
    ''' hooks, the same text lands in Calls.
    ''' </summary>
    Public Sub ArrayClicked(ByVal index As Integer, ByVal name As String)
        ArrClick(index, name)
    End Sub
    Public Sub ArrayMouseHover(ByVal index As Integer)
        ArrMouseHover(index)
    End Sub
    Public Sub ArrayMouseLeave(ByVal index As Integer)
        ArrMouseLeave(index)
    End Sub
End Class

Public Class ControlTests

    ''' <summary>
    ''' The protected On... method is found by reflection and given empty EventArgs, so the event
    ''' fires as if raised by Windows Forms; a name that is not a non-public instance method of
    ''' Control makes GetMethod return Nothing and Invoke throw NullReferenceException.
    ''' </summary>
    Private Shared Sub Raise(ByVal control As Control, ByVal handler As String)
        GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' One font file is copied into the subfolder "sub", one level below the returned folder, which
    ''' is the only depth BuildList reads; if no .ttf exists under /usr/share/fonts, First throws
    ''' InvalidOperationException.
    ''' </summary>
    Private Shared Function FontFolder() As String
        Dim folder As String = TempFolder()
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "sub"))
        Dim font As String = IO.Directory.GetFiles("/usr/share/fonts", "*.ttf", IO.SearchOption.AllDirectories).First()
        IO.File.Copy(font, IO.Path.Combine(folder, "sub", "a.ttf"))
        Return folder
    End Function

    <Fact>
    Public Sub FlowLabAddsRemovesAndReportsItsButtons()
        Dim flow = Shown(New FlowLab With {.ButtonWidth = 60, .ButtonHeight = 20})
        Dim owner As New Vb6Owner
        flow.AddHandlerToVB6Owner(owner)
        For Each caption As String In {"a", "b", "c"}
            flow.Add(caption)
        Next
        ' Controls(1) holds the second caption, "b", so its click, hover and leave all carry index
        ' 1.
        Dim second = CType(flow.ExFlow1.Controls(1), EXButton)
        Assert.Equal(New Size(60, 20), second.Size)
        second.PerformClick()
        Raise(second, "OnMouseHover")
        Raise(second, "OnMouseLeave")
        Assert.Same(second, flow.Selected)
        Assert.Equal({"click 1 b", "hover 1", "leave 1"}, owner.Calls)
        ' Remove(0) drops "a" and Removelast drops "c", leaving "b" alone.
        flow.Remove(0)
        flow.Removelast()
        Assert.Equal({"b"}, flow.ExFlow1.Controls.Cast(Of Control).Select(Function(c) c.Text))
        ' Emptied and filled again, the array still tells the owner once a click.
        flow.Removelast()
        ' After the last button goes, "e" sits at index 0, and exactly one new entry, "click 0 e",
        ' is expected.
        flow.Add("e")
        CType(flow.ExFlow1.Controls(0), EXButton).PerformClick()
        Assert.Equal({"click 1 b", "hover 1", "leave 1", "click 0 e"}, owner.Calls)
        flow.Reset()
        Assert.Equal(0, flow.GetControls)
    End Sub

    <Fact>
    Public Sub FontListsReportTheChosenFamily()
        Dim chosen As New List(Of String)
        Dim fonts = Shown(New FontList With {.Width = 200})
        AddHandler fonts.SelectedChanged, Sub(family) chosen.Add(family)
        fonts.LoadSystemFonts()
        ' The expected count is every installed family that offers the Regular style.
        Assert.Equal(FontFamily.Families.Count(Function(f) f.IsStyleAvailable(FontStyle.Regular)), fonts.FlowLab1.GetControls)
        CType(fonts.FlowLab1.ExFlow1.Controls(0), Button).PerformClick()
        ' Single throws unless loading the private folder leaves exactly one button, the one for
        ' a.ttf, whose sample image is 180x40.
        fonts.LoadPrivatefonts(FontFolder())
        Dim sample = CType(fonts.FlowLab1.ExFlow1.Controls.Cast(Of Control).Single(), Button)
        Assert.Equal(New Size(180, 40), sample.BackgroundImage.Size)
        sample.PerformClick()
        Dim simple = Shown(New SimpleFontList)
        AddHandler simple.SelectedChanged, Sub(family) chosen.Add(family)
        simple.LoadPrivatefonts(FontFolder())
        simple.ListBox1.SelectedIndex = 0
        simple.LoadSystemFonts()
        simple.ListBox1.SelectedIndex = 1
        Assert.Equal(simple.ListBox1.Items(1), simple.Label1.Font.Name)
        Dim privateFamily As String = sample.Text
        ' The order follows the selections: the first system family's button, the private sample's
        ' button, index 0 of the simple list after its private load, then index 1 after its system
        ' load.
        Assert.Equal({FontFamily.Families.First(Function(f) f.IsStyleAvailable(FontStyle.Regular)).Name, privateFamily, privateFamily, simple.ListBox1.Items(1)}, chosen)
    End Sub

    <Fact>
    Public Sub FontTtfListTakesTheFontsOfTheSubfolders()
        Dim folder As String = FontFolder()
        ' top.ttf in the root and deep.ttf two levels down must both be skipped; empty files
        ' suffice because BuildList only collects names.
        IO.File.WriteAllText(IO.Path.Combine(folder, "top.ttf"), "")
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "sub", "deeper"))
        IO.File.WriteAllText(IO.Path.Combine(folder, "sub", "deeper", "deep.ttf"), "")
        Dim list As New FontTtfList
        list.BuildList(folder)
        Assert.Equal({IO.Path.Combine(folder, "sub", "a.ttf")}, list.List)
    End Sub

    <Fact>
    Public Sub SmartControlRaisesTheEventsOfItsLabels()
        Dim panel = Shown(New Panel)
        Dim labels As New SmartControl
        Dim owner As New Vb6Owner
        labels.SetOwner(panel)
        ' Each label's events are hooked as it is added, the owner's with the first.
        labels.AddNewLabel("x")
        labels.AddEventItem(owner, 0)
        labels.AddNewEXLabel(New EXlabel With {.Text = "own"})
        labels.AddEventItem(owner, 1)
        labels.AddNewLabel("y")
        labels.AddEventItem(owner, 2)
        ' The texts "x1" and "y3" against "own" show that AddNewLabel adds the label's position
        ' counted from 1, while an EXlabel keeps its own text.
        Assert.Equal({"x1", "own", "y3"}, panel.Controls.Cast(Of Control).Select(Function(c) c.Text))
        Raise(labels(1), "OnClick")
        Raise(labels(2), "OnMouseHover")
        Raise(labels(2), "OnMouseLeave")
        labels.RemoveEventItem(owner, 1)
        ' After RemoveEventItem for index 1, this second click must add nothing, so Calls holds a
        ' single click.
        Raise(labels(1), "OnClick")
        Assert.Equal({"click 1 own", "hover 2", "leave 2"}, owner.Calls)
        labels.Removeitem(0)
        ' Removeitem(0) drops "x1" and Remove drops the last label, "y3".
        labels.Remove()
        Assert.Equal({"own"}, panel.Controls.Cast(Of Control).Select(Function(c) c.Text))
        labels.Close()
        Assert.Equal(0, labels.Count)
    End Sub

    <Fact>
    Public Sub SmartListviewRaisesItsItemEvents()
        Dim list = Shown(New SmartListview)
        Dim seen As New List(Of String)
        AddHandler list.ItemAdded, Sub(ByRef s, item) seen.Add("added " & item.Text)
        AddHandler list.ItemRangeAdded, Sub(ByRef s, items) seen.Add("range " & items.Length)
        AddHandler list.ItemRemoved, Sub(ByRef s, item) seen.Add("removed " & item.Text)
        AddHandler list.ItemsRemoved, Sub(ByRef s, items) seen.Add("removed " & items.Length)
        AddHandler list.ItemRemovedAt, Sub(ByRef s, index, item) seen.Add("removed at " & index & " " & item.Text)
        Dim a As New ListViewItem("a")
        ' Because list is typed SmartListview, Items here is the event-raising collection; the
        ' same calls through a ListView reference would raise no events.
        list.Items.Add(a)
        list.Items.AddRange({New ListViewItem("b"), New ListViewItem("c"), New ListViewItem("d")})
        ' The list is a, b, c, d here; RemoveAt reads "b" before removing it, so the event reports
        ' "removed at 1 b".
        list.Items.RemoveAt(1)
        list.Items.Remove(a)
        ' With c and d left, the array overload raises one ItemsRemoved of length 1 and no
        ' ItemRemoved, leaving only "d".
        list.Items.Remove({list.Items(0)})
        Assert.Equal({"added a", "range 3", "removed at 1 b", "removed a", "removed 1"}, seen)
        Assert.Equal("d", list.Items(0).Text)
    End Sub

    <Fact>
    Public Sub SmartPictureBoxScalesItsImageAndSpeaksOleColours()
        Dim box = Shown(New SmartPictureBox With {.Size = New Size(200, 150)})
        Dim folder As String = TempFolder()
        ' In a 200x150 box the 800x400 image scales to 200x100 and the 300x600 image to 75x150;
        ' the second load is checked first.
        For Each size As Size In {New Size(800, 400), New Size(300, 600)}
            Dim file As String = IO.Path.Combine(folder, size.Width & ".png")
            Using picture As New Bitmap(size.Width, size.Height)
                picture.Save(file, Imaging.ImageFormat.Png)
            End Using
            box.path = file
        Next
        Assert.Equal(New Size(75, 150), box.BackgroundImage.Size)
        box.path = IO.Path.Combine(folder, "800.png")
        Assert.Equal(New Size(200, 100), box.BackgroundImage.Size)
        ' &HFF reads back as red, and Color.Blue goes out as &HFF0000, the blue byte being
        ' highest.
        box.ForegroundColor = &HFF
        box.BackColor = Color.Blue
        Assert.Equal({Color.Red.ToArgb(), &HFF0000}, {box.ForeColor.ToArgb(), box.BackgroundColor})
        Dim clicks As New List(Of String)
        AddHandler box.Click, Sub() clicks.Add("click")
        AddHandler box.DblClick, Sub() clicks.Add("double")
        ' These raise the base events, which the box re-raises through its parameterless Click and
        ' DblClick.
        Raise(box, "OnClick")
        Raise(box, "OnDoubleClick")
        ' Focus leaving a child of the box validates the box.
        Dim child As New TextBox
        ' Adding the child wires its LostFocus to ValidationHandler, so raising that event while
        ' focus is outside the box runs Leave, Validating and then Validated.
        box.Controls.Add(child)
        AddHandler box.Validated, Sub() clicks.Add("validated")
        Raise(child, "OnLostFocus")
        Assert.Equal({"click", "double", "validated"}, clicks)
    End Sub

    <Fact>
    Public Sub SmartPropertygridGivesHandlesAndZOrder()
        Dim grid = Shown(New SmartPropertygrid)
        Dim other As New Button
        ' With a second child in the parent, SendToBack moves the grid to index 1 and BringToFront
        ' back to 0.
        grid.Parent.Controls.Add(other)
        Assert.Equal(grid.Handle.ToInt32(), grid.Hwnd)
        Assert.Equal(grid.FindForm().Handle.ToInt32(), grid.GetownerformHwnd)
        grid.ZOrder(ZOrderConstants.SendToBack)
        Assert.Equal(1, grid.Parent.Controls.GetChildIndex(grid))
        grid.ZOrder(ZOrderConstants.BringToFront)
        Assert.Equal(0, grid.Parent.Controls.GetChildIndex(grid))
    End Sub

    <Fact>
    Public Sub ControlsOutliveANewHandleAndCloseOffTheirForm()
        ' A recreated handle must not dispose the control, since WndProc in SmartListview,
        ' SmartPictureBox and SmartPropertygrid skips Dispose while RecreatingHandle is set;
        ' Close, called late-bound through CObj, must dispose it and take it out of its host.
        For Each control As Control In {New FlowLab, New FontList, New SimpleFontList, New SmartPictureBox, New SmartPropertygrid, New SmartListview, New Saverlist}
            Dim host As Control = Shown(control).Parent
            RecreateHandle(control)
            Assert.False(control.IsDisposed)
            CObj(control).Close()
            Assert.True(control.IsDisposed)
            Assert.Empty(host.Controls)
        Next
    End Sub

    <Fact>
    Public Sub RunscreenStartsTheScreensaverInPreview()
        Dim folder As String = TempFolder()
        Dim saver As String = IO.Path.Combine(folder, "saver.sh")
        Dim quick As String = IO.Path.Combine(folder, "quick.sh")
        ' Each script start writes its arguments to a file named by its process id; saver.sh then
        ' stays alive through exec sleep, which keeps that same id.
        IO.File.WriteAllText(quick, "#!/bin/sh" & vbLf & "echo ""$@"" > """ & folder & "/$$.txt""" & vbLf)
        IO.File.WriteAllText(saver, IO.File.ReadAllText(quick) & "exec sleep 30" & vbLf)
        Process.Start("chmod", "+x " & saver & " " & quick).WaitForExit()
        Dim screen = Shown(New Runscreen)
        ' started lists the ids of every start so far, and running counts those still alive.
        Dim started = Function() IO.Directory.GetFiles(folder, "*.txt").Select(Function(f) CInt(IO.Path.GetFileNameWithoutExtension(f))).ToList()
        Dim running = Function() started().Where(Function(id) Process.GetProcesses().Any(Function(p) p.Id = id AndAlso Not p.HasExited)).Count()
        screen.ScreensaverPath = saver
        Assert.True(Eventually(Function() started().Count = 1))
        ' Setting the same path again starts a second process while only one runs, so the first
        ' one has been ended.
        screen.ScreensaverPath = saver
        Assert.True(Eventually(Function() started().Count = 2 AndAlso running() = 1))
        Assert.Equal({"/p" & screen.Handle.ToString(), "/p" & screen.Handle.ToString()}, started().Select(Function(id) IO.File.ReadAllText(IO.Path.Combine(folder, id & ".txt")).Trim()))
        ' An empty path hides the screen and ends the running saver.
        screen.ScreensaverPath = ""
        Assert.False(screen.Visible)
        Assert.True(Eventually(Function() running() = 0))
        ' One that ended by itself is replaced all the same; Close ends the one running.
        screen.ScreensaverPath = quick
        Assert.True(Eventually(Function() started().Count = 3 AndAlso running() = 0))
        screen.ScreensaverPath = saver
        Assert.True(Eventually(Function() started().Count = 4 AndAlso running() = 1))
        screen.Close()
        Assert.True(screen.IsDisposed)
        Assert.True(Eventually(Function() running() = 0))
    End Sub
End Class

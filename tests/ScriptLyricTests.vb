' Drives the Frmselect caption picker against a LocalServer serving a small caption XML, checking
' the grid rows it fills, the UseImage ticks and the SelectedCaptionLines it hands back; a last
' test checks Slide thumbnails.
Imports ScriptLyric

Public Class ScriptLyricTests

    ''' <summary>
    ''' Three captions with start times, which become grid rows 0 to 2 in this order.
    ''' </summary>
    Private Const Captions As String = "<swfcaptions><captions caption=""one"" start=""0:01""/><captions caption=""two"" start=""0:02""/>" &
                                       "<captions caption=""three"" start=""0:03""/></swfcaptions>"

    ''' <summary>
    ''' Seeds SelectedCaptionLines with one Slide per index, so 2 becomes Linenumber "2" and should
    ''' show as a tick once Button1 has loaded the url.
    ''' </summary>
    Private Shared Function Loaded(ByVal url As String, ParamArray selected() As Integer) As Frmselect
        Dim form As New Frmselect With {.sUrl = url}
        form.SelectedCaptionLines.AddRange(selected.Select(Function(i) New Slide With {.Linenumber = i.ToString()}))
        form.Show()
        form.Button1.PerformClick()
        Return form
    End Function

    ''' <summary>
    ''' Indexes of rows whose UseImage cell is true, in row order.
    ''' </summary>
    Private Shared Function Ticked(ByVal form As Frmselect) As Integer()
        Return Enumerable.Range(0, form.DataGridView1.Rows.Count).Where(Function(i) CBool(form.DataGridView1.Rows(i).Cells("UseImage").Value)).ToArray()
    End Function

    <Fact>
    Public Sub FrmselectTurnsTickedLinesIntoSlides()
        Using server As New LocalServer(Captions)
            Dim form = Loaded(server.Url, 2)
            Assert.Equal({"one", "0:01"}, {form.DataGridView1.Rows(0).Cells("Caption").Value, form.DataGridView1.Rows(0).Cells("Start").Value})
            Assert.Equal({2}, Ticked(form))
            form.DataGridView1.Rows(0).Cells("UseImage").Value = True
            form.Button4.PerformClick()
            Assert.Equal(DialogResult.OK, form.DialogResult)
            ' After row 0 is ticked and Button4 is clicked, the selection is expected to be
            ' rebuilt in row order: "0" then "2".
            Assert.Equal({"0", "2"}, form.SelectedCaptionLines.Select(Function(s) s.Linenumber))
        End Using
    End Sub

    <Fact>
    Public Sub FrmselectUnselectClearsTicksAndSelection()
        Using server As New LocalServer(Captions)
            Dim form = Loaded(server.Url, 0, 1)
            form.Button2.PerformClick()
            Assert.Empty(Ticked(form))
            Assert.Empty(form.SelectedCaptionLines)
            form.Button5.PerformClick()
            Assert.Equal(DialogResult.Cancel, form.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub FrmselectShowsNothingForABadFile()
        ' A caption with no start attribute is expected to yield no rows at all.
        Using server As New LocalServer("<swfcaptions><captions caption=""one""/></swfcaptions>")
            Assert.Equal(0, Loaded(server.Url).DataGridView1.Rows.Count)
        End Using
        ' Nothing answers at this address, so loading fails and the grid stays empty.
        Assert.Equal(0, Loaded("http://127.0.0.1:9/none.xml").DataGridView1.Rows.Count)
    End Sub

    <Fact>
    Public Sub SlideMakesAThumbnailOfItsImage()
        Dim file As String = IO.Path.Combine(TempFolder(), "a.png")
        Using picture As New Bitmap(80, 60)
            picture.Save(file, Imaging.ImageFormat.Png)
        End Using
        Dim slide As New Slide With {.Imagefile = file}
        ' An 80x60 picture is expected to give a 30x30 thumbnail.
        Assert.Equal(New Size(30, 30), slide.SlideImage.Size)
        slide.Imagefile = file & ".missing"
        ' A missing file is expected to give Nothing rather than throw.
        Assert.Null(slide.SlideImage)
    End Sub
End Class

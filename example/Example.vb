' One short example a part, picked by the first argument; each does the host's part for that
' part's main job and prints what comes back.
Public Module Program
    Public Sub Main(ByVal args() As String)
        ' The second argument is optional and falls back to an empty string; it serves as the URL
        ' for "lyrics" and as the starting text for "style", "sheet" and "filter".
        Dim text As String = If(args.Length > 1, args(1), "")
        ' With no arguments the empty string matches no case, so the usage line in Case Else is
        ' printed.
        Select Case If(args.Length > 0, args(0), "")
            Case "lyrics"
                ' sUrl is given in the initializer, so the picker already has the URL when
                ' ShowDialog opens it.
                Dim picker As New ScriptLyric.Frmselect With {.sUrl = text}
                If picker.ShowDialog() = DialogResult.OK Then
                    ' Nothing is printed unless the picker closed with OK; the Linenumber of each
                    ' selected caption line is joined with commas.
                    Console.WriteLine(String.Join(",", picker.SelectedCaptionLines.Select(Function(s) s.Linenumber)))
                End If
            Case "textstyle"
                Dim style As New HelperZenledor.Style With {.Name = "Keyword", .TextStyle = New Alsing.SourceCode.TextStyle With {.ForeColor = Color.Blue}}
                Dim form As New Form With {.Text = style.ToString()}
                form.Controls.Add(New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = style})
                form.ShowDialog()
                ' The values are read after the grid's form has closed, so any edits made in the
                ' grid appear in this line.
                Console.WriteLine("ForeColor={0} BackColor={1} Bold={2} Italic={3} Underline={4}", style.ForeColor, style.BackColor, style.FontBold, style.FontItalic, style.FontUnderline)
            Case "style"
                ' The dialog opens with the given text and prints its result only after OK, so
                ' Cancel prints nothing.
                Dim dialog As New helpercss.CssDialog With {.SelectedStyle = text}
                If dialog.ShowDialog() = DialogResult.OK Then Console.WriteLine(dialog.SelectedStyle)
            Case "sheet"
                Dim dialog As New helpercss.SheetDialog With {.SelectedSheet = text}
                If dialog.ShowDialog() = DialogResult.OK Then Console.WriteLine(dialog.SelectedSheet)
            Case "filter"
                Dim dialog As New helpercss.FilterDialog With {.SelectedFilter = text}
                If dialog.ShowDialog() = DialogResult.OK Then Console.WriteLine(dialog.SelectedFilter)
            Case "fonts"
                Dim form As New Form With {.Width = 300, .Height = 500}
                Dim fonts As New testControlHwnd.FontList With {.Dock = DockStyle.Fill}
                form.Controls.Add(fonts)
                ' The handler is attached before LoadSystemFonts runs, so a SelectedChanged raised
                ' while the list fills is printed as well.
                AddHandler fonts.SelectedChanged, Sub(family) Console.WriteLine(family)
                fonts.LoadSystemFonts()
                form.ShowDialog()
            Case "external"
                Dim browser As New WeldeBex.SmartWebBrowser With {.enableWindowExternal = True}
                ' CType throws if ObjectForScripting holds some other type.
                Dim external As WeldeBex.WindowExternal = CType(browser.ObjectForScripting, WeldeBex.WindowExternal)
                external.AddToListOfSettings("color", "red")
                external.AddToListOfSettings("size", "12px")
                external.AddToListOfFiles("logo", "file:///c:/images/logo.png")
                ' Getkeys is read only after the two settings and the file entry have been added.
                Console.WriteLine(browser.Getkeys())
                Console.WriteLine(external.GetStyleEditor("color: red; font-weight: bold"))
            Case Else
                Console.WriteLine("Example PART [TEXT]: lyrics URL, textstyle, style TEXT, sheet TEXT, filter TEXT, fonts, external")
        End Select
    End Sub
End Module

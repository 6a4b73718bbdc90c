Imports ZenledorHtmlHelperDoc
''' <summary>
''' Lists the rules of css.ZenledorStyle on the left and edits the selected rule's style in CssProperty1
''' on the right.
''' </summary>
Public Class CssSheet
    Public css As New ZenledorSheethelper
    ''' <summary>
    ''' Index of the rule being edited. At -1 nothing is written back.
    ''' </summary>
    Dim _current As Integer = -1

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Edits stay in CssProperty1 until this runs or the selection changes.
    ''' </summary>
    Public Sub UpdateSelected()
        If _current > -1 Then
            CType(css.ZenledorStyle.rules.item(_current), mshtml.IHTMLStyleSheetRule).style.cssText = CssProperty1.css1.cssText
        End If
    End Sub

    Public Sub test()

        css.ZenledorStyle.addRule("Slideshow", "Filter:;")
        css.ZenledorStyle.addRule("effect", "Filter:Alpha(50);")

    End Sub
    Public ReadOnly Property sheet() As mshtml.IHTMLStyleSheet
        Get
            Try

            Catch ex As Exception

            End Try
            Return css.ZenledorStyle
        End Get
    End Property
    Public Sub RefreshList()
        ' Reset before the list is cleared, so the selection change that clearing raises doesn't
        ' write the editor's text over whatever rule now has the old index.
        _current = -1
        ListBox1.Items.Clear()
        Dim i As Integer
        For i = 0 To CType(css.ZenledorStyle.rules, mshtml.IHTMLStyleSheetRulesCollection).length - 1
            ' List position equals the rule index, which the selection handler relies on.
            ListBox1.Items.Add(css.Rule(i))
        Next

    End Sub
    Private Sub ListBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.Click

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' The outgoing rule must be saved before _current moves to the new selection.
        If _current > -1 Then
            CType(css.ZenledorStyle.rules.item(_current), mshtml.IHTMLStyleSheetRule).style.cssText = CssProperty1.css1.cssText
        End If
        _current = sender.selectedindex
        ' Cleared first so properties of the previous rule don't carry over into the new one.
        CssProperty1.css1.cssText = Nothing
        CssProperty1.ClearCss()
        ' With no selection (-1) there is no rule to show.
        If _current > -1 Then
            CssProperty1.css1.cssText = CType(CType(sheet, mshtml.IHTMLStyleSheet).rules.item(sender.selectedindex), mshtml.IHTMLStyleSheetRule).style.cssText
        End If

    End Sub
End Class

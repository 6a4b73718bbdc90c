''' <summary>
''' Dialog form for editing a CSS style sheet in the embedded CssSheet1 control; a caller sets
''' SelectedSheet, shows the dialog, checks DialogResult after OK or Cancel closes it, and reads
''' SelectedSheet back.
''' </summary>
Public Class SheetDialog
    Public Property SelectedSheet()
        Get
            ' Syncs the current selection first so the returned text is up to date.
            CssSheet1.UpdateSelected()
            Return CType(CssSheet1.css, ZenledorHtmlHelperDoc._ZenledorSheethelper).CssText
        End Get
        Set(ByVal value)
            CssSheet1.sheet.cssText = value
            ' Rebuilds the list so it shows the newly assigned text.
            CssSheet1.RefreshList()
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New()

        ' This call is required by the Designer.
        InitializeComponent()
        ' Runs after InitializeComponent, because the control exists only once the designer has
        ' built it.
        Me.CssSheet1.CssProperty1.ClearCss()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class

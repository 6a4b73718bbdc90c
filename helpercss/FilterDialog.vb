''' <summary>
''' Modal transition filter editor. Set SelectedFilter before showing it and read it back after OK.
''' </summary>
Public Class FilterDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents OK_Button As New System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As New System.Windows.Forms.Button
    ''' <summary>
    ''' SelectedFilter reads and writes this control's Filter directly, so the dialog keeps no copy
    ''' of the filter text.
    ''' </summary>
    Friend WithEvents HtmlFilters1 As New helpercss.HtmlFilters

    Public Sub New()
        Me.HtmlFilters1.Location = New System.Drawing.Point(5, 6)
        Me.HtmlFilters1.Size = New System.Drawing.Size(215, 409)
        Me.OK_Button.Location = New System.Drawing.Point(40, 420)
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.Text = "OK"
        ' Setting DialogResult on the button closes the modal dialog as Cancel even without the
        ' click handler, whereas OK_Button depends on its handler.
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(120, 420)
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.Text = "Cancel"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.HtmlFilters1, Me.OK_Button, Me.Cancel_Button})
        ' Enter triggers OK_Button and Escape triggers Cancel_Button.
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(225, 450)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FilterDialog"
    End Sub

    Public Property SelectedFilter() As String
        Get
            ' The text is built by HtmlFilters1 each time it is read, so read it after OK and
            ' before the dialog is disposed.
            Return HtmlFilters1.Filter
        End Get
        Set(ByVal value As String)
            ' HtmlFilters1.Filter clears its combo box and then calls Setfilter with this value.
            HtmlFilters1.Filter = value
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' On a modal form, setting DialogResult is enough to end ShowDialog with OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class

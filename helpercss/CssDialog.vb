''' <summary>
''' Exposes the cssText of CssProperty1.css1 as SelectedStyle, reading and writing it directly with
''' no copy kept in the dialog, while the OK and Cancel buttons set DialogResult and close, so a
''' caller using ShowDialog can test the result before reading SelectedStyle.
''' </summary>
Public Class CssDialog

    Public Property SelectedStyle() As String
        Get
            Return CssProperty1.css1.cssText
        End Get
        Set(ByVal value As String)
            CssProperty1.css1.cssText = value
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

End Class

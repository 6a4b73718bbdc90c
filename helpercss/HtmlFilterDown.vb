Imports System.Windows.Forms.Design
''' <summary>
''' Drop-down of UIFilterEditor: HtmlFilters1 edits the transition filter of a CssFriend.
''' </summary>
Public Class HtmlFilterDown
    Inherits System.Windows.Forms.UserControl

    Private _editorService As IWindowsFormsEditorService = Nothing
    Friend WithEvents HtmlFilters1 As New helpercss.HtmlFilters

    Public Sub New(ByVal editorService As IWindowsFormsEditorService)
        Me._editorService = editorService
        Me.HtmlFilters1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.HtmlFilters1)
        Me.Size = New System.Drawing.Size(215, 409)
    End Sub
End Class

Imports System.Windows.Forms.Design
''' <summary>
''' Drop-down of UIBackgroundImageEditor: Label1 names the image being edited and TextBox1 holds
''' its path.
''' </summary>
Public Class BackImage
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The service handed over by the editor is kept for as long as the control lives.
    ''' </summary>
    Private _editorService As IWindowsFormsEditorService = Nothing
    Friend WithEvents Label1 As New System.Windows.Forms.Label
    Friend WithEvents TextBox1 As New System.Windows.Forms.TextBox

    Public Sub New(ByVal editorService As IWindowsFormsEditorService)
        Me._editorService = editorService
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.AutoSize = True
        ' The box sits below the label at y 20, and its 190-pixel width fits inside the 196-pixel
        ' control.
        Me.TextBox1.Location = New System.Drawing.Point(3, 20)
        Me.TextBox1.Size = New System.Drawing.Size(190, 20)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        ' At 45 pixels high, the drop-down ends just under the text box, which spans y 20 to 40.
        Me.Size = New System.Drawing.Size(196, 45)
    End Sub
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EffectDropdown
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.W1 = New System.Windows.Forms.WebBrowser
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.HtmlEffect1 = New helpercss.HtmlEffect
        Me.SuspendLayout()
        '
        'W1
        '
        Me.W1.IsWebBrowserContextMenuEnabled = False
        Me.W1.Location = New System.Drawing.Point(298, 29)
        Me.W1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.W1.Name = "W1"
        Me.W1.ScrollBarsEnabled = False
        Me.W1.Size = New System.Drawing.Size(297, 356)
        Me.W1.TabIndex = 1
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'HtmlEffect1
        '
        Me.HtmlEffect1.Location = New System.Drawing.Point(0, 1)
        Me.HtmlEffect1.Name = "HtmlEffect1"
        Me.HtmlEffect1.Size = New System.Drawing.Size(284, 394)
        Me.HtmlEffect1.TabIndex = 0
        '
        'EffectDropdown
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.W1)
        Me.Controls.Add(Me.HtmlEffect1)
        Me.Name = "EffectDropdown"
        Me.Size = New System.Drawing.Size(607, 398)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HtmlEffect1 As helpercss.HtmlEffect
    Friend WithEvents W1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class

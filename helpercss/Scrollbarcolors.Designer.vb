Imports System.ComponentModel


<ToolboxItem(False)> <ToolboxItemFilter("Prevent", ToolboxItemFilterType.Prevent)> _
Partial Class Scrollbarcolors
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
		Me.components = New System.ComponentModel.Container()
		Me.W1 = New System.Windows.Forms.WebBrowser()
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.Scrollbarcolordropdown8 = New helpercss.Scrollbarcolordropdown(Me.components)
		Me.Scrollbarcolordropdown7 = New helpercss.Scrollbarcolordropdown(Me.components)
		Me.Scrollbarcolordropdown6 = New helpercss.Scrollbarcolordropdown(Me.components)
		Me.Scrollbarcolordropdown5 = New helpercss.Scrollbarcolordropdown(Me.components)
		Me.Scrollbarcolordropdown4 = New helpercss.Scrollbarcolordropdown(Me.components)
		Me.Scrollbarcolordropdown3 = New helpercss.Scrollbarcolordropdown(Me.components)
		Me.Scrollbarcolordropdown2 = New helpercss.Scrollbarcolordropdown(Me.components)
		Me.Scrollbarcolordropdown1 = New helpercss.Scrollbarcolordropdown(Me.components)
		Me.SuspendLayout()
		'
		'W1
		'
		Me.W1.AllowWebBrowserDrop = False
		Me.W1.IsWebBrowserContextMenuEnabled = False
		Me.W1.Location = New System.Drawing.Point(170, 0)
		Me.W1.MinimumSize = New System.Drawing.Size(20, 20)
		Me.W1.Name = "W1"
		Me.W1.Size = New System.Drawing.Size(20, 249)
		Me.W1.TabIndex = 6
		Me.W1.WebBrowserShortcutsEnabled = False
		'
		'Timer1
		'
		Me.Timer1.Enabled = True
		Me.Timer1.Interval = 1000
		'
		'Scrollbarcolordropdown8
		'
		Me.Scrollbarcolordropdown8.enablecolors = False
		Me.Scrollbarcolordropdown8.FormattingEnabled = True
		Me.Scrollbarcolordropdown8.Location = New System.Drawing.Point(4, 205)
		Me.Scrollbarcolordropdown8.Name = "Scrollbarcolordropdown8"
		Me.Scrollbarcolordropdown8.Size = New System.Drawing.Size(160, 21)
		Me.Scrollbarcolordropdown8.TabIndex = 14
		'
		'Scrollbarcolordropdown7
		'
		Me.Scrollbarcolordropdown7.enablecolors = False
		Me.Scrollbarcolordropdown7.FormattingEnabled = True
		Me.Scrollbarcolordropdown7.Location = New System.Drawing.Point(4, 176)
		Me.Scrollbarcolordropdown7.Name = "Scrollbarcolordropdown7"
		Me.Scrollbarcolordropdown7.Size = New System.Drawing.Size(160, 21)
		Me.Scrollbarcolordropdown7.TabIndex = 13
		'
		'Scrollbarcolordropdown6
		'
		Me.Scrollbarcolordropdown6.enablecolors = False
		Me.Scrollbarcolordropdown6.FormattingEnabled = True
		Me.Scrollbarcolordropdown6.Location = New System.Drawing.Point(4, 147)
		Me.Scrollbarcolordropdown6.Name = "Scrollbarcolordropdown6"
		Me.Scrollbarcolordropdown6.Size = New System.Drawing.Size(160, 21)
		Me.Scrollbarcolordropdown6.TabIndex = 12
		'
		'Scrollbarcolordropdown5
		'
		Me.Scrollbarcolordropdown5.enablecolors = False
		Me.Scrollbarcolordropdown5.FormattingEnabled = True
		Me.Scrollbarcolordropdown5.Location = New System.Drawing.Point(3, 118)
		Me.Scrollbarcolordropdown5.Name = "Scrollbarcolordropdown5"
		Me.Scrollbarcolordropdown5.Size = New System.Drawing.Size(160, 21)
		Me.Scrollbarcolordropdown5.TabIndex = 11
		'
		'Scrollbarcolordropdown4
		'
		Me.Scrollbarcolordropdown4.enablecolors = False
		Me.Scrollbarcolordropdown4.FormattingEnabled = True
		Me.Scrollbarcolordropdown4.Location = New System.Drawing.Point(4, 89)
		Me.Scrollbarcolordropdown4.Name = "Scrollbarcolordropdown4"
		Me.Scrollbarcolordropdown4.Size = New System.Drawing.Size(160, 21)
		Me.Scrollbarcolordropdown4.TabIndex = 10
		'
		'Scrollbarcolordropdown3
		'
		Me.Scrollbarcolordropdown3.enablecolors = False
		Me.Scrollbarcolordropdown3.FormattingEnabled = True
		Me.Scrollbarcolordropdown3.Location = New System.Drawing.Point(4, 60)
		Me.Scrollbarcolordropdown3.Name = "Scrollbarcolordropdown3"
		Me.Scrollbarcolordropdown3.Size = New System.Drawing.Size(160, 21)
		Me.Scrollbarcolordropdown3.TabIndex = 9
		'
		'Scrollbarcolordropdown2
		'
		Me.Scrollbarcolordropdown2.enablecolors = False
		Me.Scrollbarcolordropdown2.FormattingEnabled = True
		Me.Scrollbarcolordropdown2.Location = New System.Drawing.Point(0, 31)
		Me.Scrollbarcolordropdown2.Name = "Scrollbarcolordropdown2"
		Me.Scrollbarcolordropdown2.Size = New System.Drawing.Size(160, 21)
		Me.Scrollbarcolordropdown2.TabIndex = 8
		'
		'Scrollbarcolordropdown1
		'
		Me.Scrollbarcolordropdown1.enablecolors = False
		Me.Scrollbarcolordropdown1.FormattingEnabled = True
		Me.Scrollbarcolordropdown1.Location = New System.Drawing.Point(1, 2)
		Me.Scrollbarcolordropdown1.Name = "Scrollbarcolordropdown1"
		Me.Scrollbarcolordropdown1.Size = New System.Drawing.Size(160, 21)
		Me.Scrollbarcolordropdown1.TabIndex = 7
		'
		'Scrollbarcolors
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.Cornsilk
		Me.Controls.Add(Me.Scrollbarcolordropdown8)
		Me.Controls.Add(Me.Scrollbarcolordropdown7)
		Me.Controls.Add(Me.Scrollbarcolordropdown6)
		Me.Controls.Add(Me.Scrollbarcolordropdown5)
		Me.Controls.Add(Me.Scrollbarcolordropdown4)
		Me.Controls.Add(Me.Scrollbarcolordropdown3)
		Me.Controls.Add(Me.Scrollbarcolordropdown2)
		Me.Controls.Add(Me.Scrollbarcolordropdown1)
		Me.Controls.Add(Me.W1)
		Me.Name = "Scrollbarcolors"
		Me.Size = New System.Drawing.Size(196, 235)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents W1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents Scrollbarcolordropdown1 As helpercss.Scrollbarcolordropdown
	Friend WithEvents Scrollbarcolordropdown2 As helpercss.Scrollbarcolordropdown
	Friend WithEvents Scrollbarcolordropdown3 As helpercss.Scrollbarcolordropdown
	Friend WithEvents Scrollbarcolordropdown4 As helpercss.Scrollbarcolordropdown
	Friend WithEvents Scrollbarcolordropdown5 As helpercss.Scrollbarcolordropdown
	Friend WithEvents Scrollbarcolordropdown6 As helpercss.Scrollbarcolordropdown
	Friend WithEvents Scrollbarcolordropdown7 As helpercss.Scrollbarcolordropdown
	Friend WithEvents Scrollbarcolordropdown8 As helpercss.Scrollbarcolordropdown
End Class

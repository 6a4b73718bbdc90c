<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BorderDesign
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Tcmb = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Lcmb = New System.Windows.Forms.ComboBox
        Me.Ttxt = New System.Windows.Forms.TextBox
        Me.Ltxt = New System.Windows.Forms.TextBox
        Me.Rcmb = New System.Windows.Forms.ComboBox
        Me.Bcmb = New System.Windows.Forms.ComboBox
        Me.Rtxt = New System.Windows.Forms.TextBox
        Me.Btxt = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Scrollbarcolordropdown4 = New helpercss.Scrollbarcolordropdown(Me.components)
        Me.Scrollbarcolordropdown3 = New helpercss.Scrollbarcolordropdown(Me.components)
        Me.Scrollbarcolordropdown2 = New helpercss.Scrollbarcolordropdown(Me.components)
        Me.Scrollbarcolordropdown1 = New helpercss.Scrollbarcolordropdown(Me.components)
        Me.SuspendLayout()
        '
        'W1
        '
        Me.W1.IsWebBrowserContextMenuEnabled = False
        Me.W1.Location = New System.Drawing.Point(139, 60)
        Me.W1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.W1.Name = "W1"
        Me.W1.ScrollBarsEnabled = False
        Me.W1.Size = New System.Drawing.Size(249, 280)
        Me.W1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Top Border"
        '
        'Tcmb
        '
        Me.Tcmb.FormattingEnabled = True
        Me.Tcmb.Items.AddRange(New Object() {"", "none", "dotted", "dashed", "solid", "double", "groove", "ridge", "inset", "outset"})
        Me.Tcmb.Location = New System.Drawing.Point(3, 50)
        Me.Tcmb.Name = "Tcmb"
        Me.Tcmb.Size = New System.Drawing.Size(130, 21)
        Me.Tcmb.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 101)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Left Border"
        '
        'Lcmb
        '
        Me.Lcmb.FormattingEnabled = True
        Me.Lcmb.Items.AddRange(New Object() {"", "none", "dotted", "dashed", "solid", "double", "groove", "ridge", "inset", "outset"})
        Me.Lcmb.Location = New System.Drawing.Point(3, 144)
        Me.Lcmb.Name = "Lcmb"
        Me.Lcmb.Size = New System.Drawing.Size(130, 21)
        Me.Lcmb.TabIndex = 7
        '
        'Ttxt
        '
        Me.Ttxt.Location = New System.Drawing.Point(3, 77)
        Me.Ttxt.Name = "Ttxt"
        Me.Ttxt.Size = New System.Drawing.Size(130, 20)
        Me.Ttxt.TabIndex = 8
        '
        'Ltxt
        '
        Me.Ltxt.Location = New System.Drawing.Point(3, 172)
        Me.Ltxt.Name = "Ltxt"
        Me.Ltxt.Size = New System.Drawing.Size(130, 20)
        Me.Ltxt.TabIndex = 9
        '
        'Rcmb
        '
        Me.Rcmb.FormattingEnabled = True
        Me.Rcmb.Items.AddRange(New Object() {"", "none", "dotted", "dashed", "solid", "double", "groove", "ridge", "inset", "outset"})
        Me.Rcmb.Location = New System.Drawing.Point(3, 239)
        Me.Rcmb.Name = "Rcmb"
        Me.Rcmb.Size = New System.Drawing.Size(130, 21)
        Me.Rcmb.TabIndex = 12
        '
        'Bcmb
        '
        Me.Bcmb.FormattingEnabled = True
        Me.Bcmb.Items.AddRange(New Object() {"", "none", "dotted", "dashed", "solid", "double", "groove", "ridge", "inset", "outset"})
        Me.Bcmb.Location = New System.Drawing.Point(3, 329)
        Me.Bcmb.Name = "Bcmb"
        Me.Bcmb.Size = New System.Drawing.Size(130, 21)
        Me.Bcmb.TabIndex = 13
        '
        'Rtxt
        '
        Me.Rtxt.Location = New System.Drawing.Point(3, 264)
        Me.Rtxt.Name = "Rtxt"
        Me.Rtxt.Size = New System.Drawing.Size(130, 20)
        Me.Rtxt.TabIndex = 14
        '
        'Btxt
        '
        Me.Btxt.Location = New System.Drawing.Point(4, 356)
        Me.Btxt.Name = "Btxt"
        Me.Btxt.Size = New System.Drawing.Size(128, 20)
        Me.Btxt.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(198, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(129, 37)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Borders"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 196)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Right Border"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 288)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Bottom Border"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Scrollbarcolordropdown4
        '
        Me.Scrollbarcolordropdown4.enablecolors = False
        Me.Scrollbarcolordropdown4.FormattingEnabled = True
        Me.Scrollbarcolordropdown4.Location = New System.Drawing.Point(3, 303)
        Me.Scrollbarcolordropdown4.Name = "Scrollbarcolordropdown4"
        Me.Scrollbarcolordropdown4.Size = New System.Drawing.Size(130, 21)
        Me.Scrollbarcolordropdown4.TabIndex = 11
        '
        'Scrollbarcolordropdown3
        '
        Me.Scrollbarcolordropdown3.enablecolors = False
        Me.Scrollbarcolordropdown3.FormattingEnabled = True
        Me.Scrollbarcolordropdown3.Location = New System.Drawing.Point(3, 210)
        Me.Scrollbarcolordropdown3.Name = "Scrollbarcolordropdown3"
        Me.Scrollbarcolordropdown3.Size = New System.Drawing.Size(130, 21)
        Me.Scrollbarcolordropdown3.TabIndex = 10
        '
        'Scrollbarcolordropdown2
        '
        Me.Scrollbarcolordropdown2.enablecolors = False
        Me.Scrollbarcolordropdown2.FormattingEnabled = True
        Me.Scrollbarcolordropdown2.Location = New System.Drawing.Point(3, 117)
        Me.Scrollbarcolordropdown2.Name = "Scrollbarcolordropdown2"
        Me.Scrollbarcolordropdown2.Size = New System.Drawing.Size(130, 21)
        Me.Scrollbarcolordropdown2.TabIndex = 2
        '
        'Scrollbarcolordropdown1
        '
        Me.Scrollbarcolordropdown1.enablecolors = False
        Me.Scrollbarcolordropdown1.FormattingEnabled = True
        Me.Scrollbarcolordropdown1.Location = New System.Drawing.Point(3, 23)
        Me.Scrollbarcolordropdown1.Name = "Scrollbarcolordropdown1"
        Me.Scrollbarcolordropdown1.Size = New System.Drawing.Size(130, 21)
        Me.Scrollbarcolordropdown1.TabIndex = 1
        '
        'BorderDesign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Cornsilk
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Btxt)
        Me.Controls.Add(Me.Rtxt)
        Me.Controls.Add(Me.Bcmb)
        Me.Controls.Add(Me.Rcmb)
        Me.Controls.Add(Me.Scrollbarcolordropdown4)
        Me.Controls.Add(Me.Scrollbarcolordropdown3)
        Me.Controls.Add(Me.Ltxt)
        Me.Controls.Add(Me.Ttxt)
        Me.Controls.Add(Me.Lcmb)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Tcmb)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Scrollbarcolordropdown2)
        Me.Controls.Add(Me.Scrollbarcolordropdown1)
        Me.Controls.Add(Me.W1)
        Me.Name = "BorderDesign"
        Me.Size = New System.Drawing.Size(412, 385)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents W1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Scrollbarcolordropdown1 As helpercss.Scrollbarcolordropdown
    Friend WithEvents Scrollbarcolordropdown2 As helpercss.Scrollbarcolordropdown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Tcmb As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lcmb As System.Windows.Forms.ComboBox
    Friend WithEvents Ttxt As System.Windows.Forms.TextBox
    Friend WithEvents Ltxt As System.Windows.Forms.TextBox
    Friend WithEvents Scrollbarcolordropdown3 As helpercss.Scrollbarcolordropdown
    Friend WithEvents Scrollbarcolordropdown4 As helpercss.Scrollbarcolordropdown
    Friend WithEvents Rcmb As System.Windows.Forms.ComboBox
    Friend WithEvents Bcmb As System.Windows.Forms.ComboBox
    Friend WithEvents Rtxt As System.Windows.Forms.TextBox
    Friend WithEvents Btxt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class

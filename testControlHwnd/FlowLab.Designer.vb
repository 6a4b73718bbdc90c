<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FlowLab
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
        Me.ExFlow1 = New testControlHwnd.EXFlow(Me.components)
        Me.SuspendLayout()
        '
        'ExFlow1
        '
        Me.ExFlow1.AutoScroll = True
        Me.ExFlow1.BackColor = System.Drawing.SystemColors.Control
        Me.ExFlow1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExFlow1.Hs = False
        Me.ExFlow1.Location = New System.Drawing.Point(0, 0)
        Me.ExFlow1.Name = "ExFlow1"
        Me.ExFlow1.Size = New System.Drawing.Size(224, 335)
        Me.ExFlow1.TabIndex = 0
        Me.ExFlow1.Ws = False
        '
        'FlowLab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ExFlow1)
        Me.Name = "FlowLab"
        Me.Size = New System.Drawing.Size(224, 335)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ExFlow1 As EXFlow
End Class

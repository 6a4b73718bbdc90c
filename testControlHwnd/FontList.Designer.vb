<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FontList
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
        Me.FlowLab1 = New testControlHwnd.FlowLab()
        Me.SuspendLayout()
        '
        'FlowLab1
        '
        Me.FlowLab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLab1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLab1.Name = "FlowLab1"
        Me.FlowLab1.Size = New System.Drawing.Size(150, 150)
        Me.FlowLab1.TabIndex = 0
        '
        'FontList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FlowLab1)
        Me.Name = "FontList"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FlowLab1 As FlowLab
End Class

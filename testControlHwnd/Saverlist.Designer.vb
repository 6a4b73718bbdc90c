<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Saverlist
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
        Me.ExList1 = New testControlHwnd.EXList(Me.components)
        Me.SuspendLayout()
        '
        'ExList1
        '
        Me.ExList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExList1.FormattingEnabled = True
        Me.ExList1.Location = New System.Drawing.Point(0, 0)
        Me.ExList1.Name = "ExList1"
        Me.ExList1.Size = New System.Drawing.Size(150, 147)
        Me.ExList1.TabIndex = 0
        '
        'Saverlist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ExList1)
        Me.Name = "Saverlist"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ExList1 As EXList

End Class

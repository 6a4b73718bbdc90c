' A user control that lets the user pick a transition filter by name from a drop-down list and
' edit that filter's settings in a property grid below it. The constructor builds the controls and
' then fills the list with a fixed array of names. Each time the selection changes, the handler
' maps the chosen text to a new settings object and hands it to the grid, or clears the grid when
' the text maps to nothing. Dispose releases the designer's component container before the base
' control.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class HtmlFilters
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose sits in Finally so it still runs if disposing the component container
        ' throws; the container is only touched on an explicit dispose, not during finalization.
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
		Me.ComboBox1 = New System.Windows.Forms.ComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid
		Me.SuspendLayout()
		'
		'ComboBox1
		'
		Me.ComboBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ComboBox1.FormattingEnabled = True
		Me.ComboBox1.Location = New System.Drawing.Point(6, 21)
		Me.ComboBox1.Name = "ComboBox1"
		Me.ComboBox1.Size = New System.Drawing.Size(198, 21)
		Me.ComboBox1.TabIndex = 0
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(70, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(78, 13)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Transition Filter"
		'
		'PropertyGrid1
		'
		Me.PropertyGrid1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.PropertyGrid1.LineColor = System.Drawing.Color.LightBlue
		Me.PropertyGrid1.Location = New System.Drawing.Point(5, 51)
		Me.PropertyGrid1.Name = "PropertyGrid1"
		Me.PropertyGrid1.Size = New System.Drawing.Size(200, 346)
		Me.PropertyGrid1.TabIndex = 2
		'
		'HtmlFilters
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.PropertyGrid1)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.ComboBox1)
		Me.Name = "HtmlFilters"
		Me.Size = New System.Drawing.Size(215, 409)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	''' <summary>
	''' WithEvents is what lets the selection handler below bind with a Handles clause.
	''' </summary>
	Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid

    ''' <summary>
    ''' InitializeComponent must run first, because ComboBox1 is Nothing until it creates it and the
    ''' item loop below would fail.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim items As String() = {"", "Effects", "Microsoft.Barn", "Microsoft.Blinds", "Microsoft.CheckerBoard", "Microsoft.GradientWipe", "Microsoft.Pixelate", _
        "Microsoft.RadialWipe", "Microsoft.RandomBars", "Microsoft.Randomdissolve", "Microsoft.Slide", "Microsoft.Spiral", "Microsoft.Stretch", "Microsoft.Strips", "Microsoft.Iris", _
        "Microsoft.Fade", "Microsoft.Wheel", "Microsoft.Zigzag", "Microsoft.Wipe", "Microsoft.Inset", "Microsoft.RevealTrans", "Microsoft.BlendTrans", "MetaCreations.BurnFilm", _
        "MetaCreations.CenterCurls", "MetaCreations.ColorFade", "MetaCreations.Curls", "MetaCreations.Curtains", "MetaCreations.FadeWhite", _
        "MetaCreations.FlowMotion", "MetaCreations.GlassBlock", "MetaCreations.Grid", "MetaCreations.Jaws", _
        "MetaCreations.Lens", "MetaCreations.LightWipe", "MetaCreations.Liquid", _
        "MetaCreations.PageCurl", "MetaCreations.PeelABCD", "MetaCreations.Ripple", _
        "MetaCreations.RollDown", "MetaCreations.Threshold", "MetaCreations.Twister", _
        "MetaCreations.Vacuum", "MetaCreations.Water", "MetaCreations.WormHole", "MetaCreations.Zigzag", _
        "Corel.BlownTiles", "Corel.PaintStroke", "Corel.PanZoom", "Corel.RefractedPanes", "Corel.Ripple", _
        "Corel.ShapeWipe", "Corel.Slice", "Corel.Strips", "Corel.Swirl", "Corel.Windmill", _
        "Corel.WindTiles"}
        ' Items are added in array order, so the array sets the order of the drop-down; the
        ' leading empty string gives a blank choice that clears the grid.
        Dim item As String
        For Each item In items
            ComboBox1.Items.Add(item)
        Next

    End Sub

    ''' <summary>
    ''' Each change of selection builds a fresh settings object, so any values edited in the grid
    ''' for the previous choice are discarded, even if the same name is picked again.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Only ComboBox1 is wired to this handler, so the sender is always that combo box.
        Dim c As ComboBox = CType(sender, ComboBox)
        ' The match is on the displayed text rather than the index, so reordering the item array
        ' does not break the mapping as long as each string matches a Case exactly.
        Select Case c.Text
            ' The blank first item detaches any object from the grid, leaving it empty.
            Case ""
                PropertyGrid1.SelectedObject = Nothing
            Case "Effects"
                PropertyGrid1.SelectedObject = New OnlyEffect
            Case "Microsoft.Barn"
                PropertyGrid1.SelectedObject = New Barn
            Case "Microsoft.Blinds"
                PropertyGrid1.SelectedObject = New Blinds
            Case "Microsoft.CheckerBoard"
                PropertyGrid1.SelectedObject = New CheckerBoard
            Case "Microsoft.GradientWipe"
                PropertyGrid1.SelectedObject = New GradientWipe
            Case "Microsoft.RadialWipe"
                PropertyGrid1.SelectedObject = New RadialWipe
            Case "Microsoft.Pixelate"
                PropertyGrid1.SelectedObject = New Pixelate
            Case "Microsoft.RandomBars"
                PropertyGrid1.SelectedObject = New RandomBars
            Case "Microsoft.Randomdissolve"
                PropertyGrid1.SelectedObject = New Randomdissolve
            Case "Microsoft.Slide"
                PropertyGrid1.SelectedObject = New Slide
            Case "Microsoft.Spiral"
                PropertyGrid1.SelectedObject = New Spiral
            Case "Microsoft.Stretch"
                PropertyGrid1.SelectedObject = New Stretch
            Case "Microsoft.Strips"
                PropertyGrid1.SelectedObject = New Strips
            Case "Microsoft.Iris"
                PropertyGrid1.SelectedObject = New Iris
            Case "Microsoft.Fade"
                PropertyGrid1.SelectedObject = New Fade
            Case "Microsoft.Wheel"
                PropertyGrid1.SelectedObject = New Wheel
            Case "Microsoft.Wipe"
                PropertyGrid1.SelectedObject = New Wipe
            Case "Microsoft.Zigzag"
                PropertyGrid1.SelectedObject = New Zigzag
            Case "Microsoft.Inset"
                PropertyGrid1.SelectedObject = New Inset
            Case "Microsoft.Gridsize"
                PropertyGrid1.SelectedObject = New Gridsize
            Case "Microsoft.BlendTrans"
                PropertyGrid1.SelectedObject = New BlendTrans
            Case "Microsoft.RevealTrans"
                PropertyGrid1.SelectedObject = New RevealTrans
            ' All of these names share one settings type; the object created is not told which
            ' name was chosen, so every name here yields the same kind of object.
            Case "MetaCreations.BurnFilm", "MetaCreations.CenterCurls", "MetaCreations.ColorFade", "MetaCreations.Curls", "MetaCreations.Curtains", _
                "MetaCreations.Fade", "MetaCreations.FadeWhite", "MetaCreations.FlowMotion", "MetaCreations.GlassBlock", _
                "MetaCreations.Grid", "MetaCreations.Inset", "MetaCreations.Iris", "MetaCreations.Jaws", _
                "MetaCreations.Lens", "MetaCreations.LightWipe", "MetaCreations.Liquid", _
                "MetaCreations.PageCurl", "MetaCreations.PeelABCD", "MetaCreations.Pixelate", _
                "MetaCreations.RadialWipe", "MetaCreations.Ripple", "MetaCreations.RollDown", _
                "MetaCreations.Slide", "MetaCreations.Spiral", "MetaCreations.Stretch", _
                "MetaCreations.Threshold", "MetaCreations.Twister", "MetaCreations.Vacuum", _
                "MetaCreations.Water", "MetaCreations.Wheel", "MetaCreations.Wipe", "MetaCreations.WormHole", "MetaCreations.Zigzag"
                PropertyGrid1.SelectedObject = New MetaCreation
            ' Every Corel name except PanZoom shares the Corel settings type; PanZoom is handled
            ' separately below because it gets its own type.
            Case "Corel.BlownTiles", "Corel.PaintStroke", "Corel.RefractedPanes", "Corel.Ripple", "Corel.ShapeWipe", "Corel.Slice", "Corel.Strips", "Corel.Swirl", "Corel.Windmill", "Corel.WindTiles"
                PropertyGrid1.SelectedObject = New Corel
            Case "Corel.PanZoom"
                PropertyGrid1.SelectedObject = New CorelPanZoom
            ' Any text that matches no Case, for example a name added to the item array without a
            ' matching Case, clears the grid instead of leaving the previous object showing.
            Case Else
                PropertyGrid1.SelectedObject = Nothing
        End Select
    End Sub

End Class

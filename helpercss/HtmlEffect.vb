' Lets the user pick an image filter by name and edit its settings. The constructor fills
' ComboBox1 with the filter names, the first one empty. Choosing an entry makes the selection
' handler build a new settings object of the matching class and put it in PropertyGrid1, which
' then shows that class's categories and descriptions. geteffectfilter turns a filter name into
' the filter string, such as a progid:DXImageTransform name.
Imports mshtml
Public Class HtmlEffect

    ''' <summary>
    ''' ComboBox1 is filled right after, so InitializeComponent has to run before the loop.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Items appear in this order. The leading "" gives a blank choice that matches no Case in
        ' the handler, so the grid keeps whatever object it already showed. Every other name has a
        ' Case below, and both sides are compared in lower case, so spelling case here does not
        ' matter.
        Dim effect() As String = New String() {"", "Microsoft.Alpha", "Microsoft.Basicimage", "Microsoft.Blur", _
                                               "Microsoft.Chroma", "Microsoft.Compositor", "Microsoft.DropShadow", "Microsoft.Emboss", _
                                               "Microsoft.Engrave", "FlipH", "FlipV", _
                                               "Microsoft.Glow", "Microsoft.Gradient", "Microsoft.MaskFilter", _
                                               "Microsoft.Matrix", "Microsoft.MotionBlur", _
                                               "Microsoft.Shadow", "Microsoft.Wave", "Microsoft.Xray", "Microsoft.CrBlur", _
                                               "Microsoft.CrEmboss", "Microsoft.CREngrave", _
                                               "Intel.Additive", "Microsoft.NDFXArtEffects"}
        Dim Item As String
        For Each Item In effect
            ComboBox1.Items.Add(Item)
        Next

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The sender is ComboBox1, the only control named in the Handles clause.
        Dim cb As ComboBox = CType(sender, ComboBox)

        ' Any exception raised while building or assigning a settings object is caught and
        ' discarded, so the grid keeps its previous object.
        Try
            ' Both sides are lowered, so the match ignores case: "Microsoft.Basicimage" becomes
            ' "microsoft.basicimage" and selects BasicImageEffects. Each match builds a new
            ' object, so values typed into the grid for the previous choice are dropped.
            Select Case LCase(cb.Text)
                Case LCase("Microsoft.Alpha")
                    PropertyGrid1.SelectedObject = New DXTAlpha
                Case LCase("Microsoft.Basicimage")
                    PropertyGrid1.SelectedObject = New BasicImageEffects

                ' Several names share one settings class: Blur and CrBlur both use CrBlur, and
                ' Emboss and Engrave pair the same way below.
                Case LCase("Microsoft.Blur"), _
                   LCase("Microsoft.CrBlur")
                    PropertyGrid1.SelectedObject = New CrBlur
                Case LCase("Microsoft.Chroma")
                    PropertyGrid1.SelectedObject = New DXTChroma
                Case LCase("Microsoft.Compositor")
                    PropertyGrid1.SelectedObject = New DXTComposite

                Case LCase("Microsoft.DropShadow")
                    PropertyGrid1.SelectedObject = New DXTDropShadow

                Case LCase("Microsoft.Emboss"), _
                LCase("Microsoft.CrEmboss")
                    PropertyGrid1.SelectedObject = New CrEmboss

                Case LCase("Microsoft.Engrave"), _
                LCase("Microsoft.CREngrave")
                    PropertyGrid1.SelectedObject = New CrEngrave

                Case LCase("FlipH")
                    PropertyGrid1.SelectedObject = New FlipH

                Case LCase("FlipV")
                    PropertyGrid1.SelectedObject = New FlipV

                Case LCase("Microsoft.Glow")
                    PropertyGrid1.SelectedObject = New DXTGlow

                Case LCase("Microsoft.Gradient"), _
                "Microsoft.gradient"
                    PropertyGrid1.SelectedObject = New DXTGradient


                Case LCase("Microsoft.MaskFilter")
                    PropertyGrid1.SelectedObject = New DXTMaskFilter

                Case LCase("Microsoft.Matrix")
                    PropertyGrid1.SelectedObject = New DXTMatrix

                Case LCase("Microsoft.MotionBlur")
                    PropertyGrid1.SelectedObject = New DXTMotionBlur

                Case LCase("Microsoft.Shadow")
                    PropertyGrid1.SelectedObject = New DXTShadow

                Case LCase("Microsoft.Wave")
                    PropertyGrid1.SelectedObject = New DXTWave

                Case LCase("Microsoft.Xray")
                    PropertyGrid1.SelectedObject = New FlipH
                ' The Additive entry in the list lowers to its dotted form, which matches the
                ' second value here and gives DispAdditive.
                Case LCase("IntelAdditive"), _
                "intel.additive"
                    PropertyGrid1.SelectedObject = New DispAdditive

                Case LCase("Microsoft.NDFXArtEffects")
                    PropertyGrid1.SelectedObject = New DMGArtEffects

            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Maps a filter name, in any case, to a filter string: "Microsoft.Alpha" gives
    ''' "progid:DXImageTransform.Microsoft.Alpha". FlipH and FlipV come back bare, without the
    ''' progid prefix. A name with no Case, including "", returns "". It also accepts spellings the
    ''' combo never lists, such as "invert", "crblur" and "inteladditive". fstring has no declared
    ''' type, so it is an Object that LCase lowers.
    ''' </summary>
    Private Function geteffectfilter(ByVal fstring) As String

        Select Case LCase(fstring)
            Case "microsoft.alpha"
                Return "progid:DXImageTransform.Microsoft.Alpha"
            Case "microsoft.basicimage"
                Return "progid:DXImageTransform.Microsoft.BasicImage"


            Case "microsoft.blur"    ' blur pixelradius 1.0 - 100.0
                Return "progid:DXImageTransform.Microsoft.Blur"
            Case "microsoft.chroma"
                Return "progid:DXImageTransform.Microsoft.Chroma"
            Case "microsoft.compositor"
                Return "progid:DXImageTransform.Microsoft.Compositor"

            Case "microsoft.dropshadow"
                Return "progid:DXImageTransform.Microsoft.DropShadow" ' OffX=,OffY=,Color=,Positive=,Enabled=
            Case "microsoft.emboss"
                Return "progid:DXImageTransform.Microsoft.Emboss"
            Case "microsoft.engrave"
                Return "progid:DXImageTransform.Microsoft.Engrave"

            Case "microsoft.glow"
                Return "progid:DXImageTransform.Microsoft.Glow"

            Case "microsoft.gradient"
                Return "progid:DXImageTransform.Microsoft.gradient"
            Case "invert", "microsoft.invert"
                Return "progid:DXImageTransform.Microsoft.Invert"     ' invert filter
            Case "microsoft.maskfilter"
                Return "progid:DXImageTransform.Microsoft.MaskFilter"

            Case "microsoft.matrix"
                Return "progid:DXImageTransform.Microsoft.Matrix"

            Case "microsoft.motionblur"
                Return "progid:DXImageTransform.Microsoft.MotionBlur"
            Case "microsoft.shadow"
                Return "progid:DXImageTransform.Microsoft.Shadow"
            Case "microsoft.wave"
                Return "progid:DXImageTransform.Microsoft.Wave"
            Case "microsoft.xray"
                Return "progid:DXImageTransform.Microsoft.Xray"
            Case "fliph"
                Return "FlipH"

            Case "flipv"
                Return "FlipV"
            Case "microsoft.ndfxarteffects"
                Return "progid:DXImageTransform.Microsoft.NDFXArtEffects"

            Case "crblur", "microsoft.crblur"
                Return "progid:DXImageTransform.Microsoft.CrBlur"
            Case "microsoft.cremboss"
                Return "progid:DXImageTransform.Microsoft.CrEmboss"
            Case "microsoft.crengrave"
                Return "progid:DXImageTransform.Microsoft.CrEngrave"
            Case "inteladditive", "intel.additive"
                Return "progid:DXImageTransform.Intel.Additive"
            Case Else
                Return ""

        End Select
    End Function


End Class

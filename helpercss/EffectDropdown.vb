' Previews a CSS filter effect in a web browser control. On each tick of Timer1, the code builds a
' filter string from two sources on HtmlEffect1: the filter name comes from the combo box text,
' and the parameter list comes from the object shown in the property grid. When that string
' differs from the previous tick's, a small HTML page with a styled div that uses it is written
' into W1. The only state shared between ticks is the last filter string. The editor service
' passed to the constructor is kept in a field.
Imports System.Windows.Forms.Design
Imports System.ComponentModel

Public Class EffectDropdown

    ''' <summary>
    ''' Set only by the constructor, and Nothing when no service is passed.
    ''' </summary>
    Private _editorService As IWindowsFormsEditorService = Nothing
    ''' <summary>
    ''' Holds the filter string from the previous tick and starts as Nothing. Comparing against it
    ''' keeps W1 from being reloaded on every tick when nothing has changed.
    ''' </summary>
    Private _lastFilter As String

    ''' <summary>
    ''' The editor service parameter is optional, so the control can also be created with no
    ''' arguments.
    ''' </summary>
    Public Sub New(Optional ByVal editorService As IWindowsFormsEditorService = Nothing)
        ' This call is required by the designer.
        Try
            InitializeComponent()
        Catch ex As Exception
        End Try

        ' Assigned after InitializeComponent. The Try block swallows any exception from that call,
        ' so the field is set even if initialization failed part way.
        _editorService = editorService

    End Sub

    ''' <summary>
    ''' Polls instead of reacting to change events, so edits in the combo box or the property grid
    ''' appear in the preview only on a later tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim text As String = ""
        Dim previousFilter As String

        ' The old value must be copied before GetFilter overwrites the field, or the comparison
        ' below would always see equal strings.
        previousFilter = _lastFilter
        _lastFilter = GetFilter()

        ' The Visual Basic string operator treats Nothing and "" as equal. The first tick with no
        ' usable selection therefore renders nothing, and a switch between Nothing and "" does not
        ' reload the page.
        If _lastFilter <> previousFilter Then
            ' The filter text is placed unescaped inside the double-quoted style attribute, so it
            ' must not contain a double quote. The div is drawn in bold, 48px, blue, absolutely
            ' positioned at 20px from the top and left.
            text = "<html><body scroll=yes ><br><br><br><br><div style="" Filter:" & _lastFilter & ";FONT-WEIGHT: bold; FONT-SIZE: 48px;Color:Blue;  position:absolute;top:20px;left:20px""><br>Zenledor Effect<br></div><br>" & vbCrLf
            text += "</body></html>" & vbCrLf
            ' Assigning DocumentText replaces the whole page, which is why this is done only when
            ' the filter has changed.
            W1.DocumentText = text
        End If

    End Sub

    ''' <summary>
    ''' Returns the filter name followed by a parenthesised parameter list, for example
    ''' "progid:DXImageTransform.Microsoft.Glow( Color = red , Strength = 5 )". The branch is chosen
    ''' by the runtime type name of the selected object, while the filter name comes separately from
    ''' the combo box text. The two are never checked against each other. A type name with no
    ''' matching Case leaves the result as Nothing.
    ''' </summary>
    Private Function GetFilter() As String
        Try

            Dim filterText As String = Nothing

            Select _
                Case Me.HtmlEffect1.PropertyGrid1.SelectedObject.GetType.Name

                ' Every piece here is optional. A piece is added only when Len of its property is
                ' greater than zero.
                Case "DXTAlpha"
                    Dim effectstyles As DXTAlpha = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    ' Replace only touches the parenthesised part, not the filter name in front of
                    ' it. Worked example: with Style "1", Enabled "True", Opacity "50" and
                    ' everything else empty, the text becomes "(Style= 1, Enabled = True,  Opacity
                    ' = 50, )". An empty StartY adds a space, and the comma from Opacity stays
                    ' before the closing parenthesis.
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & Replace("(" & IIf(Len(effectstyles.Style) > 0, "Style= " & effectstyles.Style & ", ", "") & IIf(Len(effectstyles.Enabled) > 0, "Enabled = " & effectstyles.Enabled & ",", "") & IIf(Len(effectstyles.FinishOpacity) > 0, " FinishOpacity = " & effectstyles.FinishOpacity & ",", "") & IIf(Len(effectstyles.FinishX) > 0, " FinishX = " & effectstyles.FinishX & ",", "") & IIf(Len(effectstyles.FinishY) > 0, " FinishY = " & effectstyles.FinishY & ",", "") & IIf(Len(effectstyles.Opacity) > 0, "  Opacity = " & effectstyles.Opacity & ",", "") & IIf(Len(effectstyles.StartX) > 0, "  StartX = " & effectstyles.StartX & ",", "") & IIf(Len(effectstyles.StartY) > 0, "  StartY = " & effectstyles.StartY, " ") & ")", ",,", ",")

                Case "BasicImageEffects"
                    Dim effectstyles As BasicImageEffects = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    ' Only Enabled is optional in this branch. All the other properties are always
                    ' written, even when their value is empty.
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "(" & IIf(Len(effectstyles.Enabled) > 0, "Enabled = " & effectstyles.Enabled & ",", "") & " GrayScale = " & effectstyles.GrayScale & ", Invert = " & effectstyles.Invert & ", Mask = " & effectstyles.Mask & " , Opacity = " & effectstyles.Opacity & " , MaskColor = " & effectstyles.MaskColor & " , Mirror = " & effectstyles.Mirror & " , Rotation = " & effectstyles.Rotation & " , XRay = " & effectstyles.XRay & " )"

                Case "CrBlur"
                    Dim effectstyles As CrBlur = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    ' The pattern used for most types: Enabled is added only when non-empty,
                    ' followed by fixed "Name = value" pairs separated by commas.
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "(" & IIf(Len(effectstyles.Enabled) > 0, "Enabled = " & effectstyles.Enabled & ",", "") & " MakeShadow = " & effectstyles.MakeShadow & ", PixelRadius = " & effectstyles.PixelRadius & " , ShadowOpacity = " & effectstyles.ShadowOpacity & " )"

                Case "DXTChroma"
                    Dim effectstyles As DXTChroma = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    ' Color is added without a trailing comma, so an empty Color leaves a comma
                    ' after Enabled.
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "(" & IIf(Len(effectstyles.Enabled) > 0, "Enabled = " & effectstyles.Enabled & ",", "") & IIf(Len(effectstyles.Color) > 0, " Color = " & effectstyles.Color, "") & " )"

                Case "DXTComposite"
                    Dim effectstyles As DXTComposite = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    ' Emits the single parameter Function, whose value comes from the
                    ' compositFunction property.
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "( " & "Function = " & effectstyles.compositFunction & " )"


                Case "DXTDropShadow"
                    Dim effectstyles As DXTDropShadow = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "(" & IIf(Len(effectstyles.Enabled) > 0, "Enabled = " & effectstyles.Enabled & ",", "") & IIf(Len(effectstyles.Color) > 0, " Color = " & effectstyles.Color & ",", "") & "  OffX = " & effectstyles.OffX & ", OffY = " & effectstyles.OffY & " , Positive = " & effectstyles.Positive & " )"


                Case "CrEmboss"
                    Dim effectstyles As CrEmboss = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "(" & IIf(Len(effectstyles.Enabled) > 0, "Enabled = " & effectstyles.Enabled & ",", "") & " Bias = " & effectstyles.Bias & " )"

                Case "CrEngrave"
                    Dim effectstyles As CrEngrave = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "(" & IIf(Len(effectstyles.Enabled) > 0, "Enabled = " & effectstyles.Enabled & ",", "") & " Bias = " & effectstyles.Bias & " )"

                Case "FlipH"
                    Dim effectstyles As FlipH = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    ' When Enabled is empty, the parameter list becomes "( )" rather than being
                    ' left out.
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & IIf(Len(effectstyles.Enabled) > 0, "( Enabled = " & effectstyles.Enabled & " )", "( )")

                Case "FlipV"
                    Dim effectstyles As FlipV = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & IIf(Len(effectstyles.Enabled) > 0, "( Enabled = " & effectstyles.Enabled & " )", "( )")

                Case "DXTGlow"
                    Dim effectstyles As DXTGlow = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    ' Neither Color nor Strength is conditional, so both always appear even when
                    ' empty.
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "( " & "Color = " & effectstyles.Color & " , Strength = " & effectstyles.Strength & " )"

                Case "DXTGradient"
                    Dim effectstyles As DXTGradient = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "( " & "EndColor = " & effectstyles.EndColor & " , EndColorStr = " & effectstyles.EndColorStr & " , GradientType = " & effectstyles.GradientType & " , StartColor = " & effectstyles.StartColor & " , StartColorStr = " & effectstyles.StartColorStr & " )"

                Case "DXTMaskFilter"
                    Dim effectstyles As DXTMaskFilter = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "(" & IIf(Len(effectstyles.Enabled) > 0, "Enabled = " & effectstyles.Enabled & ",", "") & IIf(Len(effectstyles.Color) > 0, " Color = " & effectstyles.Color, "") & " )"

                Case "DXTMatrix"
                    Dim effectstyles As DXTMatrix = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    ' Unlike the earlier branches, Enabled is always written here, whether or not
                    ' it is empty.
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "( " & "Enabled = " & effectstyles.Enabled & " , Dx  = " & effectstyles.Dx & " , Dy = " & effectstyles.Dy & " , FilterType = " & effectstyles.FilterType & " , M11 = " & effectstyles.M11 & " , M12 = " & effectstyles.M12 & " , M21 = " & effectstyles.M21 & " , M22 = " & effectstyles.M22 & " , SizingMethod = " & effectstyles.SizingMethod & " )"

                Case "DXTMotionBlur"
                    Dim effectstyles As DXTMotionBlur = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "( " & "Enabled = " & effectstyles.Enabled & " , Add  = " & effectstyles.Add & " , Direction = " & effectstyles.Direction & " , Strength = " & effectstyles.Strength & " )"

                Case "DXTShadow"
                    Dim effectstyles As DXTShadow = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "( " & "Enabled = " & effectstyles.Enabled & " , Color  = " & effectstyles.Color & " , Direction = " & effectstyles.Direction & " , Strength = " & effectstyles.Strength & " )"

                Case "DXTWave"
                    Dim effectstyles As DXTWave = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "( " & "Enabled = " & effectstyles.Enabled & " , Add  = " & effectstyles.Add & " , Freq = " & effectstyles.Freq & " , Strength = " & effectstyles.Strength & " , LightStrength = " & effectstyles.LightStrength & " , Phase = " & effectstyles.Phase & " )"

                Case "DispAdditive"
                    Dim effectstyles As DispAdditive = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    ' The property ScaleT is written under the parameter name ScaleT, just like
                    ' ScaleX and ScaleY.
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "( " & "Alpha = " & effectstyles.Alpha & " , BitmapSeed  = " & effectstyles.BitmapSeed & " , ColorKey = " & effectstyles.ColorKey & " , GenerateSeed = " & effectstyles.GenerateSeed & " , Harmonics = " & effectstyles.Harmonics & " , MaskMode = " & effectstyles.MaskMode & " , NoiseOffset = " & effectstyles.NoiseOffset & " , NoiseScale = " & effectstyles.NoiseScale & " , ScaleT = " & effectstyles.ScaleT & " , ScaleX = " & effectstyles.ScaleX & " , ScaleY = " & effectstyles.ScaleY & " , TimeX = " & effectstyles.TimeX & " , TimeY = " & effectstyles.TimeY & " )"

                Case "DMGArtEffects"
                    Dim effectstyles As DMGArtEffects = Me.HtmlEffect1.PropertyGrid1.SelectedObject
                    filterText = geteffectfilter(Me.HtmlEffect1.ComboBox1.Text) & "( " & "Control1Value = " & effectstyles.Control1Value & " , Control2Value  = " & effectstyles.Control2Value & " , Control3Value = " & effectstyles.Control3Value & " , Control4Value = " & effectstyles.Control4Value & " , Control5Value = " & effectstyles.Control5Value & " , Control6Value = " & effectstyles.Control6Value & " , Control7Value = " & effectstyles.Control7Value & " , Control8Value = " & effectstyles.Control8Value & " , Duration = " & effectstyles.Duration & " , EffectID = " & effectstyles.EffectID & " , RGBBackColor = " & effectstyles.RGBBackColor & " , RGBExtraColor = " & effectstyles.RGBExtraColor & " , RGBForeColor = " & effectstyles.RGBForeColor & " , TextureURL = " & effectstyles.TextureURL & " , Transparency = " & effectstyles.Transparency & " )"

            End Select

            ' This point is reached only if no exception occurred. A type name that matched no
            ' Case returns Nothing here as well.
            Return filterText

        Catch Ex As Exception
            ' Any exception ends up here, for example GetType on a Nothing SelectedObject or a
            ' failed cast. The timer then compares Nothing with the previous value.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Maps the combo box text, compared case-insensitively through LCase, to a filter name. Text
    ''' with no matching key returns "". Most keys carry a "microsoft." prefix and produce a
    ''' "progid:DXImageTransform.Microsoft." name. The keys "invert", "fliph", "flipv", "crblur" and
    ''' "inteladditive" are matched without that prefix, and all of them except "invert" and
    ''' "crblur" produce names without "progid:".
    ''' </summary>
    Private Function geteffectfilter(ByVal fstring) As String

        ' The parameter is untyped, so LCase converts whatever it is given. A Nothing combo text
        ' becomes "" and falls to Case Else.
        Select Case LCase(fstring)
            Case Is = "microsoft.alpha"
                geteffectfilter = "progid:DXImageTransform.Microsoft.Alpha"
            Case Is = "microsoft.basicimage"
                geteffectfilter = "progid:DXImageTransform.Microsoft.BasicImage"
            Case Is = "microsoft.blur"
                geteffectfilter = "progid:DXImageTransform.Microsoft.Blur"
            Case Is = "microsoft.chroma"
                geteffectfilter = "progid:DXImageTransform.Microsoft.Chroma"
            Case Is = "microsoft.compositor"
                geteffectfilter = "progid:DXImageTransform.Microsoft.Compositor"
            Case Is = "microsoft.dropshadow"
                geteffectfilter = "progid:DXImageTransform.Microsoft.DropShadow"
            Case Is = "microsoft.emboss"
                geteffectfilter = "progid:DXImageTransform.Microsoft.Emboss"
            Case Is = "microsoft.engrave"
                geteffectfilter = "progid:DXImageTransform.Microsoft.Engrave"
            Case Is = "microsoft.glow"
                geteffectfilter = "progid:DXImageTransform.Microsoft.Glow"
            Case Is = "microsoft.gradient"
                geteffectfilter = "progid:DXImageTransform.Microsoft.gradient"
            Case Is = "invert"
                geteffectfilter = "progid:DXImageTransform.Microsoft.Invert"
            Case Is = "microsoft.maskfilter"
                geteffectfilter = "progid:DXImageTransform.Microsoft.MaskFilter"
            Case Is = "microsoft.matrix"
                geteffectfilter = "progid:DXImageTransform.Microsoft.Matrix"
            Case Is = "microsoft.motionblur"
                geteffectfilter = "progid:DXImageTransform.Microsoft.MotionBlur"
            Case Is = "microsoft.shadow"
                geteffectfilter = "progid:DXImageTransform.Microsoft.Shadow"
            Case Is = "microsoft.wave"
                geteffectfilter = "progid:DXImageTransform.Microsoft.Wave"
            Case Is = "microsoft.xray"
                geteffectfilter = "progid:DXImageTransform.Microsoft.Xray"
            Case Is = "fliph"
                geteffectfilter = "FlipH"
            Case Is = "flipv"
                geteffectfilter = "FlipV"
            Case Is = "microsoft.ndfxarteffects"
                geteffectfilter = "progid:DXImageTransform.Microsoft.NDFXArtEffects"
            ' Two keys map to the same name, so the combo text may be given with or without the
            ' "microsoft." prefix.
            Case Is = "crblur", "microsoft.crblur"
                geteffectfilter = "progid:DXImageTransform.Microsoft.CrBlur"
            Case Is = "microsoft.cremboss"
                geteffectfilter = "progid:DXImageTransform.Microsoft.CrEmboss"
            Case Is = "microsoft.crengrave"
                geteffectfilter = "progid:DXImageTransform.Microsoft.CrEngrave"
            ' Both spellings map to the same output name.
            Case Is = "inteladditive", "intel.additive"
                geteffectfilter = "IntelAdditive"
            ' An empty result makes GetFilter return only the parameter list, beginning directly
            ' with "(".
            Case Else
                geteffectfilter = ""
        End Select
    End Function

End Class

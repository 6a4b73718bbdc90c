' Turns filter declaration strings into effect objects and adds them to the effect list of
' whatever object PropertyGrid1 is editing. For each element, the DXImageTransform progid prefix
' is removed. The text before "(" becomes the filter name, and the text after it is split into
' comma-separated name=value pairs. The filter name selects which effect class to build, and the
' matching pairs are copied onto that object's properties. The object is then wrapped in an
' Effectfilter and added through a call resolved at run time, so PropertyGrid1.SelectedObject must
' already hold an object with an EffectFilters collection.
Imports System.Runtime.InteropServices
Imports mshtml
Partial Public Class HtmlFilters
    Inherits UserControl

#Region "Global De Classe"

#Region "Addeffects"
    ''' <summary>
    ''' Nothing is returned; the only output is the Effectfilter objects added to
    ''' PropertyGrid1.SelectedObject.EffectFilters, in the order their elements appear in effe. Each
    ''' recognised element adds a new entry, so a filter named twice is added twice rather than
    ''' updated.
    ''' </summary>
    Private Sub Addeffects(ByVal effe() As String)
        ' eff ends up holding only the filter name, while effs keeps the whole stripped text,
        ' parameters included, for the parameter split below.
        Dim eff As String = Nothing
        Dim effs As String = Nothing
        ' The upper bound is UBound - 1, so the final element of effe is never read; with three
        ' elements, only indices 0 and 1 are processed.
        For i As Integer = 0 To UBound(effe) - 1
            ' Replace compares case-sensitively by default, so a prefix written in another case
            ' stays in the name, and that element then matches no Case below and adds nothing.
            eff = Replace(effe(i), "progid:DXImageTransform.", "")
            effs = eff
            ' Exit Sub ends the whole method rather than skipping one element, so an empty element
            ' also stops every element after it from being read.
            If Len(effs) <= 0 Then Exit Sub
            Try
                ' Mid is 1-based while IndexOf is 0-based, so the length passed is exactly the
                ' number of characters before "("; "Microsoft.Alpha(Opacity=50" gives IndexOf 15
                ' and Mid returns "Microsoft.Alpha". With no "(" the length is -1, Mid throws, and
                ' eff keeps the full untrimmed text, as for a bare "FlipH".
                eff = Trim$(Mid(eff, 1, eff.IndexOf("(")))

            Catch ex As Exception
            End Try

            ' parbloc holds one "name=value" string per parameter; objbloc holds one of them split
            ' at "=", with the key in index 0 and the value in index 1.
            Dim parbloc() As String = Nothing
            Dim objbloc() As String = Nothing

            Try
                ' When effs has no "(", this split still succeeds with one element, and the next
                ' line throws on index 1. parbloc is then left as that single element, the whole
                ' effect text, and the loops below see it as one key with no "=".
                parbloc = effs.Split("(")
                ' Spaces on either side of "=" are removed so the value starts right after it:
                ' "Opacity = 50, Style=1" becomes "Opacity=50" and " Style=1". Any leading space
                ' left on a key is removed later by Trim. Because the split is on every comma, a
                ' value that itself contains a comma is cut at that comma.
                parbloc = parbloc(1).Replace(" =", "=").Replace("= ", "=").Split(",")
            Catch ex As Exception
            End Try

            ' Only the spellings listed in each Case are accepted as filter names. A name that is
            ' not listed reaches Case Else, and that element adds nothing.
            Select Case eff

                ' For this exact name, the written name is also what Effect receives.
                Case "Microsoft.Alpha"

                    Dim dxtalfa As New DXTAlpha
                    ' Every parameter loop below follows this pattern. Keys are matched after Trim
                    ' and LCase, so " STYLE" matches "style". The comparison is against the whole
                    ' key, so a prefix never matches. Unknown keys are ignored, and a key given
                    ' twice keeps its last value. A recognised key with no "=" makes objbloc(1)
                    ' throw, and no Try surrounds these loops.
                    For il As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(il).Split("=")
                        Select Case LCase(Trim(objbloc(0)))

                            Case LCase("FinishX")
                                ' The value is assigned as text, untrimmed, and only the part up
                                ' to a second "=" is used. If the property is not a String, VB
                                ' converts the text during assignment, and text it cannot convert
                                ' raises an exception that is not caught here.
                                dxtalfa.FinishX = objbloc(1)
                            Case LCase("Enabled")
                                dxtalfa.Enabled = objbloc(1)
                            Case LCase("FinishOpacity")
                                dxtalfa.FinishOpacity = objbloc(1)
                            Case LCase("FinishY")
                                dxtalfa.FinishY = objbloc(1)
                            Case LCase("Opacity")
                                dxtalfa.Opacity = objbloc(1)
                            Case LCase("StartX")
                                dxtalfa.StartX = objbloc(1)
                            Case LCase("StartY")
                                dxtalfa.StartY = objbloc(1)
                            Case LCase("Style")
                                dxtalfa.Style = objbloc(1)
                        End Select
                    Next


                    ' Effect carries the filter name and EffectObject the populated settings
                    ' object; together they form one entry in the edited object's EffectFilters
                    ' list.
                    Dim eff1 As New Effectfilter
                    eff1.Effect = eff
                    eff1.EffectObject = dxtalfa
                    ' SelectedObject is typed as Object, so EffectFilters and add are resolved at
                    ' run time. If the selected object lacks them, or nothing is selected, this
                    ' call throws.
                    PropertyGrid1.SelectedObject.EffectFilters.add(eff1)
                ' The short alpha forms build the same DXTAlpha with the same parameter keys as
                ' Microsoft.Alpha.
                Case "alpha", "Alpha"
                    Dim xalfa As New DXTAlpha
                    For il As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(il).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("FinishX")
                                xalfa.FinishX = objbloc(1)
                            Case LCase("Enabled")
                                xalfa.Enabled = objbloc(1)
                            Case LCase("FinishOpacity")
                                xalfa.FinishOpacity = objbloc(1)
                            Case LCase("FinishY")
                                xalfa.FinishY = objbloc(1)
                            Case LCase("Opacity")
                                xalfa.Opacity = objbloc(1)
                            Case LCase("StartX")
                                xalfa.StartX = objbloc(1)
                            Case LCase("StartY")
                                xalfa.StartY = objbloc(1)
                            Case LCase("Style")
                                xalfa.Style = objbloc(1)
                        End Select
                    Next

                    Dim eff2 As New Effectfilter
                    ' The name is replaced rather than copied, so "alpha", "Alpha" and
                    ' "Microsoft.Alpha" all end up with the same Effect text.
                    eff2.Effect = "Microsoft.Alpha"
                    eff2.EffectObject = xalfa
                    PropertyGrid1.SelectedObject.EffectFilters.add(eff2)
                ' Both capitalisations are accepted, and Effect keeps whichever one was written.
                Case "Microsoft.Basicimage", "Microsoft.BasicImage"

                    Dim dximage As New BasicImageEffects

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")

                        ' Mask and MaskColor are separate keys; because the whole trimmed key is
                        ' compared, "MaskColor=..." never sets Mask.
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("GrayScale")
                                dximage.GrayScale = objbloc(1)
                            Case LCase("Enabled")
                                dximage.Enabled = objbloc(1)
                            Case LCase("Invert")
                                dximage.Invert = objbloc(1)
                            Case LCase("Mask")
                                dximage.Mask = objbloc(1)
                            Case LCase("Opacity")
                                dximage.Opacity = objbloc(1)
                            Case LCase("MaskColor")
                                dximage.MaskColor = objbloc(1)
                            Case LCase("Mirror")
                                dximage.Mirror = objbloc(1)
                            Case LCase("Rotation")
                                dximage.Rotation = objbloc(1)
                            Case LCase("XRay")
                                dximage.XRay = objbloc(1)
                        End Select
                    Next

                    Dim eff15 As New Effectfilter
                    eff15.Effect = eff
                    eff15.EffectObject = dximage
                    PropertyGrid1.SelectedObject.EffectFilters.add(eff15)

                ' Three names build a CrBlur, and Effect keeps the name as written, so "Blur" is
                ' stored as "Blur".
                Case "Microsoft.Blur", "Microsoft.CrBlur", "Blur"

                    Dim myDXCrBlur As New CrBlur
                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")

                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("MakeShadow")
                                myDXCrBlur.MakeShadow = objbloc(1)
                            Case LCase("Enabled")
                                myDXCrBlur.Enabled = objbloc(1)
                            Case LCase("PixelRadius")
                                myDXCrBlur.PixelRadius = objbloc(1)
                            Case LCase("ShadowOpacity")
                                myDXCrBlur.ShadowOpacity = objbloc(1)
                        End Select
                    Next

                    Dim eff1blur As New Effectfilter
                    eff1blur.Effect = eff
                    eff1blur.EffectObject = myDXCrBlur
                    PropertyGrid1.SelectedObject.EffectFilters.add(eff1blur)

                ' Only Color and Enabled are read for a chroma filter; any other key is ignored.
                Case "Microsoft.Chroma"
                    Dim myDXTChroma As New DXTChroma

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("Color")
                                myDXTChroma.Color = objbloc(1)
                            Case LCase("Enabled")
                                myDXTChroma.Enabled = objbloc(1)
                        End Select

                    Next

                    Dim eff2chroma As New Effectfilter
                    eff2chroma.Effect = eff
                    eff2chroma.EffectObject = myDXTChroma
                    PropertyGrid1.SelectedObject.EffectFilters.add(eff2chroma)

                Case "Microsoft.Compositor"
                    Dim myDXTComposite As New DXTComposite

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            ' The parameter key "Function" is stored in the property
                            ' compositFunction.
                            Case LCase("Function")
                                myDXTComposite.compositFunction = objbloc(1)
                        End Select
                    Next

                    Dim myEffect As New Effectfilter
                    myEffect.Effect = eff
                    myEffect.EffectObject = myDXTComposite
                    PropertyGrid1.SelectedObject.EffectFilters.add(myEffect)

                ' LCase and UCase expand to "dropshadow" and "DROPSHADOW", so four spellings reach
                ' this branch.
                Case "Microsoft.DropShadow", "DropShadow", LCase("DropShadow"), UCase("DropShadow")
                    Dim myDXTDropShadow As New DXTDropShadow

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("Color")
                                myDXTDropShadow.Color = objbloc(1)
                            Case LCase("Enabled")
                                myDXTDropShadow.Enabled = objbloc(1)
                            Case LCase("OffX")
                                myDXTDropShadow.OffX = objbloc(1)
                            Case LCase("OffY")
                                myDXTDropShadow.OffY = objbloc(1)
                            Case LCase("Positive")
                                myDXTDropShadow.Positive = objbloc(1)
                        End Select
                    Next
                    Dim myEffect As New Effectfilter
                    ' Equals is an exact, case-sensitive comparison, so only "DropShadow" is
                    ' renamed to "Microsoft.DropShadow"; "dropshadow" and "DROPSHADOW" are stored
                    ' as written.
                    If eff.Equals("DropShadow") Then
                        myEffect.Effect = "Microsoft.DropShadow"
                    Else
                        myEffect.Effect = eff

                    End If
                    myEffect.EffectObject = myDXTDropShadow
                    PropertyGrid1.SelectedObject.EffectFilters.add(myEffect)

                ' Both names build a CrEmboss with Bias and Enabled, and Effect keeps the written
                ' name.
                Case "Microsoft.Emboss", "Microsoft.CrEmboss"
                    Dim myDXTEmboss As New CrEmboss

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("Bias")
                                myDXTEmboss.Bias = objbloc(1)
                            Case LCase("Enabled")
                                myDXTEmboss.Enabled = objbloc(1)
                        End Select
                    Next
                    Dim myEffect As New Effectfilter
                    myEffect.Effect = eff
                    myEffect.EffectObject = myDXTEmboss
                    PropertyGrid1.SelectedObject.EffectFilters.add(myEffect)
                ' These names build a CrEngrave, and Effect keeps the name that was written.
                Case "Microsoft.Engrave", "Microsoft.CREngrave", "Microsoft.CrEngrave"
                    Dim myDXTEngrave As New CrEngrave

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("Bias")
                                myDXTEngrave.Bias = objbloc(1)
                            Case LCase("Enabled")
                                myDXTEngrave.Enabled = objbloc(1)
                        End Select
                    Next
                    Dim myEffect As New Effectfilter
                    myEffect.Effect = eff
                    myEffect.EffectObject = myDXTEngrave
                    PropertyGrid1.SelectedObject.EffectFilters.add(myEffect)
                ' Xray has only Enabled too, so it is held in a FlipH under its own name.
                Case "FlipH", "Microsoft.Xray"
                    Dim myDXTFlipH As New FlipH

                    ' A bare "FlipH" with no "(" leaves parbloc holding just "FlipH", which
                    ' matches no key, so Enabled keeps whatever the FlipH constructor set.
                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("Enabled")
                                myDXTFlipH.Enabled = objbloc(1)
                        End Select
                    Next
                    Dim myEffect As New Effectfilter
                    myEffect.Effect = eff
                    myEffect.EffectObject = myDXTFlipH
                    PropertyGrid1.SelectedObject.EffectFilters.add(myEffect)

                ' FlipV follows the FlipH rules: Enabled is the only key read, and Effect keeps
                ' "FlipV".
                Case "FlipV"
                    Dim myDXTFlipV As New FlipV

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("Enabled")
                                myDXTFlipV.Enabled = objbloc(1)
                        End Select
                    Next
                    Dim myEffect As New Effectfilter
                    myEffect.Effect = eff
                    myEffect.EffectObject = myDXTFlipV
                    PropertyGrid1.SelectedObject.EffectFilters.add(myEffect)

                ' Only Color and Strength are read here; an Enabled pair given to this filter is
                ' ignored.
                Case "Microsoft.Glow"
                    Dim myDXTGlow As New DXTGlow

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("Color")
                                myDXTGlow.Color = objbloc(1)
                            Case LCase("Strength")
                                myDXTGlow.Strength = objbloc(1)
                        End Select
                    Next
                    Dim myEffect As New Effectfilter
                    myEffect.Effect = eff
                    myEffect.EffectObject = myDXTGlow
                    PropertyGrid1.SelectedObject.EffectFilters.add(myEffect)


                ' The LCase and UCase calls expand to "microsoft.gradient" and
                ' "MICROSOFT.GRADIENT", so five distinct spellings reach this branch, and Effect
                ' keeps whichever was written.
                Case "Microsoft.Gradient", "Microsoft.gradient", LCase("Microsoft.Gradient"), "Microsoft.GRADIENT", UCase("Microsoft.GRADIENT")
                    Dim myDXTGradient As New DXTGradient

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            ' EndColor and EndColorStr are different properties. Whole-key
                            ' matching keeps "EndColorStr=..." out of EndColor, and the same holds
                            ' for the two StartColor keys.
                            Case LCase("EndColor")
                                myDXTGradient.EndColor = objbloc(1)
                            Case LCase("EndColorStr")
                                myDXTGradient.EndColorStr = objbloc(1)
                            Case LCase("GradientType")
                                myDXTGradient.GradientType = objbloc(1)
                            Case LCase("StartColor")
                                myDXTGradient.StartColor = objbloc(1)
                            Case LCase("StartColorStr")
                                myDXTGradient.StartColorStr = objbloc(1)
                        End Select

                    Next
                    Dim myEffect As New Effectfilter
                    myEffect.Effect = eff
                    myEffect.EffectObject = myDXTGradient
                    PropertyGrid1.SelectedObject.EffectFilters.add(myEffect)
                ' MaskFilter reads Color and Enabled, the same pair of keys as Chroma, but fills a
                ' DXTMaskFilter instead.
                Case "Microsoft.MaskFilter"
                    Dim myDXTMaskFilter As New DXTMaskFilter

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("Color")
                                myDXTMaskFilter.Color = objbloc(1)
                            Case LCase("Enabled")
                                myDXTMaskFilter.Enabled = objbloc(1)
                        End Select
                    Next
                    Dim myEffect As New Effectfilter
                    myEffect.Effect = eff
                    myEffect.EffectObject = myDXTMaskFilter
                    PropertyGrid1.SelectedObject.EffectFilters.add(myEffect)
                ' Matrix reads the offsets Dx and Dy, the four M entries, FilterType and
                ' SizingMethod; each is stored as its own property.
                Case "Microsoft.Matrix"
                    Dim myDXTMatrix As New DXTMatrix

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("Dx")
                                myDXTMatrix.Dx = objbloc(1)
                            Case LCase("Enabled")
                                myDXTMatrix.Enabled = objbloc(1)
                            Case LCase("Dy")
                                myDXTMatrix.Dy = objbloc(1)
                            Case LCase("FilterType")
                                myDXTMatrix.FilterType = objbloc(1)
                            Case LCase("M11")
                                myDXTMatrix.M11 = objbloc(1)
                            Case LCase("M12")
                                myDXTMatrix.M12 = objbloc(1)
                            Case LCase("M21")
                                myDXTMatrix.M21 = objbloc(1)
                            Case LCase("M22")
                                myDXTMatrix.M22 = objbloc(1)
                            Case LCase("SizingMethod")
                                myDXTMatrix.SizingMethod = objbloc(1)
                        End Select
                    Next
                    Dim myEffect As New Effectfilter
                    myEffect.Effect = eff
                    myEffect.EffectObject = myDXTMatrix
                    PropertyGrid1.SelectedObject.EffectFilters.add(myEffect)
                ' Motion blur reads Add, Enabled, Direction and Strength; Effect keeps
                ' "Microsoft.MotionBlur".
                Case "Microsoft.MotionBlur"
                    Dim myMotionBlur As New DXTMotionBlur

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("Add")
                                myMotionBlur.Add = objbloc(1)
                            Case LCase("Enabled")
                                myMotionBlur.Enabled = objbloc(1)
                            Case LCase("Direction")
                                myMotionBlur.Direction = objbloc(1)
                            Case LCase("Strength")
                                myMotionBlur.Strength = objbloc(1)
                        End Select
                    Next
                    Dim myEffect As New Effectfilter
                    myEffect.Effect = eff
                    myEffect.EffectObject = myMotionBlur
                    PropertyGrid1.SelectedObject.EffectFilters.add(myEffect)
                ' Shadow shares the Direction and Strength keys with motion blur but has Color
                ' instead of Add, and it fills a DXTShadow.
                Case "Microsoft.Shadow"
                    Dim myDXTShadow As New DXTShadow

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("Color")
                                myDXTShadow.Color = objbloc(1)
                            Case LCase("Enabled")
                                myDXTShadow.Enabled = objbloc(1)
                            Case LCase("Strength")
                                myDXTShadow.Strength = objbloc(1)
                            Case LCase("Direction")
                                myDXTShadow.Direction = objbloc(1)
                        End Select
                    Next
                    Dim myEffect As New Effectfilter
                    myEffect.Effect = eff
                    myEffect.EffectObject = myDXTShadow
                    PropertyGrid1.SelectedObject.EffectFilters.add(myEffect)
                ' Wave reads six keys; Freq, Phase and LightStrength appear only in this branch.
                Case "Microsoft.Wave"
                    Dim myDXTWave As New DXTWave

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("Add")
                                myDXTWave.Add = objbloc(1)
                            Case LCase("Enabled")
                                myDXTWave.Enabled = objbloc(1)
                            Case LCase("Strength")
                                myDXTWave.Strength = objbloc(1)
                            Case LCase("Freq")
                                myDXTWave.Freq = objbloc(1)
                            Case LCase("Phase")
                                myDXTWave.Phase = objbloc(1)
                            Case LCase("LightStrength")
                                myDXTWave.LightStrength = objbloc(1)
                        End Select
                    Next
                    Dim myEffect As New Effectfilter
                    myEffect.Effect = eff
                    myEffect.EffectObject = myDXTWave
                    PropertyGrid1.SelectedObject.EffectFilters.add(myEffect)
                ' This name fills a DispAdditive from thirteen possible keys; Effect keeps the
                ' name exactly as written.
                Case "IntelAdditive"
                    Dim myIntel As New DispAdditive

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("Alpha")
                                myIntel.Alpha = objbloc(1)
                            Case LCase("BitmapSeed")
                                myIntel.BitmapSeed = objbloc(1)
                            Case LCase("ColorKey")
                                myIntel.ColorKey = objbloc(1)
                            Case LCase("GenerateSeed")
                                myIntel.GenerateSeed = objbloc(1)
                            Case LCase("Harmonics")
                                myIntel.Harmonics = objbloc(1)
                            Case LCase("MaskMode")
                                myIntel.MaskMode = objbloc(1)
                            Case LCase("NoiseOffset")
                                myIntel.NoiseOffset = objbloc(1)
                            Case LCase("NoiseScale")
                                myIntel.NoiseScale = objbloc(1)
                            Case LCase("ScaleT")
                                myIntel.ScaleT = objbloc(1)
                            Case LCase("ScaleX")
                                myIntel.ScaleX = objbloc(1)
                            Case LCase("ScaleY")
                                myIntel.ScaleY = objbloc(1)
                            Case LCase("TimeX")
                                myIntel.TimeX = objbloc(1)
                            Case LCase("TimeY")
                                myIntel.TimeY = objbloc(1)
                        End Select
                    Next
                    Dim myEffect As New Effectfilter
                    myEffect.Effect = eff
                    myEffect.EffectObject = myIntel
                    PropertyGrid1.SelectedObject.EffectFilters.add(myEffect)
                ' This name fills a DMGArtEffects; the variable name myIntel is reused from the
                ' branch above but is a separate local of a different type.
                Case "Microsoft.NDFXArtEffects"
                    Dim myIntel As New DMGArtEffects

                    For ii As Integer = 0 To UBound(parbloc)
                        objbloc = parbloc(ii).Split("=")
                        Select Case LCase(Trim(objbloc(0)))
                            Case LCase("Control1Value")
                                myIntel.Control1Value = objbloc(1)
                            Case LCase("Control2Value")
                                myIntel.Control2Value = objbloc(1)
                            Case LCase("Control3Value")
                                myIntel.Control3Value = objbloc(1)
                            Case LCase("Control4Value")
                                myIntel.Control4Value = objbloc(1)
                            Case LCase("Control5Value")
                                myIntel.Control5Value = objbloc(1)
                            Case LCase("Control6Value")
                                myIntel.Control6Value = objbloc(1)
                            Case LCase("Control7Value")
                                myIntel.Control7Value = objbloc(1)
                            Case LCase("Control8Value")
                                myIntel.Control8Value = objbloc(1)
                            Case LCase("Duration")
                                myIntel.Duration = objbloc(1)
                            ' EffectID also writes Control8Value, so the pair that comes later in
                            ' the list wins. "Control8Value=3, EffectID=7" leaves Control8Value at
                            ' 7, and the reverse order leaves it at 3.
                            Case LCase("EffectID")
                                myIntel.EffectID = objbloc(1)
                                myIntel.Control8Value = objbloc(1)
                            Case LCase("RGBBackColor")
                                myIntel.RGBBackColor = objbloc(1)
                            Case LCase("RGBExtraColor")
                                myIntel.RGBExtraColor = objbloc(1)
                            Case LCase("RGBForeColor")
                                myIntel.RGBForeColor = objbloc(1)
                            ' A URL containing "=" is cut at that sign: "TextureURL=t.png?a=1"
                            ' splits into three parts, and only "t.png?a" is stored.
                            Case LCase("TextureURL")
                                myIntel.TextureURL = objbloc(1)
                            Case LCase("Transparency")
                                myIntel.Transparency = objbloc(1)

                        End Select
                    Next
                    Dim myEffect As New Effectfilter
                    myEffect.Effect = eff
                    myEffect.EffectObject = myIntel
                    PropertyGrid1.SelectedObject.EffectFilters.add(myEffect)
                ' Any unrecognised filter name lands here, adds nothing, and the loop continues
                ' with the next element.
                Case Else
            End Select
        Next
    End Sub
#End Region

#End Region

End Class

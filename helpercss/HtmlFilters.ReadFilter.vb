' Reads one CSS filter value and loads it into the editor. The text is split on ")" and each
' piece's head before "(" is offered to Checkfilter; the last accepted head picks which single
' filter call is loaded. That call's name goes into ComboBox1, and its name=value arguments are
' written onto the instance behind PropertyGrid1's selected item, which is then set as the grid's
' selected object. The pieces that do not contain the chosen head are passed to Addeffects. If no
' head is accepted, the combo shows "Effects" and every piece goes to Addeffects instead.
Imports System.Drawing.Color


Partial Public Class HtmlFilters
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Value is the whole filter text, for instance "alpha(opacity=50)
    ''' progid:DXImageTransform.Microsoft.Fade(duration=2)". It is passed ByVal, so narrowing it
    ''' below to one filter call changes nothing for the caller. The method returns nothing. Its
    ''' results are ComboBox1's text, the grid's selected object and the call to Addeffects.
    ''' </summary>
    Private Sub Setfilter(ByVal Value As String)

        ' Len of an empty string or of Nothing is 0, so such input returns at once and leaves the
        ' combo and the grid as they were.
        If Len(Value) <= 0 Then Exit Sub
        Dim ret As Boolean
        ' Splitting on ")" removes every closing parenthesis, so each element reads "name(args"
        ' and keeps any separating space in front of it. Input that ends in ")" also leaves an
        ' empty last element. For "A(x) B(y)", words is {"A(x", " B(y", ""}.
        Dim words As String() = Value.Split(")"c)
        Dim f As String = Nothing
        Dim pieces() As String = Nothing
        ' f ends up as the head of the last element that Checkfilter accepts, because later
        ' matches overwrite earlier ones. An element with no "(" is checked as a whole, since
        ' Split then returns its full text as p(0). A leading space from the split stays part of
        ' the head that is checked.
        For i As Integer = 0 To UBound(words)
            Dim p() As String = Split(words(i), "(")
            If Checkfilter(p(0)) Then
                f = p(0)
                ret = True
            End If
        Next

        ' Filter keeps the elements that contain f anywhere, compared case-sensitively, in their
        ' original order. pieces(0) is therefore the first element containing f, which can be an
        ' earlier element that merely contains the same text rather than the one f came from.
        pieces = Strings.Filter(words, f)

        ' The ")" that the split removed is put back, so Value becomes one complete call such as
        ' "Fade(duration=2)". Every step below works on this single call.
        If Not pieces Is Nothing Then Value = pieces(0) + ")"

        ' ret is True exactly when the loop set f, so the name and argument parsing below always
        ' has an accepted head.
        If ret Then
            Dim tmp As String = Value
            Dim llen As Integer = 0
            ' The progid prefix, in any casing, is dropped, so the combo shows only the name after it.
            tmp = Replace(Value, "progid:DXImageTransform.", "", Compare:=CompareMethod.Text)
            ' Mid counts from 1 while IndexOf counts from 0, so a length equal to the index of "("
            ' keeps exactly the text before it. "Microsoft.Fade(duration=2)" has "(" at 14 and
            ' yields "Microsoft.Fade". A space that preceded the name in the input stays in front
            ' of it.
            tmp = Mid(tmp, 1, tmp.IndexOf("("))
            ' Only the whole name is compared, ignoring case. A name that still has a leading
            ' space or extra text is left as it is.
            If LCase(tmp) = "blendtrans" Then tmp = "Microsoft.BlendTrans"
            ComboBox1.Text = tmp
            ' Everything from here on sits in one Try with an empty Catch, including the
            ' Addeffects call for the remaining pieces. Any failure therefore ends the method
            ' silently, with ComboBox1 already set.
            Try
                llen = Len(Value)

                ' The arguments are parsed only when the first ")" is the last character, meaning
                ' Value holds a single call with nothing after it. Value as rebuilt above always
                ' meets this, because a split element contains no ")". If there is no ")" at all,
                ' IndexOf gives -1, the right side is 0 and the test fails.
                If llen = Value.IndexOf(")") + 1 Then
                    ' The start is the 0-based index of "(", plus one to step past it and one more
                    ' for Mid's 1-based counting. The length llen - (index + 2) stops just before
                    ' the final ")". For "Fade(duration=2)" (length 16, "(" at 4) this is
                    ' Mid(Value, 6, 10) = "duration=2". An empty call such as "Fade()" gives "",
                    ' which matches no key, so the grid is simply reassigned.
                    tmp = Mid(Value, Value.IndexOf("(") + 2, llen - (Value.IndexOf("(") + 2))
                    ' Each Replace makes one pass, so only one space directly before and one
                    ' directly after "=" are removed. "a  =1" becomes "a =1", and the Trim below
                    ' clears the rest of the key, but extra spaces inside a value stay. Commas
                    ' split the arguments, so a value containing a comma is cut in two.
                    Dim arr() As String = tmp.Replace(" =", "=").Replace("= ", "=").Split(",")
                    ' If no grid item is selected, reading context.Instance throws and the empty Catch
                    ' ends the method, so no further effects are listed either.
                    Dim context As System.ComponentModel.ITypeDescriptorContext = CType(Me.PropertyGrid1.SelectedGridItem, System.ComponentModel.ITypeDescriptorContext)
                    ' The branch is chosen by the short type name of the selected item's Instance,
                    ' without its namespace. An Instance of any other type matches no Case:
                    ' nothing is assigned and the grid keeps its object, but the other pieces
                    ' still reach Addeffects.
                    Select Case context.Instance.GetType.Name
                        Case "Barn"
                            Dim object1 As Barn = Nothing
                            object1 = CType(context.Instance, Barn)
                            ' Keys are compared trimmed and lower-cased, and values are assigned
                            ' with the spaces around "=" removed. Unknown keys are skipped, and a
                            ' repeated key keeps its last value. A piece with no "=" makes p(1)
                            ' throw: keys before it stay applied, but the grid is not reassigned
                            ' and further effects are not listed.
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        ' Each value is a String. Where a property's type is not
                                        ' String, it is converted on assignment, and text that
                                        ' cannot be converted throws into the empty Catch. Keys
                                        ' assigned before it stay applied.
                                        object1.Duration = p(1)
                                    Case "motion"
                                        object1.Motion = p(1)
                                    Case "orientation"
                                        object1.Orientation = p(1)
                                End Select
                            Next
                            ' This reassignment makes the grid show the object with its new
                            ' values. It runs only if every argument in the call was read without
                            ' throwing.
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "CheckerBoard"
                            Dim object1 As CheckerBoard = Nothing
                            object1 = CType(context.Instance, CheckerBoard)
                            ' For "CheckerBoard(Duration=3, SquaresX = 4)", the two Replace calls
                            ' and the split give {"Duration=3", " SquaresX=4"}. The second key
                            ' trims and lowers to "squaresx", so SquaresX receives "4" and
                            ' Direction and SquaresY keep their earlier values.
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "direction"
                                        object1.Direction = p(1)
                                    Case "squaresx"
                                        object1.SquaresX = p(1)
                                    Case "squaresy"
                                        object1.SquaresY = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "BlendTrans"
                            Dim object1 As BlendTrans = Nothing
                            object1 = CType(context.Instance, BlendTrans)
                            ' BlendTrans reads only duration. Any other key is ignored without
                            ' error, so the grid is still reassigned.
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "Blinds"
                            Dim object1 As Blinds = Nothing
                            object1 = CType(context.Instance, Blinds)
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "direction"
                                        object1.Direction = p(1)
                                    Case "bands"
                                        object1.Bands = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "Fade"
                            Dim object1 As Fade = Nothing
                            object1 = CType(context.Instance, Fade)
                            ' Any key written in mixed case still matches here, because keys are
                            ' lowered before the Select. For example, "Overlap=0.5" sets Overlap
                            ' to "0.5".
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "direction"
                                        object1.Center = p(1)
                                    Case "center"
                                        object1.Center = p(1)
                                    Case "overlap"
                                        object1.Overlap = p(1)

                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "GradientWipe"
                            Dim object1 As GradientWipe = Nothing
                            object1 = CType(context.Instance, GradientWipe)
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "motion"
                                        object1.Motion = p(1)
                                    Case "wipestyle"
                                        object1.WipeStyle = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "Gridsize"
                            Dim object1 As Gridsize = Nothing
                            object1 = CType(context.Instance, Gridsize)
                            ' Gridsize, Spiral and Zigzag read the same three keys: duration,
                            ' gridsizex and gridsizey.
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "gridsizex"
                                        object1.gridSizeX = p(1)
                                    Case "gridsizey"
                                        object1.gridSizeY = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "Inset"
                            Dim object1 As Inset = Nothing
                            object1 = CType(context.Instance, Inset)
                            ' Inset reads only duration, so any other argument leaves the object
                            ' unchanged.
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)

                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "Iris"
                            Dim object1 As Iris = Nothing
                            object1 = CType(context.Instance, Iris)
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "motion"
                                        object1.Motion = p(1)
                                    Case "irisstyle"
                                        object1.irisStyle = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "Pixelate"
                            Dim object1 As Pixelate = Nothing
                            object1 = CType(context.Instance, Pixelate)
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "maxsquare"
                                        object1.MaxSquare = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "RadialWipe"
                            Dim object1 As RadialWipe = Nothing
                            object1 = CType(context.Instance, RadialWipe)
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "wipestyle" 'style
                                        object1.WipeStyle = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "RandomBars"
                            Dim object1 As RandomBars = Nothing
                            object1 = CType(context.Instance, RandomBars)
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "orientation"
                                        object1.Orientation = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "Randomdissolve"
                            Dim object1 As Randomdissolve = Nothing
                            object1 = CType(context.Instance, Randomdissolve)
                            ' Randomdissolve, like Inset, reads only duration.
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)

                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1

                        Case "RevealTrans"
                            Dim object1 As RevealTrans = Nothing
                            object1 = CType(context.Instance, RevealTrans)
                            ' For "RevealTrans(Transition=12)" the key lowers to "transition", so
                            ' transition receives "12" and Duration keeps its earlier value.
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "transition"
                                        object1.transition = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "Slide"
                            Dim object1 As Slide = Nothing
                            object1 = CType(context.Instance, Slide)
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "bands"
                                        object1.bands = p(1)
                                    Case "slidestyle"
                                        object1.slideStyle = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "Spiral"
                            Dim object1 As Spiral = Nothing
                            object1 = CType(context.Instance, Spiral)
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "gridsizex"
                                        object1.gridSizeX = p(1)
                                    Case "gridsizey"
                                        object1.gridSizeY = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1

                        Case "Stretch"
                            Dim object1 As Stretch = Nothing
                            object1 = CType(context.Instance, Stretch)
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "stretchstyle"
                                        object1.stretchStyle = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "Strips"
                            Dim object1 As Strips = Nothing
                            object1 = CType(context.Instance, Strips)
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "motion"
                                        object1.Motion = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "Wheel"
                            Dim object1 As Wheel = Nothing
                            object1 = CType(context.Instance, Wheel)
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "spokes"
                                        object1.spokes = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "Wipe"
                            Dim object1 As Wipe = Nothing
                            object1 = CType(context.Instance, Wipe)
                            ' For "Wipe(GradientSize=0.5,WipeStyle=1)", GradientSize gets "0.5"
                            ' and WipeStyle gets "1". Motion and Duration, which are not in the
                            ' text, keep what they already held.
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "motion"
                                        object1.Motion = p(1)
                                    Case "gradientsize"
                                        object1.GradientSize = p(1)
                                    Case "wipestyle" 'style
                                        object1.WipeStyle = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "Zigzag"
                            Dim object1 As Zigzag = Nothing
                            object1 = CType(context.Instance, Zigzag)
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "gridsizex"
                                        object1.gridSizeX = p(1)
                                    Case "gridsizey"
                                        object1.gridSizeY = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "MetaCreation"
                            Dim object1 As MetaCreation = Nothing
                            object1 = CType(context.Instance, MetaCreation)
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "copyright"
                                        object1.Copyright = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "Corel"
                            Dim object1 As Corel = Nothing
                            object1 = CType(context.Instance, Corel)
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "copyright"
                                        object1.Copyright = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                        Case "CorelPanZoom"
                            Dim object1 As CorelPanZoom = Nothing
                            object1 = CType(context.Instance, CorelPanZoom)
                            ' The start and end rectangles arrive as eight separate keys. Any side
                            ' left out of the text keeps its earlier value on the object.
                            For j As Integer = 0 To UBound(arr)
                                Dim p() As String = arr(j).Split("=")
                                Select Case Trim(LCase(p(0)))
                                    Case "duration"
                                        object1.Duration = p(1)
                                    Case "copyright"
                                        object1.Copyright = p(1)
                                    Case "endbottom"
                                        object1.EndBottom = p(1)
                                    Case "endleft"
                                        object1.EndLeft = p(1)
                                    Case "endright"
                                        object1.EndRight = p(1)
                                    Case "endtop"
                                        object1.EndTop = p(1)
                                    Case "startbottom"
                                        object1.StartBottom = p(1)
                                    Case "startleft"
                                        object1.StartLeft = p(1)
                                    Case "startright"
                                        object1.StartRight = p(1)
                                    Case "starttop"
                                        object1.StartTop = p(1)
                                End Select
                            Next
                            Me.PropertyGrid1.SelectedObject = object1
                    End Select

                End If
                ' This is reached after the selected effect has been loaded, or directly when the
                ' Instance type matched no Case. It is skipped when f is empty.
                If Len(f) > 0 Then
                    ' With Include False, Filter returns the elements that do not contain f. They
                    ' are taken from the original words, not from the narrowed Value. When the
                    ' input ends in ")", the empty last element is among them, because an empty
                    ' string never contains a non-empty f. For words {"A(x", " B(y", ""} with f =
                    ' " B", the result is {"A(x", ""}.
                    pieces = Strings.Filter(words, f, False)
                    ' When the input ended in ")", Length > 1 therefore means at least one other
                    ' filter is present besides the empty tail. In the example, Addeffects gets
                    ' {"A(x", ""}, while a lone "B(y)" leaves only {""} and nothing is added.
                    ' Every element containing f is excluded here, including the one pieces(0)
                    ' came from.
                    If pieces.Length > 1 Then Addeffects(pieces)
                End If
            Catch ex As Exception

            End Try

        Else
            If Not words Is Nothing Then
                ' No head was accepted, so nothing is loaded into the grid. The combo shows
                ' "Effects" and all split elements, including any empty last one, go to Addeffects
                ' unchanged.
                ComboBox1.Text = "Effects"
                Addeffects(words)
            End If

        End If
    End Sub

End Class

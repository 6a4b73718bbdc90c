' Holds one editable string per CSS style property, each tagged with property-grid attributes
' (category, description, editor, type converter, visibility), so a designer can edit a style
' field by field. The cssText property ties these fields to the ZenledorHtmlHelper instance kept
' in _Css. Reading cssText runs Update, which pushes the fields into the helper's Style, takes the
' helper's CssText, appends the scrollbar declarations built by CssScrollbarText and strips
' undefined font-family entries. Writing cssText runs Parse, which loads the text into a fresh
' helper, copies its Style values back into the fields and pulls the scrollbar colors out of the
' raw text itself. Scrollbar colors never pass through the helper's Style, and several fields are
' overwritten only when the helper reports a value, so a Parse can leave earlier values in place.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports ZenledorHtmlHelperDoc

Public Class CssFriend

    ''' <summary>
    ''' The helper that turns individual style values into CSS text. Update writes into it and reads
    ''' from it, and Parse replaces it with a new instance on every call. Update therefore works on
    ''' whichever instance the last Parse left, or on the one created here if Parse has never run.
    ''' </summary>
    Dim _Css As ZenledorHtmlHelper = New ZenledorHtmlHelperClass
    Dim _strcolor As System.Drawing.Color
    Private busy As Boolean
    ''' <summary>
    ''' Builds the CSS text from the current field values. It writes every mapped field into
    ''' _Css.Style, reads back _Css.CssText, joins on the scrollbar text, removes "FONT-FAMILY:
    ''' undefined" fragments and empty font-family declarations, then caches the result in _cssText
    ''' and returns it. The shorthand-only and design fields (background, border, borderColor,
    ''' borderStyle, borderWidth, font, posHeight and similar) are not written here, so they never
    ''' affect the output.
    ''' </summary>
    Private Function Update() As String
        busy = True
        ' With this in effect, a style setter that throws moves on to the next statement. The
        ' rejected property then keeps whatever value the helper's style already held, and the
        ' remaining properties are still written.
        On Error Resume Next
        Dim strCssText As String
        Dim objInstr As Object
        ' IIf always evaluates both of its branches and returns Object. That is harmless here
        ' because each branch is a plain field read. Most properties follow the Len pattern, so
        ' both Nothing and "" reach the style as Nothing, and only a non-empty string is passed
        ' on.
        With _Css.Style
            ' Len of Nothing is 0, so an empty string and Nothing both give Nothing here.
            .backgroundAttachment = IIf(Len(backgroundAttachment) > 0, backgroundAttachment, Nothing)
            ' This setter runs only when the field is not Nothing, so the inner IIf always picks
            ' the field. When the field is Nothing, the style keeps the background color it
            ' already had, for example one loaded by an earlier Parse.
            If Not backgroundColor Is Nothing Then .backgroundColor = IIf(Not backgroundColor Is Nothing, backgroundColor, Nothing)
            ' Unlike the Len pattern, a Nothing field is sent as "" and an empty field passes
            ' through as "". The same holds for both background-position coordinates and for
            ' cursor.
            .backgroundImage = IIf(Not backgroundImage Is Nothing, backgroundImage, "")
            .backgroundPositionX = IIf(Not backgroundPositionX Is Nothing, backgroundPositionX, "")
            .backgroundPositionY = IIf(Not backgroundPositionY Is Nothing, backgroundPositionY, "")
            .backgroundRepeat = IIf(Len(backgroundRepeat) > 0, backgroundRepeat, Nothing)
            .borderBottomColor = IIf(Len(borderBottomColor) > 0, borderBottomColor, Nothing)
            .borderBottomStyle = IIf(Len(borderBottomStyle) > 0, borderBottomStyle, Nothing)
            .borderBottomWidth = IIf(Len(borderBottomWidth) > 0, borderBottomWidth, Nothing)
            .borderLeftColor = IIf(Len(borderLeftColor) > 0, borderLeftColor, Nothing)
            .borderLeftStyle = IIf(Len(borderLeftStyle) > 0, borderLeftStyle, Nothing)
            .borderLeftWidth = IIf(Len(borderLeftWidth) > 0, borderLeftWidth, Nothing)
            .borderRightColor = IIf(Len(borderRightColor) > 0, borderRightColor, Nothing)
            .borderRightStyle = IIf(Len(borderRightStyle) > 0, borderRightStyle, Nothing)
            .borderRightWidth = IIf(Len(borderRightWidth) > 0, borderRightWidth, Nothing)
            .borderTopColor = IIf(Len(borderTopColor) > 0, borderTopColor, Nothing)
            .borderTopStyle = IIf(Len(borderTopStyle) > 0, borderTopStyle, Nothing)
            .borderTopWidth = IIf(Len(borderTopWidth) > 0, borderTopWidth, Nothing)
            .clear = IIf(Len(clear) > 0, clear, Nothing)
            .clip = IIf(Len(clip) > 0, clip, Nothing)
            ' Or does not short-circuit, so the test is true whenever color is not Nothing,
            ' including when it is "". For color = "" the inner IIf still yields Nothing. For
            ' color = Nothing the Else branch also gives Nothing. So, as with the plain Len
            ' pattern, only a non-empty color reaches the style.
            If Not color Is Nothing Or Len(color) > 0 Then
                .color = IIf(Len(color) > 0, color, Nothing)
            Else
                .color = Nothing
            End If
            .cursor = IIf(Not cursor Is Nothing, cursor, "")
            .display = IIf(Len(display) > 0, display, Nothing)
            ' Filter is assigned only when non-Nothing. A Nothing field leaves the style's
            ' existing filter untouched rather than clearing it.
            If Not filter Is Nothing Then .filter = IIf(Not filter Is Nothing, filter, Nothing)

            ' Explicit "" and Nothing both end as Nothing on the style. The Else branch writes
            ' through _Css.Style directly, which is the same object the With block targets.
            If Not fontFamily Is Nothing Or Len(fontFamily) > 0 Then
                If fontFamily = "" Then
                    .fontFamily = Nothing
                Else
                    .fontFamily = IIf(Len(fontFamily) > 0, fontFamily, Nothing)
                End If
            Else
                _Css.Style.fontFamily = Nothing
            End If

            .fontSize = IIf(Len(fontSize) > 0, fontSize, Nothing)
            .fontStyle = IIf(Len(fontStyle) > 0, fontStyle, Nothing)
            .fontVariant = IIf(Len(fontVariant) > 0, fontVariant, Nothing)
            .fontWeight = IIf(Len(fontWeight) > 0, fontWeight, Nothing)
            ' Because of the non-short-circuit Or, this is effectively a Nothing test. An empty
            ' height is written as "", a non-empty one as given, and a Nothing height writes
            ' nothing at all, so the style's previous height survives.
            If Not height Is Nothing Or Len(height) > 0 Then
                If height = "" Then
                    .height = ""
                Else
                    .height = IIf(Not height Is Nothing, height, "")
                End If
            End If
            ' Here "" and Nothing stay distinct: "" is written as "" and Nothing as Nothing. A
            ' value such as "10px" is passed unchanged. Top and width follow the same outcome.
            If Not left Is Nothing Or Len(left) > 0 Then
                If left = "" Then
                    .left = ""
                Else
                    .left = IIf(Len(left) > 0, left, Nothing)
                End If
            Else
                .left = Nothing
            End If
            .letterSpacing = IIf(Len(letterSpacing) > 0, letterSpacing, Nothing)
            .lineHeight = IIf(Len(lineHeight) > 0, lineHeight, Nothing)
            .listStyle = IIf(Len(listStyle) > 0, listStyle, Nothing)
            .listStyleImage = IIf(Len(listStyleImage) > 0, listStyleImage, Nothing)
            .listStylePosition = IIf(Len(listStylePosition) > 0, listStylePosition, Nothing)
            .listStyleType = IIf(Len(listStyleType) > 0, listStyleType, Nothing)
            .margin = IIf(Len(margin) > 0, margin, Nothing)
            .marginBottom = IIf(Len(marginBottom) > 0, marginBottom, Nothing)
            .marginLeft = IIf(Len(marginLeft) > 0, marginLeft, Nothing)
            .marginRight = IIf(Len(marginRight) > 0, marginRight, Nothing)
            .marginTop = IIf(Len(marginTop) > 0, marginTop, Nothing)
            .overflow = IIf(Len(overflow) > 0, overflow, Nothing)
            .padding = IIf(Len(padding) > 0, padding, Nothing)
            .paddingBottom = IIf(Len(paddingBottom) > 0, paddingBottom, Nothing)
            .paddingLeft = IIf(Len(paddingLeft) > 0, paddingLeft, Nothing)
            .paddingRight = IIf(Len(paddingRight) > 0, paddingRight, Nothing)
            .paddingTop = IIf(Len(paddingTop) > 0, paddingTop, Nothing)
            .pageBreakAfter = IIf(Len(pageBreakAfter) > 0, pageBreakAfter, Nothing)
            .pageBreakBefore = IIf(Len(pageBreakBefore) > 0, pageBreakBefore, Nothing)
            .position = IIf(Len(position) > 0, position, Nothing)
            .styleFloat = IIf(Len(styleFloat) > 0, styleFloat, Nothing)
            .textAlign = IIf(Len(textAlign) > 0, textAlign, Nothing)
            .textDecoration = IIf(Len(textDecoration) > 0, textDecoration, Nothing)
            .textDecorationBlink = IIf(Len(textDecorationBlink) > 0, textDecorationBlink, Nothing)
            .textDecorationLineThrough = IIf(Len(textDecorationLineThrough) > 0, textDecorationLineThrough, Nothing)
            .textDecorationNone = IIf(Len(textDecorationNone) > 0, textDecorationNone, Nothing)
            .textDecorationOverline = IIf(Len(textDecorationOverline) > 0, textDecorationOverline, Nothing)
            .textDecorationUnderline = IIf(Len(textDecorationUnderline) > 0, textDecorationUnderline, Nothing)
            .textIndent = IIf(Len(textIndent) > 0, textIndent, Nothing)
            .textTransform = IIf(Len(textTransform) > 0, textTransform, Nothing)
            ' The result matches left: "" becomes "", Nothing becomes Nothing, and any other text
            ' is passed as is. The only difference is the simpler Nothing test.
            If Not top Is Nothing Then
                If top = "" Then
                    .top = ""
                Else
                    .top = IIf(Len(top) > 0, top, Nothing)
                End If
            Else
                .top = Nothing
            End If
            .verticalAlign = IIf(Len(verticalAlign) > 0, verticalAlign, Nothing)
            .visibility = IIf(Len(visibility) > 0, visibility, Nothing)
            .whiteSpace = IIf(Len(whiteSpace) > 0, whiteSpace, Nothing)

            If Not width Is Nothing Or Len(width) > 0 Then
                If width = "" Then
                    .width = ""
                Else
                    .width = IIf(Len(width) > 0, width, Nothing)
                End If
            Else
                .width = Nothing
            End If
            .wordSpacing = IIf(Len(wordSpacing) > 0, wordSpacing, Nothing)
            ' zIndex is held as a string here, so "0" has length 1 and is still sent to the style.
            ' Only an empty or Nothing value is dropped.
            .zIndex = IIf(Len(zIndex) > 0, zIndex, Nothing)
        End With
        ' The text is read only after every setter above has run, so it reflects the complete set
        ' of values just written.
        strCssText = _Css.CssText
        ' CssScrollbarText starts each declaration with "; ", so it can be appended straight after
        ' helper text. For example, "COLOR: red" joined with "; Scrollbar-Arrow-Color:blue" gives
        ' "COLOR: red; Scrollbar-Arrow-Color:blue".
        If Len(strCssText) > 0 Then
            strCssText = strCssText & CssScrollbarText
        Else
            ' With no helper text, the leading separator must go. For ";
            ' Scrollbar-Arrow-Color:blue" the first ";" is at position 1, and Mid takes the rest
            ' from position 2, giving " Scrollbar-Arrow-Color:blue" with its leading space. If
            ' there are no scrollbar colors, InStr returns 0 and the text stays empty. The result
            ' is held in an Object, so the comparison is late bound.
            objInstr = InStr(1, CssScrollbarText, ";")
            If objInstr > 0 Then strCssText = strCssText & Mid(CssScrollbarText, objInstr + 1, Len(CssScrollbarText) - objInstr)
        End If
        ' The three passes remove, in turn, the declaration together with its semicolon, then the
        ' form followed by a line break (the break itself is kept), then any remaining bare
        ' occurrence, such as one at the very end of the text. The order matters: removing the
        ' bare text first would leave a stray semicolon behind.
        If InStr(1, strCssText, "FONT-FAMILY: undefined;") > 0 Then
            strCssText = Replace(strCssText, "FONT-FAMILY: undefined;", "")
        End If
        If InStr(1, strCssText, "FONT-FAMILY: undefined" & vbCrLf) > 0 Then
            strCssText = Replace(strCssText, "FONT-FAMILY: undefined", "")
        End If
        If InStr(1, strCssText, "FONT-FAMILY: undefined") > 0 Then
            strCssText = Replace(strCssText, "FONT-FAMILY: undefined", "")
        End If
        ' This last replace drops an empty font-family declaration. The cleaned text is cached in
        ' _cssText, the same field Parse fills.
        _cssText = Replace(strCssText, "FONT-FAMILY: ;", "")
        Return _cssText
        busy = False
    End Function


    ''' <summary>
    ''' Loads CSS text into the fields. It hands the text to a brand-new helper and reads each Style
    ''' property back with CStr. It then re-reads the helper's own cssText and scans it by hand for
    ''' scrollbar declarations, which are matched on the upper-cased text.
    ''' </summary>
    Private Sub Parse(ByVal value As String)
        Dim ScrollbarCss() As String
        Dim i As Integer
        busy = True


        ' A fresh helper makes sure no style values written by an earlier Update leak into the
        ' parsed result.
        _Css = New ZenledorHtmlHelperClass

        _Css.CssText = value

        With _Css.Style
            ' Unguarded fields like this one are always overwritten. A property missing from the
            ' new text therefore replaces the field's old value with whatever the helper reports
            ' for it.
            backgroundAttachment = CStr(.backgroundAttachment)
            ' Guarded fields are overwritten only when the helper reports a non-Nothing value, so
            ' the old value stays if the style has none. The same applies to backgroundImage,
            ' filter, fontFamily, height, left, top and width.
            If Not .backgroundColor Is Nothing Then backgroundColor = CStr(.backgroundColor)
            If Not .backgroundImage Is Nothing Then backgroundImage = CStr(.backgroundImage)
            backgroundPositionX = CStr(.backgroundPositionX)
            backgroundPositionY = CStr(.backgroundPositionY)
            backgroundRepeat = CStr(.backgroundRepeat)

            borderBottomColor = CStr(.borderBottomColor)
            borderBottomStyle = CStr(.borderBottomStyle)
            borderBottomWidth = CStr(.borderBottomWidth)
            ' The combined border color, style and width are read here, but Update writes only the
            ' per-side values. Changing these three fields in the grid does not alter the
            ' generated text.
            borderColor = CStr(.borderColor)
            borderLeftColor = CStr(.borderLeftColor)
            borderLeftStyle = CStr(.borderLeftStyle)
            borderLeftWidth = CStr(.borderLeftWidth)
            borderRightColor = CStr(.borderRightColor)
            borderRightStyle = CStr(.borderRightStyle)
            borderRightWidth = CStr(.borderRightWidth)
            borderStyle = CStr(.borderStyle)
            borderTopColor = CStr(.borderTopColor)
            borderTopStyle = CStr(.borderTopStyle)
            borderTopWidth = CStr(.borderTopWidth)
            borderWidth = CStr(.borderWidth)

            clear = CStr(.clear)
            clip = CStr(.clip)
            color = CStr(.color)
            cursor = CStr(.cursor)
            display = CStr(.display)
            If Not .filter Is Nothing Then filter = CStr(.filter)
            If Not .fontFamily Is Nothing Then fontFamily = CStr(.fontFamily)
            fontSize = CStr(.fontSize)
            fontStyle = CStr(.fontStyle)
            fontVariant = CStr(.fontVariant)
            fontWeight = CStr(.fontWeight)
            If Not .height Is Nothing Then height = CStr(.height)
            If Not .left Is Nothing Then left = CStr(.left)
            letterSpacing = CStr(.letterSpacing)
            lineHeight = CStr(.lineHeight)
            listStyle = CStr(.listStyle)
            listStyleImage = CStr(.listStyleImage)
            listStylePosition = CStr(.listStylePosition)
            listStyleType = CStr(.listStyleType)
            margin = CStr(.margin)
            marginBottom = CStr(.marginBottom)
            marginLeft = CStr(.marginLeft)
            marginRight = CStr(.marginRight)
            marginTop = CStr(.marginTop)
            overflow = CStr(.overflow)
            padding = CStr(.padding)
            paddingBottom = CStr(.paddingBottom)
            paddingLeft = CStr(.paddingLeft)
            paddingRight = CStr(.paddingRight)
            paddingTop = CStr(.paddingTop)
            pageBreakAfter = CStr(.pageBreakAfter)
            pageBreakBefore = CStr(.pageBreakBefore)
            ' Position is taken only when the helper reports a non-empty value; otherwise the
            ' field keeps its previous content.
            If Len(.position) > 0 Then position = CStr(.position)
            styleFloat = CStr(.styleFloat)
            textAlign = CStr(.textAlign)
            ' The whole text-decoration group is copied only when textDecoration itself is
            ' non-empty. With no decoration in the text, all six fields keep their earlier values.
            If Len(.textDecoration) > 0 Then
                textDecoration = CStr(.textDecoration)
                textDecorationBlink = CStr(.textDecorationBlink)
                textDecorationLineThrough = CStr(.textDecorationLineThrough)
                textDecorationNone = CStr(.textDecorationNone)
                textDecorationOverline = CStr(.textDecorationOverline)
                textDecorationUnderline = CStr(.textDecorationUnderline)
            End If
            textIndent = CStr(.textIndent)
            textTransform = CStr(.textTransform)

            If Not .top Is Nothing Then top = CStr(.top)
            verticalAlign = CStr(.verticalAlign)
            visibility = CStr(.visibility)
            whiteSpace = CStr(.whiteSpace)
            If Not .width Is Nothing Then width = CStr(.width)
            wordSpacing = CStr(.wordSpacing)
            ' A z-index of zero leaves the field unchanged. Any other number is stored as its
            ' string form, for example 5 becomes "5".
            If Not .zIndex = 0 Then zIndex = CStr(.zIndex)
            ' The helper's full text is kept as the scan source for scrollbar colors. The style
            ' text is then cleared on the helper, and that helper is the instance the next Update
            ' writes into.
            _cssText = CStr(.cssText)
            .cssText = Nothing
        End With
        ' Upper-casing makes the prefix matches below independent of how the input was cased. As a
        ' side effect, the stored scrollbar colors come out upper case too.
        ScrollbarCss = Split(UCase(_cssText), ";")
        ' Only the pieces containing "SCROLLBAR" are kept. For "COLOR: red; scrollbar-face-color:
        ' #fff" the split gives "COLOR: RED" and " SCROLLBAR-FACE-COLOR: #FFF", and only the
        ' second survives. If nothing matches, UBound is -1 and the loop does not run.
        ScrollbarCss = Strings.Filter(ScrollbarCss, "SCROLLBAR", True)
        ' Any exception inside the scan is swallowed. Scrollbar fields assigned before the failure
        ' keep their new values, and the rest keep their old ones.
        Try
            For i = 0 To UBound(ScrollbarCss)
                ' Removing the prefix and trimming leaves the bare value. " SCROLLBAR-ARROW-COLOR:
                ' #FFF" becomes "#FFF".
                If ScrollbarCss(i).Contains("SCROLLBAR-ARROW-COLOR:") Then Me.scrollbarArrowColor = Trim(Replace(ScrollbarCss(i), "SCROLLBAR-ARROW-COLOR:", ""))
                If ScrollbarCss(i).Contains("SCROLLBAR-FACE-COLOR:") Then Me.scrollbarFaceColor = Trim(Replace(ScrollbarCss(i), "SCROLLBAR-FACE-COLOR:", ""))
                If ScrollbarCss(i).Contains("SCROLLBAR-BASE-COLOR:") Then Me.scrollbarBaseColor = Trim(Replace(ScrollbarCss(i), "SCROLLBAR-BASE-COLOR:", ""))
                If ScrollbarCss(i).Contains("SCROLLBAR-HIGHLIGHT-COLOR:") Then Me.scrollbarHighlightColor = Trim(Replace(ScrollbarCss(i), "SCROLLBAR-HIGHLIGHT-COLOR:", ""))
                If ScrollbarCss(i).Contains("SCROLLBAR-SHADOW-COLOR:") Then Me.scrollbarShadowColor = Trim(Replace(ScrollbarCss(i), "SCROLLBAR-SHADOW-COLOR:", ""))
                ' Both the hyphenated and the joined spellings are accepted for dark shadow and
                ' for 3D light. The joined forms are the ones CssScrollbarText writes, so text
                ' produced by Update parses back into the same fields.
                If ScrollbarCss(i).Contains("SCROLLBAR-DARK-SHADOW-COLOR:") Then Me.scrollbarDarkShadowColor = Trim(Replace(UCase(ScrollbarCss(i)), "SCROLLBAR-DARK-SHADOW-COLOR:", ""))
                If ScrollbarCss(i).Contains("SCROLLBAR-DARKSHADOW-COLOR:") Then Me.scrollbarDarkShadowColor = Trim(Replace(UCase(ScrollbarCss(i)), "SCROLLBAR-DARKSHADOW-COLOR:", ""))
                If ScrollbarCss(i).Contains("SCROLLBAR-TRACK-COLOR:") Then Me.scrollbarTrackColor = Trim(Replace(ScrollbarCss(i), "SCROLLBAR-TRACK-COLOR:", ""))
                If ScrollbarCss(i).Contains("SCROLLBAR-3D-LIGHT-COLOR:") Then Me.scrollbar3dLightColor = Trim(Replace(ScrollbarCss(i), "SCROLLBAR-3D-LIGHT-COLOR:", ""))
                If ScrollbarCss(i).Contains("SCROLLBAR-3DLIGHT-COLOR:") Then Me.scrollbar3dLightColor = Trim(Replace(ScrollbarCss(i), "SCROLLBAR-3DLIGHT-COLOR:", ""))
            Next i
        Catch ex As Exception

        End Try
        busy = False
    End Sub
#Region "Background "

    ''' <summary>
    ''' Hidden from the property grid and not touched by Update or Parse; its value is only stored.
    ''' </summary>
    <Category("Background"), Browsable(False)> Public Property [background]() As String
        Get
            Return _background
        End Get
        Set(ByVal value As String)
            _background = value
        End Set
    End Property

    ''' <summary>
    ''' An empty value entered in the grid is treated like Nothing by Update, so the attachment is
    ''' then left out of the helper's style.
    ''' </summary>
    <Category("Background"), TypeConverter(GetType(UIFellesEditor)), DefaultValue(""), Description("The background image is attached to the object within the document")> Public Property backgroundAttachment() As String
        Get
            Return _backgroundAttachment
        End Get
        Set(ByVal value As String)
            _backgroundAttachment = value
        End Set
    End Property

    ''' <summary>
    ''' Update pushes this only when it is not Nothing, and Parse overwrites it only when the parsed
    ''' style has one. Setting it to Nothing therefore does not remove an existing background color.
    ''' </summary>
    <Description("The color behind the content of the object"), Editor(GetType(UIWebcolorEditor), GetType(UITypeEditor)), Category("Background")> Public Property backgroundColor() As String
        Get
            Return _backgroundColor
        End Get
        Set(ByVal value As String)
            _backgroundColor = value
        End Set
    End Property

    ''' <summary>
    ''' Edited through an image picker in the grid. Update sends Nothing as "" rather than Nothing.
    ''' </summary>
    <Description("The background image of the object"), Category("Background"), Editor(GetType(UIBackgroundImageEditor), GetType(UITypeEditor))> Public Property backgroundImage() As String
        Get
            Return _backgroundImage
        End Get
        Set(ByVal value As String)
            _backgroundImage = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden and unused by Update and Parse. The position travels only through the separate X and
    ''' Y properties.
    ''' </summary>
    <Browsable(False), DefaultValue(""), Category("Background"), TypeConverter(GetType(UIFellesEditor)), Description("The position of the background of the object")> Public Property backgroundPosition() As String
        Get
            Return _backgroundPosition
        End Get
        Set(ByVal value As String)
            _backgroundPosition = value
        End Set
    End Property

    <Category("Background"), Description("The x-coordinate of the IHTMLStyle::backgroundPosition property")> Public Property backgroundPositionX() As String
        Get
            Return _backgroundPositionX
        End Get
        Set(ByVal value As String)
            _backgroundPositionX = value
        End Set
    End Property

    <Category("Background"), Description("The y-coordinate of the IHTMLStyle::backgroundPosition property")> Public Property backgroundPositionY() As String
        Get
            Return _backgroundPositionY
        End Get
        Set(ByVal value As String)
            _backgroundPositionY = value
        End Set
    End Property

    <Description("The backgroundImage property of the object is tiled"), DefaultValue(""), Category("Background"), TypeConverter(GetType(UIFellesEditor))> Public Property backgroundRepeat() As String
        Get
            Return _backgroundRepeat
        End Get
        Set(ByVal value As String)
            _backgroundRepeat = value
        End Set
    End Property

#End Region
#Region "Border"

    ''' <summary>
    ''' Offers a custom border editor in the grid. Its value is neither written into the generated
    ''' CSS nor set by Parse.
    ''' </summary>
    <Editor(GetType(UIBorderDesignEditor), GetType(UITypeEditor)), Browsable(True), Category("Border")> Public Property BorderADesign() As String
        Get
            Return _borderDesign
        End Get
        Set(ByVal value As String)
            _borderDesign = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other hidden border shorthands (bottom, left, right, top), this only stores a
    ''' value; Update and Parse never use it.
    ''' </summary>
    <Category("Border"), Browsable(False)> Public Property border() As String
        Get
            Return _border
        End Get
        Set(ByVal value As String)
            _border = value
        End Set
    End Property

    <Category("Border"), Browsable(False)> Public Property borderBottom() As String
        Get
            Return _borderBottom
        End Get
        Set(ByVal value As String)
            _borderBottom = value
        End Set
    End Property

    ''' <summary>
    ''' Each side has its own color, style and width properties, and Update writes all twelve of
    ''' them individually.
    ''' </summary>
    <Description("the color of the bottom border of the object"), Category("Border"), Editor(GetType(UIWebcolorEditor), GetType(UITypeEditor))> Public Property borderBottomColor() As String
        Get
            Return _borderBottomColor
        End Get
        Set(ByVal value As String)
            _borderBottomColor = value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue("") lets the property grid treat an empty string as the unchanged state and
    ''' reset the property back to "".
    ''' </summary>
    <Description("The style of the bottom border of the object"), DefaultValue(""), Category("Border"), TypeConverter(GetType(UIFellesEditor))> Public Property borderBottomStyle() As String
        Get
            Return _borderBottomStyle
        End Get
        Set(ByVal value As String)
            _borderBottomStyle = value
        End Set
    End Property

    <Category("Border"), Description("The width of the bottom border of the object")> Public Property borderBottomWidth() As String
        Get
            Return _borderBottomWidth
        End Get
        Set(ByVal value As String)
            _borderBottomWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Filled by Parse from the combined border color, but never written back by Update.
    ''' </summary>
    <Browsable(False), Category("Border")> Public Property borderColor() As String
        Get
            Return _borderColor
        End Get
        Set(ByVal value As String)
            _borderColor = value
        End Set
    End Property

    <Browsable(False), Category("Border")> Public Property borderLeft() As String
        Get
            Return _borderLeft
        End Get
        Set(ByVal value As String)
            _borderLeft = value
        End Set
    End Property

    <Description("The color of the left border of the object"), Editor(GetType(UIWebcolorEditor), GetType(UITypeEditor)), Category("Border")> Public Property borderLeftColor() As String
        Get
            Return _borderLeftColor
        End Get
        Set(ByVal value As String)
            _borderLeftColor = value
        End Set
    End Property

    <Category("Border"), Description("The style of the left border of the object"), DefaultValue(""), TypeConverter(GetType(UIFellesEditor))> Public Property borderLeftStyle() As String
        Get
            Return _borderLeftStyle
        End Get
        Set(ByVal value As String)
            _borderLeftStyle = value
        End Set
    End Property

    <Description("The width of the left border of the object"), Category("Border")> Public Property borderLeftWidth() As String
        Get
            Return _borderLeftWidth
        End Get
        Set(ByVal value As String)
            _borderLeftWidth = value
        End Set
    End Property

    <Browsable(False), Category("Border")> Public Property borderRight() As String
        Get
            Return _borderRight
        End Get
        Set(ByVal value As String)
            _borderRight = value
        End Set
    End Property

    <Editor(GetType(UIWebcolorEditor), GetType(UITypeEditor)), Category("Border"), Description("The color of the right border of the object")> Public Property borderRightColor() As String
        Get
            Return _borderRightColor
        End Get
        Set(ByVal value As String)
            _borderRightColor = value
        End Set
    End Property

    <TypeConverter(GetType(UIFellesEditor)), Description("The style of the left, right, top, and bottom borders of the object"), DefaultValue(""), Category("Border")> Public Property borderRightStyle() As String
        Get
            Return _borderRightStyle
        End Get
        Set(ByVal value As String)
            _borderRightStyle = value
        End Set
    End Property

    <Category("Border"), Description("The width of the right border of the object")> Public Property borderRightWidth() As String
        Get
            Return _borderRightWidth
        End Get
        Set(ByVal value As String)
            _borderRightWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Filled by Parse, not sent to the helper by Update, and hidden from the grid.
    ''' </summary>
    <Category("Border"), Browsable(False)> Public Property borderStyle() As String
        Get
            Return _borderStyle
        End Get
        Set(ByVal value As String)
            _borderStyle = value
        End Set
    End Property

    <Browsable(False), Category("Border")> Public Property borderTop() As String
        Get
            Return _borderTop
        End Get
        Set(ByVal value As String)
            _borderTop = value
        End Set
    End Property

#End Region

    <Category("Border"), Editor(GetType(UIWebcolorEditor), GetType(UITypeEditor)), Description("The color of the top border of the object")> Public Property borderTopColor() As String
        Get
            Return _borderTopColor
        End Get
        Set(ByVal value As String)
            _borderTopColor = value
        End Set
    End Property

    <Description("The style of the top border of the object"), DefaultValue(""), Category("Border"), TypeConverter(GetType(UIFellesEditor))> Public Property borderTopStyle() As String
        Get
            Return _borderTopStyle
        End Get
        Set(ByVal value As String)
            _borderTopStyle = value
        End Set
    End Property

    <Description("The width of the top border of the object"), Category("Border")> Public Property borderTopWidth() As String
        Get
            Return _borderTopWidth
        End Get
        Set(ByVal value As String)
            _borderTopWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Same round trip as borderColor: read on Parse, ignored on Update.
    ''' </summary>
    <Category("Border"), Browsable(False)> Public Property borderWidth() As String
        Get
            Return _borderWidth
        End Get
        Set(ByVal value As String)
            _borderWidth = value
        End Set
    End Property
#Region "CSS2 positioning "

    ''' <summary>
    ''' Uses the plain Len pattern in Update: an empty string drops the declaration.
    ''' </summary>
    <Description("The object allows floating objects on its left side, right side, or both, so that the next text displays past the floating objects"), TypeConverter(GetType(UIFellesEditor)), Category("Layout"), DefaultValue("")> Public Property clear() As String
        Get
            Return _clear
        End Get
        Set(ByVal value As String)
            _clear = value
        End Set
    End Property

    <Category("Layout"), TypeConverter(GetType(UIFellesEditor)), Description("Sets which part of a positioned object is visible"), DefaultValue("")> Public Property clip() As String
        Get
            Return _clip
        End Get
        Set(ByVal value As String)
            _clip = value
        End Set
    End Property

    ''' <summary>
    ''' Only a non-empty color reaches the helper. An empty one clears the style's color, because
    ''' Update writes Nothing in both the empty and the Nothing case.
    ''' </summary>
    <Description("The color of the text of the object"), Editor(GetType(UIWebcolorEditor), GetType(UITypeEditor)), Category("Font")> Public Property color() As String
        Get
            Return _color
        End Get
        Set(ByVal value As String)
            _color = value
        End Set
    End Property

    ''' <summary>
    ''' Every read rebuilds the text through Update, so it always reflects the current fields. Every
    ''' write runs Parse, which replaces the helper and may overwrite many fields. Hidden from the
    ''' grid, so designers edit the parts rather than the whole text.
    ''' </summary>
    <Browsable(False)> Public Property cssText() As String
        Get
            Return Update()
        End Get
        Set(ByVal value As String)
            Parse(value)
        End Set
    End Property

    ''' <summary>
    ''' Update sends Nothing as "", not Nothing, to the helper.
    ''' </summary>
    <DefaultValue(""), TypeConverter(GetType(UIFellesEditor)), Description("The type of cursor to display as the mouse pointer moves over the object"), Category("Layout")> Public Property cursor() As String
        Get
            Return _cursor
        End Get
        Set(ByVal value As String)
            _cursor = value
        End Set
    End Property

    ''' <summary>
    ''' A dedicated editor supplies the choices in the grid; Update still applies the plain Len
    ''' rule.
    ''' </summary>
    <Description("Whether the object is rendered"), Category("Layout"), DefaultValue(""), TypeConverter(GetType(UIDisplayEditor))> Public Property display() As String
        Get
            Return _display
        End Get
        Set(ByVal value As String)
            _display = value
        End Set
    End Property

#Region "CssFac  undefined???? fontFamily"

    ''' <summary>
    ''' Only non-Nothing values are pushed by Update or pulled by Parse, so an existing filter
    ''' survives both when the field is Nothing.
    ''' </summary>
    <Description("The filter or collection of filters applied to the object"), Editor(GetType(UIFilterEditor), GetType(UITypeEditor)), Category("Filters")> Public Property filter() As String
        Get
            Return _filter
        End Get
        Set(ByVal value As String)
            _filter = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden and never used by Update or Parse; only fontFamily carries the font name.
    ''' </summary>
    <Category("Font"), Browsable(False)> Public Property font() As String
        Get
            Return _font
        End Get
        Set(ByVal value As String)
            _font = value
        End Set
    End Property

    ''' <summary>
    ''' An empty or Nothing family is sent as Nothing. Any "FONT-FAMILY: undefined" text that still
    ''' appears in the helper output is stripped in Update.
    ''' </summary>
    <Category("Font"), Editor(GetType(UIFontEditor), GetType(UITypeEditor)), Description("The name of the font used for text in the object")> Public Property fontFamily() As String
        Get
            Return _fontFamily
        End Get
        Set(ByVal value As String)
            _fontFamily = value
        End Set
    End Property
#End Region

    <DefaultValue(""), Description("The font size used for text in the object"), Category("Font"), TypeConverter(GetType(UIFellesEditor))> Public Property fontSize() As String
        Get
            Return _fontSize
        End Get
        Set(ByVal value As String)
            _fontSize = value
        End Set
    End Property

    <Category("Font"), TypeConverter(GetType(UIFellesEditor)), Description("The font style of the object as italic, normal, or oblique"), DefaultValue("")> Public Property fontStyle() As String
        Get
            Return _fontStyle
        End Get
        Set(ByVal value As String)
            _fontStyle = value
        End Set
    End Property

    <TypeConverter(GetType(UIFellesEditor)), Description("Whether the text of the object is in small capital letters"), DefaultValue(""), Category("Font")> Public Property fontVariant() As String
        Get
            Return _fontVariant
        End Get
        Set(ByVal value As String)
            _fontVariant = value
        End Set
    End Property

    <Category("Font"), DefaultValue(""), TypeConverter(GetType(UIFellesEditor)), Description("The weight of the font of the object")> Public Property fontWeight() As String
        Get
            Return _fontWeight
        End Get
        Set(ByVal value As String)
            _fontWeight = value
        End Set
    End Property

    ''' <summary>
    ''' A Nothing height is not written at all, so the helper keeps its previous height. An empty
    ''' string is written as "".
    ''' </summary>
    <Description("The height of the object"), Category("Position")> Public Property height() As String
        Get
            Return _height
        End Get
        Set(ByVal value As String)
            _height = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike most properties, "" is sent to the helper as "" while Nothing is sent as Nothing.
    ''' </summary>
    <Category("Position")> _
    <Description("The position of the object relative to the left edge of the next positioned object in the document hierarchy")> _
    Public Property left() As String
        Get
            Return _left
        End Get
        Set(ByVal value As String)
            _left = value
        End Set
    End Property

    <Description("The amount of additional space between letters in the object"), Category("Text")> Public Property letterSpacing() As String
        Get
            Return _letterSpacing
        End Get
        Set(ByVal value As String)
            _letterSpacing = value
        End Set
    End Property

    <Category("Text"), Description("The distance between lines in the object")> Public Property lineHeight() As String
        Get
            Return _lineHeight
        End Get
        Set(ByVal value As String)
            _lineHeight = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden in the grid, yet Update still sends it and Parse still fills it, so a value set from
    ''' code or loaded from text is kept.
    ''' </summary>
    <Description("Select Border style from the list"), Browsable(False), DefaultValue(""), Category("List"), TypeConverter(GetType(UIFellesEditor))> Public Property listStyle() As String
        Get
            Return _listStyle
        End Get
        Set(ByVal value As String)
            _listStyle = value
        End Set
    End Property

    <Editor(GetType(UIBackgroundImageEditor), GetType(UITypeEditor)), Description("The list-style-image property replaces the list-item marker with an image"), Category("List")> Public Property listStyleImage() As String
        Get
            Return _listStyleImage
        End Get
        Set(ByVal value As String)
            _listStyleImage = value
        End Set
    End Property

    <Category("List"), Description("A variable that indicates how the list-item marker is drawn relative to the content of the object"), DefaultValue(""), TypeConverter(GetType(UIFellesEditor))> Public Property listStylePosition() As String
        Get
            Return _listStylePosition
        End Get
        Set(ByVal value As String)
            _listStylePosition = value
        End Set
    End Property

    <TypeConverter(GetType(UIFellesEditor)), DefaultValue(""), Category("List"), Description("The predefined type of the line-item marker for the object")> Public Property listStyleType() As String
        Get
            Return _listStyleType
        End Get
        Set(ByVal value As String)
            _listStyleType = value
        End Set
    End Property

#Region "csstype Margin"
    ''' <summary>
    ''' Hidden, but Update writes this shorthand before the four individual margins, so any
    ''' non-empty side value is applied after it.
    ''' </summary>
    <Category("Margin"), Browsable(False)> Public Property margin() As String
        Get
            Return _margin
        End Get
        Set(ByVal value As String)
            _margin = value
        End Set
    End Property

    <Description("The height of the bottom margin of the object"), Category("Margin")> Public Property marginBottom() As String
        Get
            Return _marginBottom
        End Get
        Set(ByVal value As String)
            _marginBottom = value
        End Set
    End Property

    <Description("The width of the left margin of the object"), Category("Margin")> Public Property marginLeft() As String
        Get
            Return _marginLeft
        End Get
        Set(ByVal value As String)
            _marginLeft = value
        End Set
    End Property

    <Category("Margin"), Description("The width of the right margin of the object")> Public Property marginRight() As String
        Get
            Return _marginRight
        End Get
        Set(ByVal value As String)
            _marginRight = value
        End Set
    End Property

    <Category("Margin"), Description("The height of the top margin of the object")> Public Property marginTop() As String
        Get
            Return _marginTop
        End Get
        Set(ByVal value As String)
            _marginTop = value
        End Set
    End Property
#End Region


    <Category("Layout"), TypeConverter(GetType(UIFellesEditor)), DefaultValue(""), Description("Indicating how to manage the content of the object when the content exceeds the height or width of the object")> Public Property overflow() As String
        Get
            Return _overflow
        End Get
        Set(ByVal value As String)
            _overflow = value
        End Set
    End Property

#Region "Padding"
    ''' <summary>
    ''' Handled like margin: the hidden shorthand is written before the four sides, and Parse fills
    ''' all five.
    ''' </summary>
    <Browsable(False), Category("Padding")> Public Property padding() As String
        Get
            Return _padding
        End Get
        Set(ByVal value As String)
            _padding = value
        End Set
    End Property

    <Description("The amount of space to insert between the bottom border of the object and the content"), Category("Padding")> Public Property paddingBottom() As String
        Get
            Return _paddingBottom
        End Get
        Set(ByVal value As String)
            _paddingBottom = value
        End Set
    End Property

    <Description("The amount of space to insert between the Left border of the object and the content"), Category("Padding")> Public Property paddingLeft() As String
        Get
            Return _paddingLeft
        End Get
        Set(ByVal value As String)
            _paddingLeft = value
        End Set
    End Property

    <Description("The amount of space to insert between the Right border of the object and the content"), Category("Padding")> Public Property paddingRight() As String
        Get
            Return _paddingRight
        End Get
        Set(ByVal value As String)
            _paddingRight = value
        End Set
    End Property

    <Description("The amount of space to insert between the top border of the object and the content"), Category("Padding")> Public Property paddingTop() As String
        Get
            Return _paddingTop
        End Get
        Set(ByVal value As String)
            _paddingTop = value
        End Set
    End Property

#End Region

    <TypeConverter(GetType(UIFellesEditor)), Description("Indicating whether a page break occurs after the objec"), Category("Text"), DefaultValue("")> Public Property pageBreakAfter() As String
        Get
            Return _pageBreakAfter
        End Get
        Set(ByVal value As String)
            _pageBreakAfter = value
        End Set
    End Property

    <Category("Text"), TypeConverter(GetType(UIFellesEditor)), DefaultValue(""), Description("Indicating whether a page break occurs before the object")> Public Property pageBreakBefore() As String
        Get
            Return _pageBreakBefore
        End Get
        Set(ByVal value As String)
            _pageBreakBefore = value
        End Set
    End Property

    ''' <summary>
    ''' This and the other pos* properties are hidden and neither written by Update nor set by
    ''' Parse.
    ''' </summary>
    <Browsable(False), Category("Position")> Public Property posHeight() As String
        Get
            Return _posHeight
        End Get
        Set(ByVal value As String)
            _posHeight = value
        End Set
    End Property

    ''' <summary>
    ''' Parse overwrites this only when the parsed style reports a non-empty position.
    ''' </summary>
    <DefaultValue(""), Category("Position"), Description("Positioning used for the object"), TypeConverter(GetType(UIFellesEditor))> Public Property position() As String
        Get
            Return _position
        End Get
        Set(ByVal value As String)
            _position = value
        End Set
    End Property

    <Category("Position"), Browsable(False)> Public Property posLeft() As String
        Get
            Return _posLeft
        End Get
        Set(ByVal value As String)
            _posLeft = value
        End Set
    End Property

    <Browsable(False), Category("Position")> Public Property posTop() As String
        Get
            Return _posTop
        End Get
        Set(ByVal value As String)
            _posTop = value
        End Set
    End Property

    <Category("Position"), Browsable(False)> Public Property posWidth() As String
        Get
            Return _posWidth
        End Get
        Set(ByVal value As String)
            _posWidth = value
        End Set
    End Property

    <Category("Layout"), Description("Which side of the object the text will flow"), DefaultValue(""), TypeConverter(GetType(UIFellesEditor))> Public Property styleFloat() As String
        Get
            Return _styleFloat
        End Get
        Set(ByVal value As String)
            _styleFloat = value
        End Set
    End Property
#Region "TextAliasFac"
    <DefaultValue("")> _
    <Description("The text in the object is left-aligned, right-aligned, centered, or justified")> _
    <TypeConverter(GetType(UIFellesEditor))> _
    <Category("Text")> _
    Public Property textAlign() As String
        Get
            Return _textAlign
        End Get
        Set(ByVal value As String)
            _textAlign = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Parse copies this and the five hidden decoration flags only as a group, when this value is
    ''' non-empty.
    ''' </summary>
    <Description("Indicates whether the text in the object has blink, line-through, overline, or underline decorations"), TypeConverter(GetType(UIFellesEditor)), DefaultValue(""), Category("Text")> Public Property textDecoration() As String
        Get
            Return _textDecoration
        End Get
        Set(ByVal value As String)
            _textDecoration = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the grid, but still sent to the helper by Update whenever it is non-empty.
    ''' </summary>
    <Category("Text"), Browsable(False)> Public Property textDecorationBlink() As String
        Get
            Return _textDecorationBlink
        End Get
        Set(ByVal value As String)
            _textDecorationBlink = value
        End Set
    End Property

    <Browsable(False), Category("Text")> Public Property textDecorationLineThrough() As String
        Get
            Return _textDecorationLineThrough
        End Get
        Set(ByVal value As String)
            _textDecorationLineThrough = value
        End Set
    End Property

    <Category("Text"), Browsable(False)> Public Property textDecorationNone() As String
        Get
            Return _textDecorationNone
        End Get
        Set(ByVal value As String)
            _textDecorationNone = value
        End Set
    End Property

    <Category("Text"), Browsable(False)> Public Property textDecorationOverline() As String
        Get
            Return _textDecorationOverline
        End Get
        Set(ByVal value As String)
            _textDecorationOverline = value
        End Set
    End Property

    <Category("Text"), Browsable(False)> Public Property textDecorationUnderline() As String
        Get
            Return _textDecorationUnderline
        End Get
        Set(ByVal value As String)
            _textDecorationUnderline = value
        End Set
    End Property

    <Description("Indentation of the first line of text in the object"), Category("Text")> Public Property textIndent() As String
        Get
            Return _textIndent
        End Get
        Set(ByVal value As String)
            _textIndent = value
        End Set
    End Property

    <DefaultValue(""), Category("Text"), TypeConverter(GetType(UIFellesEditor)), Description("Rendering of the text in the object")> Public Property textTransform() As String
        Get
            Return _textTransform
        End Get
        Set(ByVal value As String)
            _textTransform = value
        End Set
    End Property

    ''' <summary>
    ''' Handled like left: "" is sent as "", Nothing as Nothing, and Parse sets it only from a
    ''' non-Nothing style value.
    ''' </summary>
    <Description("Position of the object relative to the top of the next positioned object in the document hierarchy")> _
    <Category("Position")> _
    Public Property top() As String
        Get
            Return _top
        End Get
        Set(ByVal value As String)
            _top = value
        End Set
    End Property

    <Description("Vertical alignment of the object")> _
    <TypeConverter(GetType(UIFellesEditor))> _
    <Category("Text")> _
    <DefaultValue("")> _
    Public Property verticalAlign() As String
        Get
            Return _verticalAlign
        End Get
        Set(ByVal value As String)
            _verticalAlign = value
        End Set
    End Property

    ''' <summary>
    ''' Uses its own editor type in the grid; Update applies the plain Len rule.
    ''' </summary>
    <Editor(GetType(VisebiletyEditor), GetType(UITypeEditor)), Description("Hide or show Object"), Category("Layout")> Public Property visibility() As String
        Get
            Return _visibility
        End Get
        Set(ByVal value As String)
            _visibility = value
        End Set
    End Property

    <Category("Text"), TypeConverter(GetType(UIFellesEditor)), Description("Indicates whether lines are automatically broken inside the object"), DefaultValue("")> Public Property whiteSpace() As String
        Get
            Return _whiteSpace
        End Get
        Set(ByVal value As String)
            _whiteSpace = value
        End Set
    End Property

    ''' <summary>
    ''' Handled like left in Update and guarded against Nothing in Parse.
    ''' </summary>
    <Description("The width of the object"), Category("Position")> Public Property width() As String
        Get
            Return _width
        End Get
        Set(ByVal value As String)
            _width = value
        End Set
    End Property

    <DefaultValue(""), Category("Text"), Description("The amount of additional space between words in the object")> Public Property wordSpacing() As String
        Get
            Return _wordSpacing
        End Get
        Set(ByVal value As String)
            _wordSpacing = value
        End Set
    End Property

    ''' <summary>
    ''' Held as text so the grid can edit it directly. Parse ignores a zero from the helper, leaving
    ''' the field unchanged.
    ''' </summary>
    <Category("Position"), Description("The stacking order of positioned objects")> Public Property zIndex() As String
        Get
            Return _zIndex
        End Get
        Set(ByVal value As String)
            _zIndex = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Offers a scrollbar design editor in the grid. The value itself does not appear in the
    ''' generated text.
    ''' </summary>
    <Category("Scrollbar"), Editor(GetType(UIScrollbarEditor), GetType(UITypeEditor))> Public Property designbar() As String
        Get
            Return _designbar
        End Get
        Set(ByVal value As String)
            _designbar = value
        End Set
    End Property

    ''' <summary>
    ''' Like every scrollbar color, this bypasses the helper's style. It is emitted by
    ''' CssScrollbarText and recovered by the scan in Parse, which stores it upper case.
    ''' </summary>
    <Category("Scrollbar"), Editor(GetType(UIWebcolorEditor), GetType(UITypeEditor))> Public Property scrollbar3dLightColor() As String
        Get
            Return _scrollbar3dLightColor
        End Get
        Set(ByVal value As String)
            _scrollbar3dLightColor = value
        End Set
    End Property

    <Editor(GetType(UIWebcolorEditor), GetType(UITypeEditor)), Category("Scrollbar")> Public Property scrollbarArrowColor() As String
        Get
            Return _scrollbarArrowColor
        End Get
        Set(ByVal value As String)
            _scrollbarArrowColor = value
        End Set
    End Property

    <Category("Scrollbar"), Editor(GetType(UIWebcolorEditor), GetType(UITypeEditor))> Public Property scrollbarBaseColor() As String
        Get
            Return _scrollbarBaseColor
        End Get
        Set(ByVal value As String)
            _scrollbarBaseColor = value
        End Set
    End Property

    ''' <summary>
    ''' Written out as Scrollbar-Darkshadow-Color, a spelling that Parse recognises after
    ''' upper-casing.
    ''' </summary>
    <Editor(GetType(UIWebcolorEditor), GetType(UITypeEditor)), Category("Scrollbar")> Public Property scrollbarDarkShadowColor() As String
        Get
            Return _scrollbarDarkShadowColor
        End Get
        Set(ByVal value As String)
            _scrollbarDarkShadowColor = value
        End Set
    End Property

    <Editor(GetType(UIWebcolorEditor), GetType(UITypeEditor)), Category("Scrollbar")> Public Property scrollbarFaceColor() As String
        Get
            Return _scrollbarFaceColor
        End Get
        Set(ByVal value As String)
            _scrollbarFaceColor = value
        End Set
    End Property

    <Category("Scrollbar"), Editor(GetType(UIWebcolorEditor), GetType(UITypeEditor))> Public Property scrollbarHighlightColor() As String
        Get
            Return _scrollbarHighlightColor
        End Get
        Set(ByVal value As String)
            _scrollbarHighlightColor = value
        End Set
    End Property

    <Category("Scrollbar"), Editor(GetType(UIWebcolorEditor), GetType(UITypeEditor))> Public Property scrollbarShadowColor() As String
        Get
            Return _scrollbarShadowColor
        End Get
        Set(ByVal value As String)
            _scrollbarShadowColor = value
        End Set
    End Property

    <Category("Scrollbar"), Editor(GetType(UIWebcolorEditor), GetType(UITypeEditor))> Public Property scrollbarTrackColor() As String
        Get
            Return _scrollbarTrackColor
        End Get
        Set(ByVal value As String)
            _scrollbarTrackColor = value
        End Set
    End Property

#Region " Scrollbarfunction"
    ''' <summary>
    ''' Builds the scrollbar declarations from the non-empty scrollbar fields, always in the same
    ''' order: 3D light, arrow, base, dark shadow, face, highlight, shadow, track. Each one is
    ''' prefixed with "; ". With arrow "red" and face "blue" the result is ";
    ''' Scrollbar-Arrow-Color:red; Scrollbar-Face-Color:blue". With no colors set, the
    ''' concatenations yield an empty string.
    ''' </summary>
    <Browsable(False), Category("Scrollbar")> Private ReadOnly Property CssScrollbarText() As String
        Get
            Dim strText As String = Nothing
            ' The first term is assigned rather than appended, and every later term is
            ' concatenated onto it. A missing term contributes nothing, because concatenating
            ' Nothing adds no characters.
            strText = IIf(Len(_scrollbar3dLightColor) > 0, "; Scrollbar-3Dlight-Color:" & _scrollbar3dLightColor, Nothing)
            strText = strText & IIf(Len(_scrollbarArrowColor) > 0, "; Scrollbar-Arrow-Color:" & _scrollbarArrowColor, Nothing)
            strText = strText & IIf(Len(_scrollbarBaseColor) > 0, "; Scrollbar-Base-Color:" & _scrollbarBaseColor, Nothing)
            strText = strText & IIf(Len(_scrollbarDarkShadowColor) > 0, "; Scrollbar-Darkshadow-Color:" & _scrollbarDarkShadowColor, Nothing)
            strText = strText & IIf(Len(_scrollbarFaceColor) > 0, "; Scrollbar-Face-Color:" & _scrollbarFaceColor, Nothing)
            strText = strText & IIf(Len(_scrollbarHighlightColor) > 0, "; Scrollbar-Highlight-Color:" & _scrollbarHighlightColor, Nothing)
            strText = strText & IIf(Len(_scrollbarShadowColor) > 0, "; Scrollbar-Shadow-Color:" & _scrollbarShadowColor, Nothing)
            strText = strText & IIf(Len(_scrollbarTrackColor) > 0, "; Scrollbar-Track-Color:" & _scrollbarTrackColor, Nothing)
            If strText = "0" Then strText = Nothing
            Return strText
        End Get
    End Property
#End Region

#Region "Definert"
    ''' <summary>
    ''' Each field backs the property of the same name. Every one starts as Nothing, with or without
    ''' an explicit initializer, since String fields default to Nothing. Update treats Nothing and,
    ''' for most properties, "" as unset.
    ''' </summary>
    Private _background As String = Nothing
    Private _backgroundAttachment As String = Nothing
    Private _backgroundColor As String = Nothing
    Private _backgroundImage As String = Nothing
    Private _backgroundPosition As String = Nothing
    Private _backgroundPositionX As String = Nothing
    Private _backgroundPositionY As String = Nothing
    Private _backgroundRepeat As String = Nothing
    Private _borderDesign As String = Nothing
    Private _border As String = Nothing
    Private _borderBottom As String
    Private _borderBottomColor As String
    Private _borderBottomStyle As String
    Private _borderBottomWidth As String
    Private _borderColor As String
    Private _borderLeft As String
    Private _borderLeftColor As String
    Private _borderLeftStyle As String
    Private _borderLeftWidth As String
    Private _borderRight As String
    Private _borderRightColor As String
    Private _borderRightStyle As String
    Private _borderRightWidth As String
    Private _borderStyle As String
    Private _borderTop As String
    Private _borderTopColor As String
    Private _borderTopStyle As String
    Private _borderTopWidth As String
    Private _borderWidth As String
    Private _clear As String = Nothing
    Private _clip As String = Nothing
    Private _color As String = Nothing
    ''' <summary>
    ''' Holds the text from the last Update or Parse; it is overwritten by whichever of the two ran
    ''' most recently.
    ''' </summary>
    Private _cssText As String = Nothing
    Private _cursor As String = Nothing
    Private _display As String = Nothing
    Private _filter As String = Nothing
    Private _font As String = Nothing
    Private _fontFamily As String = Nothing
    Private _fontSize As String
    Private _fontStyle As String
    Private _fontVariant As String
    Private _fontWeight As String
    Private _height As String = Nothing
    Private _left As String = Nothing
    Private _letterSpacing As String = Nothing
    Private _lineHeight As String = Nothing
    Private _listStyle As String = Nothing
    Private _listStyleImage As String = Nothing
    Private _listStylePosition As String = Nothing
    Private _listStyleType As String = Nothing
    Private _margin As String = Nothing
    Private _marginBottom As String = Nothing
    Private _marginLeft As String = Nothing
    Private _marginRight As String = Nothing
    Private _marginTop As String = Nothing
    Private _overflow As String = Nothing
    Private _padding As String = Nothing
    Private _paddingBottom As String = Nothing
    Private _paddingLeft As String = Nothing
    Private _paddingRight As String = Nothing
    Private _paddingTop As String = Nothing
    Private _pageBreakAfter As String = Nothing
    Private _pageBreakBefore As String = Nothing
    Private _posHeight As String
    Private _position As String
    Private _posLeft As String
    Private _posTop As String
    Private _posWidth As String
    Private _styleFloat As String = Nothing
    Private _textAlign As String = Nothing
    Private _textDecoration As String = Nothing
    Private _textDecorationBlink As String = Nothing
    Private _textDecorationLineThrough As String = Nothing
    Private _textDecorationNone As String = Nothing
    Private _textDecorationOverline As String = Nothing
    Private _textDecorationUnderline As String = Nothing
    Private _textIndent As String = Nothing
    Private _textTransform As String = Nothing
    Private _top As String = Nothing
    Private _verticalAlign As String = Nothing
    Private _visibility As String = Nothing
    Private _whiteSpace As String = Nothing
    Private _width As String = Nothing
    Private _wordSpacing As String = Nothing
    Private _zIndex As String = Nothing
    Private _designbar As String = Nothing
    ''' <summary>
    ''' The scrollbar fields are read only by CssScrollbarText and filled only by the scan in Parse,
    ''' never through the helper's style.
    ''' </summary>
    Private _scrollbar3dLightColor As String = Nothing
    Private _scrollbarArrowColor As String = Nothing
    Private _scrollbarBaseColor As String = Nothing
    Private _scrollbarDarkShadowColor As String = Nothing
    Private _scrollbarFaceColor As String = Nothing
    Private _scrollbarHighlightColor As String = Nothing
    Private _scrollbarShadowColor As String = Nothing
    Private _scrollbarTrackColor As String = Nothing

#End Region

End Class

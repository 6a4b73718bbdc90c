' Stand-in for the browser engine's style and style-sheet objects (mshtml), which exist only as
' COM objects of Internet Explorer on Windows. They parse CSS text into properties and write it
' back: a style is reached late-bound by its camelCase member names (fontWeight) and keeps its
' declarations as upper-case hyphenated names (FONT-WEIGHT) in the order they were set.
Imports System.Dynamic
Imports System.Text.RegularExpressions

Namespace mshtml

    Public Class HTMLStyle
        Inherits DynamicObject

        Private ReadOnly declarations As New List(Of KeyValuePair(Of String, String))
        Private Shared ReadOnly Sides() As String = {"TOP", "RIGHT", "BOTTOM", "LEFT"}
        Private Shared ReadOnly BorderStyles() As String = {"none", "hidden", "dotted", "dashed", "solid", "double", "groove", "ridge", "inset", "outset"}

        ''' <summary>
        ''' The declarations as "NAME: value; NAME: value"; setting it, or Nothing, starts over.
        ''' </summary>
        Public Property cssText As String
            Get
                Return String.Join("; ", declarations.Select(Function(d) d.Key & ": " & d.Value))
            End Get
            Set(ByVal value As String)
                declarations.Clear()
                For Each part As String In Regex.Split(If(value, ""), ";(?![^(]*\))")
                    Dim colon As Integer = part.IndexOf(":"c)
                    If colon > 0 Then SetValue(CssName(part.Substring(0, colon)), part.Substring(colon + 1))
                Next
            End Set
        End Property

        ''' <summary>
        ''' "fontWeight", "font-weight" and "FONT-WEIGHT" all give FONT-WEIGHT; styleFloat is FLOAT.
        ''' </summary>
        Private Shared Function CssName(ByVal name As String) As String
            name = Regex.Replace(name.Trim(), "(?<=[a-z])([A-Z])", "-$1").ToUpperInvariant()
            Return If(name = "STYLE-FLOAT", "FLOAT", name)
        End Function

        Private Function GetValue(ByVal name As String) As String
            Dim found = declarations.FindLast(Function(d) d.Key = name)
            Return found.Value
        End Function

        Private Sub SetValue(ByVal name As String, ByVal value As String)
            value = If(value, "").Trim()
            Dim words() As String = value.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Select Case name
                Case "MARGIN", "PADDING", "BORDER-COLOR", "BORDER-STYLE", "BORDER-WIDTH"
                    ' One to four values for top, right, bottom and left.
                    For i As Integer = 0 To 3
                        Dim sideValue As String = If(words.Length = 0, "", words(If(i < words.Length, i, If(i = 3 AndAlso words.Length > 1, 1, 0))))
                        SetValue(SideName(name, Sides(i)), sideValue)
                    Next
                    Return
                Case "BORDER", "BORDER-TOP", "BORDER-RIGHT", "BORDER-BOTTOM", "BORDER-LEFT"
                    ' Width, style and colour in any order.
                    Dim styleWord As String = words.FirstOrDefault(Function(w) BorderStyles.Contains(w.ToLowerInvariant()))
                    Dim widthWord As String = words.FirstOrDefault(Function(w) Char.IsDigit(w(0)) OrElse {"thin", "medium", "thick"}.Contains(w.ToLowerInvariant()))
                    Dim colorWords As String = String.Join(" ", words.Where(Function(w) w IsNot styleWord AndAlso w IsNot widthWord))
                    For Each side As String In If(name = "BORDER", Sides, New String() {name.Substring(7)})
                        SetValue("BORDER-" & side & "-WIDTH", widthWord)
                        SetValue("BORDER-" & side & "-STYLE", styleWord)
                        SetValue("BORDER-" & side & "-COLOR", colorWords)
                    Next
                    Return
            End Select
            Dim index As Integer = declarations.FindIndex(Function(d) d.Key = name)
            If value = "" Then
                If index >= 0 Then declarations.RemoveAt(index)
            ElseIf index >= 0 Then
                declarations(index) = New KeyValuePair(Of String, String)(name, value)
            Else
                declarations.Add(New KeyValuePair(Of String, String)(name, value))
            End If
        End Sub

        ''' <summary>
        ''' MARGIN and TOP give MARGIN-TOP; BORDER-COLOR and TOP give BORDER-TOP-COLOR.
        ''' </summary>
        Private Shared Function SideName(ByVal name As String, ByVal side As String) As String
            If name.StartsWith("BORDER-") Then Return "BORDER-" & side & name.Substring(6)
            Return name & "-" & side
        End Function

        Public Overrides Function TryGetMember(ByVal binder As GetMemberBinder, ByRef result As Object) As Boolean
            Dim name As String = CssName(binder.Name)
            Select Case name
                Case "Z-INDEX"
                    ' A number; 0 when unset or not a number (auto).
                    Dim number As Integer
                    Integer.TryParse(GetValue(name), number)
                    result = number
                Case "MARGIN", "PADDING", "BORDER-COLOR", "BORDER-STYLE", "BORDER-WIDTH"
                    Dim values() As String = Sides.Select(Function(s) GetValue(SideName(name, s))).ToArray()
                    If values.Contains(Nothing) Then
                        result = Nothing
                    ElseIf values.Distinct().Count() = 1 Then
                        result = values(0)
                    Else
                        result = String.Join(" ", values)
                    End If
                Case "TEXT-DECORATION-BLINK", "TEXT-DECORATION-LINE-THROUGH", "TEXT-DECORATION-NONE", "TEXT-DECORATION-OVERLINE", "TEXT-DECORATION-UNDERLINE"
                    result = DecorationWords().Contains(DecorationWord(name))
                Case Else
                    result = GetValue(name)
            End Select
            Return True
        End Function

        Public Overrides Function TrySetMember(ByVal binder As SetMemberBinder, ByVal value As Object) As Boolean
            Dim name As String = CssName(binder.Name)
            Select Case name
                Case "TEXT-DECORATION-BLINK", "TEXT-DECORATION-LINE-THROUGH", "TEXT-DECORATION-NONE", "TEXT-DECORATION-OVERLINE", "TEXT-DECORATION-UNDERLINE"
                    ' The flags add their word to TEXT-DECORATION or take it out.
                    Dim words As List(Of String) = DecorationWords()
                    words.Remove(DecorationWord(name))
                    If value IsNot Nothing AndAlso CBool(value) Then words.Add(DecorationWord(name))
                    SetValue("TEXT-DECORATION", String.Join(" ", words))
                Case Else
                    SetValue(name, If(value Is Nothing, Nothing, CStr(value)))
            End Select
            Return True
        End Function

        Private Function DecorationWords() As List(Of String)
            Return If(GetValue("TEXT-DECORATION"), "").ToLowerInvariant().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries).ToList()
        End Function

        Private Shared Function DecorationWord(ByVal name As String) As String
            Return name.Substring(16).ToLowerInvariant()
        End Function
    End Class

    Public Interface IHTMLStyleSheet
        Property cssText As String
        ReadOnly Property rules As IHTMLStyleSheetRulesCollection
        Function addRule(ByVal bstrSelector As String, ByVal bstrStyle As String) As Integer
    End Interface

    Public Interface IHTMLStyleSheetRulesCollection
        ReadOnly Property length As Integer
        Function item(ByVal index As Integer) As IHTMLStyleSheetRule
    End Interface

    Public Interface IHTMLStyleSheetRule
        ReadOnly Property selectorText As String
        ReadOnly Property style As HTMLStyle
    End Interface

    ''' <summary>
    ''' A style sheet of "selector { declarations }" rules.
    ''' </summary>
    Public Class HTMLStyleSheet
        Implements IHTMLStyleSheet, IHTMLStyleSheetRulesCollection

        Private ReadOnly ruleList As New List(Of HTMLStyleSheetRule)

        Public Property cssText As String Implements IHTMLStyleSheet.cssText
            Get
                Return String.Join(vbCrLf, ruleList.Select(Function(r) r.selectorText & " { " & r.style.cssText & " }"))
            End Get
            Set(ByVal value As String)
                ruleList.Clear()
                For Each found As Match In Regex.Matches(If(value, ""), "([^{}]+)\{([^}]*)\}")
                    addRule(found.Groups(1).Value.Trim(), found.Groups(2).Value)
                Next
            End Set
        End Property

        Public ReadOnly Property rules As IHTMLStyleSheetRulesCollection Implements IHTMLStyleSheet.rules
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' The mshtml addRule also takes a third argument, the index at which to insert the rule,
        ''' but this stub has only two arguments and always appends the rule, returning its position
        ''' at the end of the list.
        ''' </summary>
        Public Function addRule(ByVal bstrSelector As String, ByVal bstrStyle As String) As Integer Implements IHTMLStyleSheet.addRule
            ruleList.Add(New HTMLStyleSheetRule(bstrSelector, bstrStyle))
            Return ruleList.Count - 1
        End Function

        Public ReadOnly Property length As Integer Implements IHTMLStyleSheetRulesCollection.length
            Get
                Return ruleList.Count
            End Get
        End Property

        Public Function item(ByVal index As Integer) As IHTMLStyleSheetRule Implements IHTMLStyleSheetRulesCollection.item
            Return ruleList(index)
        End Function
    End Class

    Public Class HTMLStyleSheetRule
        Implements IHTMLStyleSheetRule

        Private ReadOnly ruleSelector As String
        Private ReadOnly ruleStyle As New HTMLStyle

        Public Sub New(ByVal selector As String, ByVal styleText As String)
            ruleSelector = selector
            ruleStyle.cssText = styleText
        End Sub

        Public ReadOnly Property selectorText As String Implements IHTMLStyleSheetRule.selectorText
            Get
                Return ruleSelector
            End Get
        End Property

        Public ReadOnly Property style As HTMLStyle Implements IHTMLStyleSheetRule.style
            Get
                Return ruleStyle
            End Get
        End Property
    End Class
End Namespace

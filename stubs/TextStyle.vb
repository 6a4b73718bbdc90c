' Stand-in for Alsing.SourceCode.TextStyle, the text style of a syntax-highlighting editor
' library that no registry here serves. It holds only the members that HelperZenledor.Style uses.
Namespace Alsing.SourceCode
    Public Class TextStyle
        Public Property ForeColor As Color
        Public Property BackColor As Color
        Public Property Bold As Boolean
        Public Property Italic As Boolean
        Public Property Underline As Boolean
    End Class
End Namespace

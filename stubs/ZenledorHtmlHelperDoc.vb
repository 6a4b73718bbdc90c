' Stand-in for ZenledorHtmlHelperDoc, the host editor's COM helper around the browser engine's
' style objects. ZenledorHtmlHelper holds one inline style; ZenledorSheethelper one style sheet.
' The parsing and writing of CSS text is done by the mshtml stand-in beside this file.
Namespace ZenledorHtmlHelperDoc

    Public Interface ZenledorHtmlHelper
        Property CssText As String
        ReadOnly Property Style As Object
    End Interface

    Public Class ZenledorHtmlHelperClass
        Implements ZenledorHtmlHelper

        Private ReadOnly helperStyle As New mshtml.HTMLStyle

        ''' <summary>
        ''' The same value as the cssText of Style.
        ''' </summary>
        Public Property CssText As String Implements ZenledorHtmlHelper.CssText
            Get
                Return helperStyle.cssText
            End Get
            Set(ByVal value As String)
                helperStyle.cssText = value
            End Set
        End Property

        Public ReadOnly Property Style As Object Implements ZenledorHtmlHelper.Style
            Get
                Return helperStyle
            End Get
        End Property
    End Class

    Public Interface _ZenledorSheethelper
        ReadOnly Property ZenledorStyle As mshtml.IHTMLStyleSheet
        ReadOnly Property Rule(ByVal index As Integer) As String
        ReadOnly Property CssText As String
    End Interface

    Public Class ZenledorSheethelper
        Implements _ZenledorSheethelper

        Private ReadOnly sheet As New mshtml.HTMLStyleSheet

        Public ReadOnly Property ZenledorStyle As mshtml.IHTMLStyleSheet Implements _ZenledorSheethelper.ZenledorStyle
            Get
                Return sheet
            End Get
        End Property

        ''' <summary>
        ''' The selector of the rule at index.
        ''' </summary>
        Public ReadOnly Property Rule(ByVal index As Integer) As String Implements _ZenledorSheethelper.Rule
            Get
                Return sheet.item(index).selectorText
            End Get
        End Property

        ''' <summary>
        ''' The sheet's text, the same value as ZenledorStyle.cssText.
        ''' </summary>
        Public ReadOnly Property CssText As String Implements _ZenledorSheethelper.CssText
            Get
                Return sheet.cssText
            End Get
        End Property
    End Class
End Namespace

' Tests of modtag and Style. modtag reads an HTML string into FileTags, where each tag holds its
' type, its attribute name/value pairs and the file it refers to. Style reads and writes the
' colours and flags of the TextStyle it wraps.
Imports HelperZenledor

Public Class HelperZenledorTests

    Private Shared Function Parse(ByVal html As String, Optional ByVal onlyref As Boolean = False) As modtag.Tag()
        ' sRemotePath is the prefix that frame sources, and relative images under onlyref, are
        ' given.
        Dim parser As New modtag With {.sRemotePath = "http://host/", .onlyref = onlyref}
        parser.ExtractTagsFromFile(html)
        Return parser.FileTags
    End Function

    <Fact>
    Public Sub ModtagFindsTheFileOfEachTag()
        Dim tags = Parse("<a href=""mailto:x@y"">m</a><a href=""#"">t</a><a href=""page.htm"">p</a><link href=""s.css"" />" &
                         "<script src=""j.js""></script><body background=""bg.jpg""><applet code=""A.class""><frame src=""f.htm"">" &
                         "<embed src=""e.swf""><param name=""Movie"" value=""m.swf""><param name=""x"" value=""no""><div href=""h"" src=""s""><img src=""i.gif"">")
        ' mailto links and "#" links give no file name, so they are filtered out here.
        Dim files = tags.Where(Function(t) t.sFileName <> "").Select(Function(t) t.sType & "=" & t.sFileName)
        Assert.Equal({"a=page.htm", "link=s.css", "script=j.js", "body=bg.jpg", "applet=A.class", "frame=http://host/f.htm",
                      "embed=e.swf", "param=m.swf", "div=s", "img=i.gif"}, files)
        ' A tag closed with "/>" is flagged with bHasEndSlash, and end tags such as "/a" are kept
        ' as tags.
        Assert.True(tags.Single(Function(t) t.sType = "link").bHasEndSlash)
        Assert.Contains(tags, Function(t) t.sType = "/a")
    End Sub

    <Fact>
    Public Sub ModtagKeepsQuotedSpacesAndEqualsAndReadsComments()
        Dim tags = Parse("<img src=""a b.gif"" alt=""x=y"" width=3><!-- a note -->")
        Dim values = tags(0).sValues.Select(Function(v) v.sName & "|" & v.sValue)
        ' Quoted values keep their spaces and "=" signs, and unquoted values end at the tag's end.
        Assert.Equal({"src|a b.gif", "alt|x=y", "width|3"}, values)
        Assert.Equal("!", tags(1).sType)
        ' A comment becomes tag type "!", with its text, dashes included, as its only value.
        Assert.Equal("-- a note --", tags(1).sValues(0).sValue)
    End Sub

    <Fact>
    Public Sub ModtagOnlyrefPrefersHrefAndPrefixesRelativeImages()
        Dim tags = Parse("<img src=""a.gif"" href=""b.gif""><img src=""http://x/c.gif""><img src=""d.gif"">", True)
        ' With onlyref, href is taken over src, relative names get sRemotePath, and absolute URLs
        ' are kept.
        Assert.Equal({"http://host/b.gif", "http://x/c.gif", "http://host/d.gif"}, tags.Take(3).Select(Function(t) t.sFileName))
    End Sub

    <Fact>
    Public Sub StyleReadsAndWritesItsTextStyle()
        Dim textStyle As New Alsing.SourceCode.TextStyle With {.ForeColor = Color.Red, .Bold = True}
        Dim style As New Style With {.Name = "Keyword", .TextStyle = textStyle}
        style.BackColor = Color.Yellow
        style.FontItalic = True
        style.FontUnderline = True
        ' Values set on the TextStyle show through Style, and values set on Style reach the
        ' TextStyle.
        Assert.Equal(Color.Red, style.ForeColor)
        Assert.True(style.FontBold)
        Assert.Equal(Color.Yellow, textStyle.BackColor)
        Assert.True(textStyle.Italic And textStyle.Underline)
        Assert.Equal("Keyword", style.ToString())
    End Sub
End Class

Imports System.Windows.Forms
Imports System.Text


''' <summary>
''' Splits HTML text into Tag entries and picks out the file each tag references. All state lives in
''' public fields that every call overwrites, so one instance handles one parse at a time.
''' </summary>
Friend Class modtag

    Public onlyref As Boolean
    'This class's properties are not private, because this is trusted code only.

    Public sSourceUrl As String = ""
    'The HTML file to be processed
    Public FileTags() As Tag = Nothing
    'The entire array of tags stored in the file
    Private sTempTags() As String
    'Temporal array which only purpose is to store any tag found in the HTML file...
    '... and then having its components broken apart to fill the real set of tags
    Private sTagString As String = ""
    'This string holds the actual tag found when searching the file for the tags
    Private sTemp As String = ""

    ''' <summary>
    ''' Prepended to relative img and frame names as plain text, so it must end with its own path
    ''' separator.
    ''' </summary>
    Public sRemotePath As String = ""
    'This string holds the directory in which all files are assumed to be homed...
    'If no directory is specified, current directory of the app is assumed


    Public l As Integer
    'counter to be used in any loop you feel like using
    Public i As Double
    'Stores the total amount of tags found in the file
    Public j As Integer
    'Holds the index of the first occurrence of "<"
    Public k As Integer
    'Holds the index of the first occurrence of ">"

    Public Sub ExtractTagsFromFile(ByRef sTagString As String)
        ' An error in either step is skipped and the next statement still runs, so FileTags may be
        ' only partly filled.
        On Error Resume Next
        'The entire file gets passed to this sub, which analyzes it and returns an array of Tags
        ExtractTags(sTagString)
        ' Must follow ExtractTags, which fills sTempTags. This step overwrites those entries in
        ' place, so afterwards they no longer hold the raw tags.
        ExtractTagComponents(sTempTags)
    End Sub


    Private Sub ExtractTags(ByVal sTagString As String)
        'Path Finder Sub
        On Error Resume Next
        'This sub will find all the tags in the file, and place each tag as an individual element
        'in the temporal array. These tags will be analyzed in a later sub.
        'Set the dimension to 1
        ReDim sTempTags(0)
        sTempTags(0) = ""
        i = -1
        j = 0
        k = 0

        ' The sentinel guarantees a "<" and a ">" ahead of every search, so the loop ends, and an
        ' unclosed tag runs on to this ">". Text outside brackets is dropped.
        sTagString = sTagString & "<>"
        Do Until sTagString.Length = 0
            'Locate the first left bracket
            j = sTagString.IndexOf("<"c) + 1
            'Start chopping it off the file
            sTagString = Right(sTagString, sTagString.Length - j + 1)
            'Find his corresponding right bracket
            'If a longer tag is not closed, it will be identified at a later sub
            k = sTagString.IndexOf(">"c) + 1
            i = i + 1
            'Increase the array of temporal tags and add the one that
            'sits right at the beginning of the file
            ReDim Preserve sTempTags(i)
            ' Left keeps both brackets, e.g. "<b>x" gives k = 3 and stores "<b>".
            sTempTags(i) = Left(sTagString, k)
            'Advance to the next tag, the String would be shorter at every go
            sTagString = Right(sTagString, sTagString.Length - k)
            'Avoid overload
            Application.DoEvents()
        Loop

    End Sub

    Private Sub ExtractTagComponents(ByRef tagArray() As String)
        'Path Finding Sub
        On Error Resume Next
        'This sub's purpose is to extract all the parameters of the tags and
        'assign them to descriptive variables
        ReDim FileTags(tagArray.GetUpperBound(0))
        Dim l As Integer

        ' When called from ExtractTagsFromFile, tagArray is sTempTags itself, so the bound matches
        ' the entries read.
        For l = 0 To tagArray.GetUpperBound(0)
            'Get rid of the wrapping brackets
            sTempTags(l) = Mid(sTempTags(l), 2, sTempTags(l).Length - 2).Trim()
            'Set a boolean flag if the tag has the "/" at the end
            If sTempTags(l).EndsWith(" /") Then
                ' Only " /" with a space is recognised; "<br/>" keeps its slash and its type
                ' becomes "br/".
                FileTags(l).bHasEndSlash = True
                sTempTags(l) = Left(sTempTags(l), sTempTags(l).Length - 2)
            End If
            'Identify only the parameters of the tag
            sTempTags(l) = sTempTags(l).Trim()
            'Comments are also considered tags by the browser, so identify them and add them too
            If sTempTags(l).StartsWith("!") Then
                ' Everything after "!" becomes one value, e.g. "<!-- x -->" gives "-- x --".
                ' Doctype declarations also land here.
                ReDim FileTags(l).sValues(0)
                'Mark the tag as a comment!
                FileTags(l).sType = "!"
                FileTags(l).sValues(0).sName = "Comment"
                FileTags(l).sValues(0).sValue = Right(sTempTags(l), sTempTags(l).Length - 1)
            Else
                ' j is the 1-based position of the first space, and 0 means no parameters. For
                ' example, "img src=a.gif" gives j = 4 and type "img".
                j = sTempTags(l).IndexOf(" "c) + 1
                'In case the tag has no parameters, set some defaults and skip the rest...
                'ie. it can be a ending tag like </Hr> etc
                If j = 0 Then
                    'A tag with no parameters was found
                    FileTags(l).sType = sTempTags(l).ToLower.Trim
                    ' The final "<>" sentinel also ends up here, since its text is empty, giving a
                    ' last entry with an empty sType.
                    FileTags(l).sFileName = ""
                    ' One default element keeps sValues from being Nothing; its sName is Nothing.
                    ReDim FileTags(l).sValues(0)
                    Continue For
                Else
                    FileTags(l).sType = Left(sTempTags(l), j).ToLower.Trim
                    'Get rid of the tag's name and store only the parameters
                    sTempTags(l) = Right(sTempTags(l), sTempTags(l).Length - j).Trim
                    'Parse the parameters, of tags type "xxx parameter1="value1" paramter2="value2" ... "
                    PopulateSValues(sTempTags(l), FileTags(l).sValues)
                    ' Entries that no case sets keep sFileName as Nothing, not "", because ReDim
                    ' does not run Tag.CreateInstance.
                    Select Case FileTags(l).sType.ToLower
                        Case "img"
                            FileTags(l).sFileName = FindValue("src", FileTags(l).sValues)
                            ' With onlyref set, a non-empty href replaces src, and relative names
                            ' get sRemotePath.
                            If onlyref Then
                                If FindValue("href", FileTags(l).sValues).ToLower <> "" Then
                                    FileTags(l).sFileName = FindValue("href", FileTags(l).sValues)
                                End If
                                ' Only the leading letters are tested, ignoring case, so any name
                                ' starting with "http" or "ftp" is left as it is.
                                If Left(FileTags(l).sFileName, 4).ToLower = "http" Or Left(FileTags(l).sFileName, 3).ToLower = "ftp" Then
                                Else
                                    FileTags(l).sFileName = sRemotePath & FileTags(l).sFileName
                                End If
                            End If
                        Case "a"
                            ' "mailto:" anywhere in href, or an href of exactly "#", leaves
                            ' sFileName unset; "#top" is still kept.
                            sTemp = FindValue("href", FileTags(l).sValues)
                            'Check the path and avoid email addresses and PageAnchors
                            If sTemp.ToLower.IndexOf("mailto:") + 1 = 0 And sTemp <> "#" Then
                                'Means that the reference is good
                                FileTags(l).sFileName = FindValue("href", FileTags(l).sValues)
                            End If
                        Case "link"
                            'Search for the tag that holds the URL locator
                            FileTags(l).sFileName = FindValue("href", FileTags(l).sValues)
                        Case "script", "embed"
                            'Search for the tag that holds the URL locator
                            FileTags(l).sFileName = FindValue("src", FileTags(l).sValues)
                        Case "body"
                            'Search for the tag that holds the URL locator
                            FileTags(l).sFileName = FindValue("background", FileTags(l).sValues)
                        Case "applet"
                            'Search for the tag that holds the URL locator
                            FileTags(l).sFileName = FindValue("code", FileTags(l).sValues)
                        Case "frame"
                            'Search for the tag that holds the URL locator
                            FileTags(l).sFileName = FindValue("src", FileTags(l).sValues)
                            ' Frames get the prefix whether or not onlyref is set.
                            If Left(FileTags(l).sFileName, 4).ToLower = "http" Or Left(FileTags(l).sFileName, 3).ToLower = "ftp" Then
                            Else
                                FileTags(l).sFileName = sRemotePath & FileTags(l).sFileName
                            End If
                        ' Only a name of movie, filename or url, in any case, takes the value
                        ' attribute.
                        Case "param"
                            'Some people uses the <Param> tag to set the location (url) of a .AVI, .SWF, .WMV file...
                            'This tag must be the child of the object. We'll get only the parent url
                            '<Object....> tag, where url= something like http://servername/media/mitik.avi
                            '<Param name="Movie" value="http://servername/media/mitik.wmv">
                            If FindValue("name", FileTags(l).sValues).ToLower = "movie" Or FindValue("name", FileTags(l).sValues).ToLower = "filename" Or FindValue("name", FileTags(l).sValues).ToLower = "url" Then
                                FileTags(l).sFileName = FindValue("value", FileTags(l).sValues)
                            End If

                        ' src is checked last, so it wins when both attributes are present.
                        Case Else
                            If FindValue("href", FileTags(l).sValues).ToLower <> "" Then
                                FileTags(l).sFileName = FindValue("href", FileTags(l).sValues)
                            End If
                            If FindValue("src", FileTags(l).sValues).ToLower <> "" Then
                                FileTags(l).sFileName = FindValue("src", FileTags(l).sValues)
                            End If
                    End Select
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Names are compared lowercased, so sQuery must be lowercase. With duplicates the last match
    ''' wins. Any error, such as a Nothing array or name, returns "".
    ''' </summary>
    Function FindValue(ByRef sQuery As String, ByRef sArrayToQuery() As Parameter) As String
        'Known bug: some tags may have no value whatsoever. Bear that in mind before using this sub...
        'ie: <EXAMPLE nowrap="value says it all and then some"> A tag with commas </EXAMPLE>
        'ie: <example name1 name2=34 name3name3 = 234 name4 = "afds"  ...(other params)...  >
        'the parameter names are case-sensitive!!!
        FindValue = String.Empty
        On Error GoTo L0
        Dim l As Integer
        For l = 0 To sArrayToQuery.GetUpperBound(0)
            If sArrayToQuery(l).sName.ToLower = sQuery Then
                FindValue = sArrayToQuery(l).sValue
            End If
        Next
        Exit Function
L0:
        FindValue = ""
    End Function

    ''' <summary>
    ''' Parameters are separated by single spaces only; tabs and line breaks stay inside a
    ''' parameter.
    ''' </summary>
    Sub PopulateSValues(ByVal sTempTag As String, ByRef outputSValues() As Parameter)
        'This sub takes a string containing the parameters of the tag and its values...
        'separate them and convert this string to a SValues array
        On Error Resume Next
        Dim l As Integer, intSpaces As Integer = 0
        Dim bQuotes As Boolean
        Dim cTemp As Char
        sTempTag = sTempTag.Trim()
        'First, store values between quotes into an array and replace spaces with 
        'Chr(2)
        Dim sb As New System.Text.StringBuilder
        For Each cTemp In sTempTag
            ' Only double quotes are tracked, so spaces inside single-quoted values still split
            ' parameters.
            If cTemp = Chr(34) Then
                If Not bQuotes Then
                    bQuotes = True
                Else
                    If bQuotes Then bQuotes = False
                End If
            End If
            'does this char exists inside quotes?, then convert it to Chr(2) or chr(1)
            If bQuotes Then
                ' Chr(2) and Chr(1) hide "=" and spaces inside quotes from the splitting below.
                ' They are restored when the value is copied out.
                If cTemp = "=" Then
                    cTemp = Chr(2)
                End If
            End If
            If cTemp <> " " Then
                sb.Append(cTemp)
            Else
                If Not bQuotes Then
                    sb.Append(" ")
                Else
                    sb.Append(Chr(1))
                End If
            End If
        Next
        sTempTag = sb.ToString
        'Strip any extra spaces if more than 1 occurs
        sb = New System.Text.StringBuilder("")
        Dim btempspace As Boolean = False
        For Each cTemp In sTempTag
            If (cTemp <> " ") Then
                btempspace = False
                sb.Append(cTemp)
            Else
                If btempspace = False Then
                    btempspace = True
                    sb.Append(" ")
                End If
            End If
        Next
        sTempTag = sb.ToString
        'THIS IS COOL!, it strips any unwanted extra space in any part of the code
        'Examine the sTempTag for the amount of parameters being passed
        intSpaces = 0
        ' N single spaces mean N + 1 parameters, e.g. "a=1 b=2" has one space and gives two
        ' entries.
        For l = 1 To sTempTag.Length
            If (Mid(sTempTag, l, 1)) = " " Then intSpaces = intSpaces + 1
        Next

        'Accounts for how many parameters are in the tag
        'It is by default 1 element, if no parameters are passed
        ReDim outputSValues(intSpaces)

        'If only the tag received has no parameters
        If intSpaces = 0 Then
            outputSValues(0).sName = sTempTag
        Else
            'If 1 or more parameters...get them
            j = 0 'Index for the array of Sparameters
            ' j is the class field, reused here as the parameter index; the caller has finished
            ' using it by this point.
            For Each cTemp In sTempTag
                'If found a space, skip getting it's value and move on to the next parameter
                If cTemp = Chr(32) Then
                    j = j + 1
                Else
                    'Otherwise, keep appending the value to the current parameter's name
                    outputSValues(j).sName = outputSValues(j).sName & cTemp
                End If
            Next
        End If

        'Gather the value of each parameter, if any
        For l = 0 To outputSValues.GetUpperBound(0)
            ' Splits at the first "=". For example, src="a b.gif" gives position 4, name "src" and
            ' value a b.gif.
            intSpaces = outputSValues(l).sName.IndexOf("="c) + 1
            If intSpaces = 0 Then
                outputSValues(l).sValue = ""
            Else
                sTemp = outputSValues(l).sName
                outputSValues(l).sName = Left(sTemp, intSpaces - 1)
                sTemp = Right(sTemp, sTemp.Length - intSpaces)
                'Get rid of the quotes
                If Left(sTemp, 1) = Chr(34) Or sTemp.StartsWith("'") Then
                    ' Removes the first and last characters, so the closing quote must be the last
                    ' character.
                    sTemp = Mid(sTemp, 2, sTemp.Length - 2)
                End If
                'Set the original spaces back again
                For Each cTemp In sTemp
                    If cTemp = Chr(1) Then cTemp = Chr(32)
                    If cTemp = Chr(2) Then cTemp = Chr(61)
                    outputSValues(l).sValue = outputSValues(l).sValue & cTemp
                Next
            End If
        Next
    End Sub

    Structure Parameter
        Public sName As String
        Public sValue As String
        ''' <summary>
        ''' Arrays built by ReDim hold default structures whose strings are Nothing; this sets both
        ''' to empty strings instead.
        ''' </summary>
        Public Shared Function CreateInstance() As Parameter
            Dim result As New Parameter()
            result.sName = String.Empty
            result.sValue = String.Empty
            Return result
        End Function
    End Structure

    Structure Tag
        Public sType As String
        Public sValues() As Parameter
        Public sFileName As String
        Public bHasEndSlash As Boolean
        ''' <summary>
        ''' sValues stays Nothing here.
        ''' </summary>
        Public Shared Function CreateInstance() As Tag
            Dim result As New Tag()
            result.sType = String.Empty
            result.sFileName = String.Empty
            Return result
        End Function
    End Structure

End Class

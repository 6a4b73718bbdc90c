' Downloads an XML caption list from sUrl, shows it in a grid with a tick per row, and returns the
' ticked row indexes to the caller as Slide entries in SelectedCaptionLines. Button1 fetches the
' text through GetPage, parses it into LoadedList, binds that list to the grid and re-ticks rows
' already listed in SelectedCaptionLines. Button4 reconciles the ticks with that list and closes
' with OK. Button2 clears every tick, and Button5 cancels. The caller sets sUrl and may pre-fill
' SelectedCaptionLines before showing the form.
Imports System
Imports System.Collections.Generic
Imports System.IO
Imports System.IO.IsolatedStorage
Imports System.Net
Imports System.Windows.Forms
Imports System.Linq
Imports System.Xml
Imports System.Xml.Linq
Imports Microsoft.Win32
Public Class Frmselect
    Public Property sUrl As String
    ''' <summary>
    ''' Each Slide's Linenumber holds the grid row index of one ticked caption.
    ''' </summary>
    Public Property SelectedCaptionLines As New List(Of Slide)
    Private Property LoadedList As New List(Of Caption)
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim doc As New XDocument
        Try
            Dim txt As String = GetPage(sUrl)
            Dim tReader = New StringReader(txt)
            ' DTDs are parsed, but with no XmlResolver no external resources are fetched.
            Dim xSettings As New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Parse, _
                                                         .XmlResolver = Nothing, _
                                                         .IgnoreWhitespace = True}
            Using xReader As XmlReader = XmlReader.Create(tReader, xSettings)
                doc = XDocument.Load(xReader)
            End Using

            ' Only captions elements directly under a root swfcaptions element are read. A missing
            ' caption or start attribute throws, so the outer Catch shows an empty grid.
            Dim query = From captions In doc.Elements("swfcaptions").Elements("captions") _
            Select New Caption With {.Caption = captions.Attribute("caption").Value, _
                                     .Start = captions.Attribute("start").Value _
                                     }
            LoadedList = query.ToList
            DataGridView1.DataSource = LoadedList
            DataGridView1.Refresh()

            For i As Integer = 0 To SelectedCaptionLines.Count - 1

                Try
                    ' A stored row index past the loaded rows throws here, and only that entry is
                    ' skipped.
                    Me.DataGridView1.Rows(SelectedCaptionLines(i).Linenumber).Cells("UseImage").Value = True
                Catch ex As Exception

                End Try

            Next
            DataGridView1.Refresh()
        Catch ex As Exception
            ' This is also reached when GetPage returns Nothing, since StringReader rejects a null
            ' string.
            Try
                LoadedList = New List(Of Caption)
                DataGridView1.DataSource = LoadedList
                DataGridView1.Refresh()
            Catch ex2 As Exception

            End Try

        End Try
     
    End Sub
    Private Function GetPage(ByVal url As String) As String
        Dim pg As WebResponse = Nothing
        Dim input As Stream = Nothing
        Dim inputc As StreamReader = Nothing

        Try
            Dim wr As HttpWebRequest

            wr = DirectCast(HttpWebRequest.Create(url), HttpWebRequest)
            wr.UserAgent = ".NET Framework Zenledor Plugin"

            pg = wr.GetResponse()
            input = pg.GetResponseStream()

            Dim html As String = ""
            Dim line As String = Nothing

            inputc = New StreamReader(input)

            ' Each line is re-terminated with CR LF, so the result ends with CR LF even if the
            ' response did not.
            While ((InlineAssignHelper(line, inputc.ReadLine())) IsNot Nothing)
                html += line + vbCr & vbLf
            End While

            Return html
        Catch ex As WebException
            Console.WriteLine("Can't download:" + Convert.ToString(ex))
            Return Nothing
        Catch ex As IOException
            Console.WriteLine("Can't download:" + Convert.ToString(ex))
            Return Nothing
        Finally
            If inputc IsNot Nothing Then
                inputc.Close()
            End If

            If input IsNot Nothing Then
                input.Close()
            End If

            If pg IsNot Nothing Then
                pg.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Assigns and returns the same value, so the While condition reads a line and tests it in one
    ''' expression.
    ''' </summary>
    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function


    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Empties the selection and unticks every loaded row.
        SelectedCaptionLines.Clear()
        Try
            For i As Integer = 0 To LoadedList.Count - 1
                LoadedList(i).UseImage = False
            Next
            DataGridView1.DataSource = LoadedList
            DataGridView1.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Try
            For i As Integer = 0 To LoadedList.Count - 1
                Dim n As New Slide
                n.Linenumber = i.ToString
                ' Example: rows 0 to 2 with "1" stored, where the user unticks row 1 and ticks row
                ' 2. Then "1" is removed and "2" added. Stored indexes beyond LoadedList are never
                ' visited, so they stay.
                If SelectedCaptionLines.Exists(Function(x) x.Linenumber = n.Linenumber) Then
                    If LoadedList(i).UseImage = False Then
                        Dim index As Integer = SelectedCaptionLines.FindIndex(Function(x) x.Linenumber = n.Linenumber)
                        SelectedCaptionLines.RemoveAt(index)
                    End If

                Else
                    If LoadedList(i).UseImage = True Then
                        SelectedCaptionLines.Add(n)
                    End If
                End If
            Next

            ' Sorts numerically, so "10" follows "9" instead of "1".
            SelectedCaptionLines.Sort(Function(x, y) CInt(x.Linenumber).CompareTo(CInt(y.Linenumber)))
        Catch ex As Exception

        End Try
        ' OK is returned even if an exception stopped the reconciliation part-way.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class

''' <summary>
''' Shows a live preview of CSS border settings for a page body. On each timer tick, the text of the
''' four color dropdowns, the style combos and the width textboxes is joined into a snapshot. Only
''' when that snapshot differs from the previous tick is an HTML page rebuilt and loaded into W1,
''' with one border declaration for each non-empty field. The constructor keeps the editor service
''' and sets enablecolors on all four dropdowns. The TextChanged handlers have empty bodies, so
''' refreshes come from the timer alone.
''' </summary>
Public Class BorderDesign
    Private _editorService As System.Windows.Forms.Design.IWindowsFormsEditorService = Nothing
    Private Sub Scrollupdate() Handles Scrollbarcolordropdown1.TextChanged, Scrollbarcolordropdown2.TextChanged, Scrollbarcolordropdown3.TextChanged, Scrollbarcolordropdown4.TextChanged
    End Sub
    Public Sub New(ByVal editorService As System.Windows.Forms.Design.IWindowsFormsEditorService)
        ' Any exception from InitializeComponent is caught and dropped, so the constructor still
        ' goes on to the assignments below.
        Try
            InitializeComponent()
        Catch ex As Exception

        End Try
        Me._editorService = editorService
        Scrollbarcolordropdown1.enablecolors = True
        Scrollbarcolordropdown2.enablecolors = True
        Scrollbarcolordropdown3.enablecolors = True
        Scrollbarcolordropdown4.enablecolors = True
    End Sub
    ''' <summary>
    ''' VB string comparison treats Nothing as an empty string. If every field is still empty on the
    ''' first tick, the snapshot "" equals this and no page is built.
    ''' </summary>
    Private _snapshot As String = Nothing
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim tempcss As String = ""
        Dim previousSnapshot As String = _snapshot
        _snapshot = Scrollbarcolordropdown1.Text + Scrollbarcolordropdown2.Text + Scrollbarcolordropdown3.Text + Scrollbarcolordropdown4.Text + Tcmb.Text + Ttxt.Text + Lcmb.Text + Ltxt.Text + Rcmb.Text + Rtxt.Text + Bcmb.Text + Btxt.Text
        If _snapshot <> previousSnapshot Then
            tempcss = "<html><head>" + vbCrLf
            tempcss += "<style type=""text/css"">" + vbCrLf
            tempcss += "body { " + vbCrLf
            ' Each non-empty field adds one declaration line, and an empty field adds nothing. For
            ' example, Tcmb "solid" and Ttxt "2px" give "border-top-style:solid;" and
            ' "border-top-width:2px;".
            tempcss += IIf(Len(Tcmb.Text) > 0, " border-top-style:" & Tcmb.Text & ";" + vbCrLf, "")
            tempcss += IIf(Len(Lcmb.Text) > 0, " border-left-style: " & Lcmb.Text & ";" + vbCrLf, "")
            tempcss += IIf(Len(Rcmb.Text) > 0, " border-right-style: " & Rcmb.Text & ";" + vbCrLf, "")
            tempcss += IIf(Len(Bcmb.Text) > 0, " border-bottom-style: " & Bcmb.Text & ";" + vbCrLf, "")
            tempcss += IIf(Len(Ttxt.Text) > 0, " border-top-width:" & Ttxt.Text & ";" + vbCrLf, "")
            tempcss += IIf(Len(Ltxt.Text) > 0, " border-left-width: " & Ltxt.Text & ";" + vbCrLf, "")
            tempcss += IIf(Len(Rtxt.Text) > 0, " border-right-width: " & Rtxt.Text & ";" + vbCrLf, "")
            tempcss += IIf(Len(Btxt.Text) > 0, " border-bottom-width: " & Btxt.Text & ";" + vbCrLf, "")
            tempcss += IIf(Len(Scrollbarcolordropdown1.Text) > 0, " border-top-color : " & Scrollbarcolordropdown1.Text & ";" + vbCrLf, "")
            tempcss += IIf(Len(Scrollbarcolordropdown2.Text) > 0, " border-left-color : " & Scrollbarcolordropdown2.Text & ";" + vbCrLf, "")
            tempcss += IIf(Len(Scrollbarcolordropdown3.Text) > 0, " border-right-color : " & Scrollbarcolordropdown3.Text & ";" + vbCrLf, "")
            tempcss += IIf(Len(Scrollbarcolordropdown4.Text) > 0, " border-bottom-color :" & Scrollbarcolordropdown4.Text & ";" + vbCrLf, "")
            tempcss += "}" + vbCrLf
            tempcss += "</style>" + vbCrLf
            tempcss += "</head><body scroll=no ><br><br><br><br>" + vbCrLf
            tempcss += "</body></html>" + vbCrLf
            ' Assigning DocumentText replaces the whole preview page with the one just built.
            W1.DocumentText = tempcss
            W1.Update()
        End If
    End Sub

    Private Sub Scrollupdate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Scrollbarcolordropdown1.TextChanged, Scrollbarcolordropdown2.TextChanged, Scrollbarcolordropdown3.TextChanged, Scrollbarcolordropdown4.TextChanged

    End Sub
End Class

' Lets the user pick eight scrollbar colours from dropdowns and previews them by generating an
' HTML page whose VBScript block sets the matching body scrollbar style properties, then assigning
' that page to W1.DocumentText. The Load handler renders the preview once from the current
' dropdown texts. Timer1 then polls the dropdowns and rebuilds the same page only when their
' combined text has changed since the previous tick.
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Public Class Scrollbarcolors

	Private _editorService As IWindowsFormsEditorService = Nothing
	''' <summary>
	''' Concatenation of all eight dropdown texts as seen on the last timer tick; starts as Nothing.
	''' </summary>
	Private _snapshot As String = Nothing

	Public Sub New(ByVal editorService As IWindowsFormsEditorService)

		' Any exception from InitializeComponent is discarded and construction carries on.
		Try
			'This call is required by the Windows Form Designer.
			InitializeComponent()

			'Add any initialization after the InitializeComponent() call.

		Catch ex As Exception

		End Try


		Me._editorService = editorService

		Scrollbarcolordropdown1.enablecolors = True
		Scrollbarcolordropdown2.enablecolors = True
		Scrollbarcolordropdown3.enablecolors = True
		Scrollbarcolordropdown4.enablecolors = True
		Scrollbarcolordropdown5.enablecolors = True
		Scrollbarcolordropdown6.enablecolors = True
		Scrollbarcolordropdown7.enablecolors = True
		Scrollbarcolordropdown8.enablecolors = True

	End Sub

	Private Sub Scrollbarcolors_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		'-----initialise the page with scrollbars
		Dim st = "<html><body scroll=yes >" & _
		"<br><br><br><br>" & _
		"<div style=""position:absolute;top:2000px;left:0px""><br>.......<br></div><br>" & vbCrLf

		st += "<SCRIPT language=VBScript>" & vbCrLf
		' An invalid colour string then skips only its own assignment, and the remaining
		' properties are still applied.
		st += "On error resume next" & vbCrLf

		' Only non-empty dropdowns emit a line, and their text goes between the quotes unchanged;
		' for example, "red" in dropdown 2 produces document.body.style.scrollbarArrowColor
		' ="red". An empty dropdown leaves that property at its default.
		st += IIf(Len(Scrollbarcolordropdown1.Text) > 0, "document.body.style.scrollbar3dlightColor =""" & Scrollbarcolordropdown1.Text & """" & vbCrLf, "")
		st += IIf(Len(Scrollbarcolordropdown2.Text) > 0, "document.body.style.scrollbarArrowColor =""" & Scrollbarcolordropdown2.Text & """" & vbCrLf, "")
		st += IIf(Len(Scrollbarcolordropdown3.Text) > 0, "document.body.style.scrollbarBaseColor =""" & Scrollbarcolordropdown3.Text & """" & vbCrLf, "")
		st += IIf(Len(Scrollbarcolordropdown4.Text) > 0, "document.body.style.scrollbarDarkshadowColor=""" & Scrollbarcolordropdown4.Text & """" & vbCrLf, "")
		st += IIf(Len(Scrollbarcolordropdown5.Text) > 0, "document.body.style.scrollbarFaceColor=""" & Scrollbarcolordropdown5.Text & """" & vbCrLf, "")
		st += IIf(Len(Scrollbarcolordropdown6.Text) > 0, "document.body.style.scrollbarHighlightColor =""" & Scrollbarcolordropdown6.Text & """" & vbCrLf, "")
		st += IIf(Len(Scrollbarcolordropdown7.Text) > 0, "document.body.style.scrollbarShadowColor =""" & Scrollbarcolordropdown7.Text & """" & vbCrLf, "")
		st += IIf(Len(Scrollbarcolordropdown8.Text) > 0, "document.body.style.scrollbarTrackColor =""" & Scrollbarcolordropdown8.Text & """" & vbCrLf, "")

		st += "</SCRIPT>" & vbCrLf
		st += "</body></html>" & vbCrLf

		' Assigning DocumentText replaces the whole page, so the script runs again with the new
		' colours.
		W1.DocumentText = st


	End Sub

	Private Sub Scrollupdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Scrollbarcolordropdown1.TextChanged, Scrollbarcolordropdown2.TextChanged, Scrollbarcolordropdown3.TextChanged, Scrollbarcolordropdown4.TextChanged, Scrollbarcolordropdown5.TextChanged, Scrollbarcolordropdown6.TextChanged

	End Sub

	''' <summary>
	''' Polls instead of reacting to each edit, and rebuilds the page only when the combined text
	''' differs from the previous tick.
	''' </summary>
	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

		Dim previousSnapshot As String = ""
		Dim st As String = ""

		previousSnapshot = _snapshot
		' For example, "red", "blue" and six empty dropdowns give "redblue".
		_snapshot = Scrollbarcolordropdown1.Text & Scrollbarcolordropdown2.Text & Scrollbarcolordropdown3.Text & Scrollbarcolordropdown4.Text & Scrollbarcolordropdown5.Text & Scrollbarcolordropdown6.Text & Scrollbarcolordropdown7.Text & Scrollbarcolordropdown8.Text


		' VB compares Nothing as equal to "", so a first tick with all eight dropdowns empty makes
		' no rebuild and the page from Load stays.
		If Not _snapshot = previousSnapshot Then
			'-----initialise the page with scrollbars
			st = "<html><body scroll=yes >" & _
			"<br><br><br><br>" & _
			"<div style=""position:absolute;top:2000px;left:0px""><br>.......<br></div><br>" & vbCrLf

			st += "<script language=vbscript>" & vbCrLf
			st += "On error resume next" & vbCrLf

			' Same dropdown-to-property mapping and empty-text rule as in the Load handler.
			st += IIf(Len(Scrollbarcolordropdown1.Text) > 0, "document.body.style.scrollbar3dlightColor =""" & Scrollbarcolordropdown1.Text & """" & vbCrLf, "")
			st += IIf(Len(Scrollbarcolordropdown2.Text) > 0, "document.body.style.scrollbarArrowColor =""" & Scrollbarcolordropdown2.Text & """" & vbCrLf, "")
			st += IIf(Len(Scrollbarcolordropdown3.Text) > 0, "document.body.style.scrollbarBaseColor =""" & Scrollbarcolordropdown3.Text & """" & vbCrLf, "")
			st += IIf(Len(Scrollbarcolordropdown4.Text) > 0, "document.body.style.scrollbarDarkshadowColor=""" & Scrollbarcolordropdown4.Text & """" & vbCrLf, "")
			st += IIf(Len(Scrollbarcolordropdown5.Text) > 0, "document.body.style.scrollbarFaceColor=""" & Scrollbarcolordropdown5.Text & """" & vbCrLf, "")
			st += IIf(Len(Scrollbarcolordropdown6.Text) > 0, "document.body.style.scrollbarHighlightColor =""" & Scrollbarcolordropdown6.Text & """" & vbCrLf, "")
			st += IIf(Len(Scrollbarcolordropdown7.Text) > 0, "document.body.style.scrollbarShadowColor =""" & Scrollbarcolordropdown7.Text & """" & vbCrLf, "")
			st += IIf(Len(Scrollbarcolordropdown8.Text) > 0, "document.body.style.scrollbarTrackColor =""" & Scrollbarcolordropdown8.Text & """" & vbCrLf, "")


			st += "</script>" & vbCrLf
			st += "</body></html>" & vbCrLf

			W1.DocumentText = st

		End If

	End Sub
End Class

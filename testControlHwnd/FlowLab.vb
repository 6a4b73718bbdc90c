' A panel of generated buttons: each Add call builds one button from the public style fields and
' hands it to a ButtonArray that places it in ExFlow1. Click, hover and leave notifications come
' back through ArrayClicked, ArrayMouseHover and ArrayMouseLeave. These are re-raised as the Arr*
' events. AddHandlerToVB6Owner can bind those events to same-named methods of a late-bound owner.
' Style fields must be set before each Add, because Add reads them at call time. Reset discards
' every button so indexes start again at zero.
Partial Public Class FlowLab

    Private MycontrolArray As ButtonArray
    Public ButtonHeight, ButtonWidth, ButtonMarginTop, ButtonMarginLeft As Integer
    Public ButtonFontname As String
    Public ButtonFontSize As Integer
    Public ButtonBold As Boolean
    ''' <summary>
    ''' Set to the array element at the last clicked index; stays Nothing until the first click.
    ''' </summary>
    Public Selected As Object = Nothing
    Public ButtenTextAlign As ContentAlignment = ContentAlignment.BottomCenter
    Public ButtonImageAlign As ContentAlignment = ContentAlignment.TopCenter
    Public ButtonStyle As FlatStyle = FlatStyle.Popup

    Public Event ArrClick(ByVal Index As Integer, ByVal Info As String)
    Public Event ArrMouseHover(ByVal Index As Integer)
    Public Event ArrMouseLeave(ByVal Index As Integer)

    Public Function GetCastType(ByVal value) As String

        Dim ss As String = ""
        Try
            ss = TypeName(value)
        Catch ex As Exception

        End Try
        Return ss
    End Function

    ''' <summary>
    ''' The array is cleared and then replaced, and ExFlow1 is emptied. The new array is then
    ''' attached to ExFlow1 as the constructor does, so the next added button gets index 0.
    ''' </summary>
    Public Sub Reset()

        MycontrolArray.Clear()
        MycontrolArray = New ButtonArray
        ExFlow1.Controls.Clear()
        MycontrolArray.SetOwner(Me.ExFlow1)
        ExFlow1.Visible = True

    End Sub

    ''' <summary>
    ''' FontList uses this count minus one to reach the button that Add has just placed.
    ''' </summary>
    Public ReadOnly Property GetControls As Integer
        Get
            Return ExFlow1.Controls.Count
        End Get
    End Property

    Public ReadOnly Property Hwnd() As Integer
        Get
            Return Me.Handle.ToInt32
        End Get
    End Property

    Public Sub Show()
        Me.Visible = True
        Me.BringToFront()
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Disposes instead of hiding, so the instance is finished after this call.
    ''' </summary>
    Public Sub [Close]()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Each binding has its own Try, so an owner lacking one of the methods still gets the others,
    ''' and every failure is silently ignored.
    ''' </summary>
    Public Sub AddHandlerToVB6Owner(ByVal vb6Owner As Object)
        Try
            AddHandler ArrClick, AddressOf vb6Owner.ArrClick
        Catch : End Try
        Try
            AddHandler ArrMouseHover, AddressOf vb6Owner.ArrMouseHover
        Catch : End Try
        Try
            AddHandler ArrMouseLeave, AddressOf vb6Owner.ArrMouseLeave
        Catch : End Try
    End Sub

    ''' <summary>
    ''' For example, ButtonMarginTop 4 and ButtonMarginLeft 2 give a margin of Top 4, Left 2, with
    ''' Right and Bottom left at 0.
    ''' </summary>
    Public Sub Add(ByVal Caption As String, Optional ByVal Filename1 As String = Nothing, Optional ByVal Filename2 As String = Nothing)
        Dim exbut As New EXButton
        Dim style As FontStyle
        Dim buttonFont As Font
        Dim buttonMargin As Padding = New Padding
        buttonMargin.Top = ButtonMarginTop
        buttonMargin.Left = ButtonMarginLeft

        exbut.Text = Caption
        If ButtonBold Then
            style = FontStyle.Bold
        Else
            style = FontStyle.Regular
        End If
        ' The size is in points. The name, size and bold flag default to the control's own font,
        ' set in the constructor.
        buttonFont = New Font(ButtonFontname, ButtonFontSize, style, System.Drawing.GraphicsUnit.Point)
        exbut.Font = buttonFont
        exbut.ImageAlign = ButtonImageAlign
        exbut.FlatStyle = ButtonStyle
        exbut.Margin = buttonMargin
        exbut.TextAlign = ButtenTextAlign
        exbut.ForeColor = Color.CornflowerBlue
        exbut.Height = ButtonHeight
        exbut.Width = ButtonWidth
        ' Len of Nothing is 0, so an omitted filename skips loading. An error from Image.FromFile
        ' is not caught here and reaches the caller.
        If Len(Filename1) > 0 Then
            exbut.BackgroundImage = Image.FromFile(Filename1)
        End If
        If Len(Filename2) > 0 Then
            exbut.Image = Image.FromFile(Filename2)
        End If

        MycontrolArray.AddNewEXButton(exbut)
        ' Count - 1 is the position of the button just added: 0 for the first, 2 for the third.
        ' ArrayClicked later looks that index up in the array.
        MycontrolArray.AddEventItem(Me, MycontrolArray.Count - 1)
        exbut.Visible = True

    End Sub

    Public Sub Removelast()
        MycontrolArray.Remove()
    End Sub
    Public Sub Remove(ByVal Index As Integer)
        MycontrolArray.Removeitem(Index)
    End Sub

    Public Sub ZOrder(ByVal index As Microsoft.VisualBasic.Compatibility.VB6.ZOrderConstants)

        Select Case index
            Case Microsoft.VisualBasic.Compatibility.VB6.ZOrderConstants.BringToFront
                Me.BringToFront()
            Case Microsoft.VisualBasic.Compatibility.VB6.ZOrderConstants.SendToBack
                Me.SendToBack()
        End Select

    End Sub

    ''' <summary>
    ''' Selected is stored before the event is raised, so handlers can already read the clicked
    ''' element.
    ''' </summary>
    Public Sub ArrayClicked(ByVal index As Integer, ByVal Thisname As String)

        Selected = MycontrolArray(index)
        RaiseEvent ArrClick(index, Thisname)

    End Sub

    Public Sub ArrayMouseHover(ByVal Index As Integer)

        RaiseEvent ArrMouseHover(Index)
    End Sub

    Public Sub ArrayMouseLeave(ByVal Index As Integer)

        RaiseEvent ArrMouseLeave(Index)
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        MycontrolArray = New ButtonArray
        MycontrolArray.SetOwner(Me.ExFlow1)
        ExFlow1.Visible = True
        ' The Single font size is converted to Integer, so a size of 8.25 becomes 8.
        ButtonBold = MyBase.Font.Bold
        ButtonFontname = MyBase.Font.Name
        ButtonFontSize = MyBase.Font.Size

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ExFlow1_Click(sender As Object, e As EventArgs) Handles ExFlow1.Click
        ' Clicks on the inner panel are routed to the control's own click handler.
        FlowLab_Click(sender, e)

    End Sub

    Private Sub FlowLab_Click(sender As Object, e As EventArgs) Handles Me.Click


    End Sub


    Private Sub ExFlow1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ExFlow1.Paint


    End Sub

    Private Sub FlowLab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Keeps ExFlow1 at the origin and as large as the control itself.
    ''' </summary>
    Private Sub FlowLab_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        ExFlow1.Top = 0
        ExFlow1.Left = 0
        ExFlow1.Width = Me.Width
        ExFlow1.Height = Me.Height
    End Sub

End Class

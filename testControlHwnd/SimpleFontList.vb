' Lists font family names in a list box, filled either from the installed system fonts or from
' font files loaded into a private collection. When a row is picked, it previews that family in a
' label and raises SelectedChanged with the family name. Whichever loader ran last sets
' _privatefont, which tells the selection handler how to turn the selected row back into a
' FontFamily.
Imports System.Windows.Forms.Design
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Drawing

Public Class SimpleFontList

    Public Event SelectedChanged(ByVal item As String)

    Dim pointF As PointF
    Dim solidBrush As SolidBrush
    Dim familyName As String
    Dim familyNameAndStyle As String
    Dim fontFamilies() As FontFamily
    Dim privateFontCollection As System.Drawing.Text.PrivateFontCollection
    ''' <summary>
    ''' Set to True by LoadPrivatefonts and False by LoadSystemFonts; the selection handler reads
    ''' it.
    ''' </summary>
    Dim _privatefont As Boolean

 
    Public Sub LoadSystemFonts()
        _privatefont = False
        privateFontCollection = New System.Drawing.Text.PrivateFontCollection()
        ' Clear out any previous entries
        ListBox1.Items.Clear()
        Dim family As FontFamily
        Dim fontStyle As FontStyle = FontStyle.Regular

        For Each family In FontFamily.Families
            ' Families without a Regular style are skipped, because the preview uses
            ' FontStyle.Regular.
            If (family.IsStyleAvailable(fontStyle)) Then
                ListBox1.Items.Add(family.Name)
            End If
        Next
    End Sub

    Public Sub LoadPrivatefonts(ByVal value As String)


        Dim fonts As FontTtfList
        _privatefont = True
        privateFontCollection = New System.Drawing.Text.PrivateFontCollection()
        ' Clear out any previous entries
        ListBox1.Items.Clear()
        fonts = New FontTtfList()
        fonts.BuildList(value)

        For i As Integer = 0 To fonts.List.Count - 1
            ' A file that fails to load is skipped silently.
            Try
                privateFontCollection.AddFontFile(fonts.List(i))
            Catch ex As Exception

            End Try

        Next
        Dim f As FontFamily
        ' Rows are added in the order of privateFontCollection.Families, so the selection handler
        ' can index Families by row number.
        For Each f In privateFontCollection.Families
            ListBox1.Items.Add(f.Name)
        Next

    End Sub

    Public Overloads Sub Show()
        Visible = True
        BringToFront()
        MyBase.Show()

    End Sub


    Public Overloads Sub Close()
        ' The control is disposed rather than hidden, so it cannot be shown again.
        Me.Dispose()

    End Sub

    Public ReadOnly Property Hwnd() As Integer
        Get
            Return Handle.ToInt32()

        End Get

    End Property

    Public Sub AddHandlerToVB6Owner(ByVal vb6Owner As Object)
        ' The handler is bound late to the owner's SelectedChanged member; if that fails, the
        ' error goes to debug output instead of the caller.
        Try
            ' This is called from VB6:
            '
            '  Private WithEvents m_ctrl as SimpleFontList
            '
            '  m_ctrl.AddHandlerToVB6Owner Me
            '
            ' This allows the VB6 form class to connect this event using VB6 syntax 
            '     (rather than AddressOf handler passed to this sub)
            AddHandler SelectedChanged, New SelectedChangedEventHandler(AddressOf vb6Owner.SelectedChanged)

        Catch err As Exception
            Dim dbg As String
            dbg = "[C#] VB6Form.AddHandler: vb6Owner.SelectedChanged threw exception" _
                & vbNewLine & err.ToString()
            System.Diagnostics.Debug.WriteLine(dbg)
        End Try
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim fontFamily As FontFamily
        ' Arial is only a placeholder; nothing is raised while SelectedIndex is -1, for example
        ' right after Items.Clear.
        fontFamily = New FontFamily("Arial")

        If (ListBox1.SelectedIndex > -1) Then
            If (_privatefont) Then
                fontFamily = privateFontCollection.Families(Me.ListBox1.SelectedIndex)
            Else


                fontFamily = New FontFamily(Me.ListBox1.SelectedItem.ToString())
            End If
            Label1.Font = New Font(fontFamily, 22, FontStyle.Regular, GraphicsUnit.Pixel)
            RaiseEvent SelectedChanged(fontFamily.Name)
        End If

    End Sub

End Class

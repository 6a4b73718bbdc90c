' A font picker that fills FlowLab1 with one flat button per font family. LoadSystemFonts uses the
' installed families that offer Regular style. LoadPrivatefonts uses families loaded from the .ttf
' files that FontTtfList finds under a folder. Each button gets a background bitmap from
' AddString, which draws the family name in that family. Each button's Tag holds the family name.
' A button click arrives as FlowLab1.ArrClick and is re-raised as SelectedChanged with that name,
' which AddHandlerToVB6Owner can bind to a late-bound owner.
Partial Public Class FontList
    Private pointF As PointF
    Private solidBrush As SolidBrush
    Private count As Integer
    Private familyName, familyNameAndStyle As String
    Private fontFamilies() As FontFamily
    ''' <summary>
    ''' Recreated by each load method; its families are the ones drawn and listed by
    ''' LoadPrivatefonts.
    ''' </summary>
    Private privateFontCollection As Drawing.Text.PrivateFontCollection
    Dim _useframe As Boolean

    Public Event SelectedChanged(ByVal item As String)

    Property Useframe As Boolean
        Get
            Return _useframe
        End Get

        Set(ByVal value As Boolean)
            _useframe = value
        End Set
    End Property

    ''' <summary>
    ''' The panel is reset first, so a second call replaces the list instead of appending to it.
    ''' </summary>
    Public Sub LoadSystemFonts()
        privateFontCollection = New Drawing.Text.PrivateFontCollection
        FlowLab1.Reset()
        ' This example determines which font styles are available for
        ' each font and, if they are available, it draws samples using  
        ' the font. The panel is scrollable and contains many samples.

        Dim thisFontFamily As FontFamily
        Dim style As FontStyle = FontStyle.Regular

        Dim fontCount As Integer = 0
        For Each thisFontFamily In FontFamily.Families
            If thisFontFamily.IsStyleAvailable(style) Then

                ' The style fields are set before every Add, because Add reads them when it builds
                ' the button.
                FlowLab1.ButtonFontSize = 10
                FlowLab1.ButtonFontname = "Arial"
                FlowLab1.ButtonHeight = 22
                ' Buttons are 20 pixels narrower than the list: a 300-wide list gives 280-wide
                ' buttons and bitmaps.
                FlowLab1.ButtonWidth = Me.Width - 20

                FlowLab1.ButtonStyle = FlatStyle.Flat
                ' The caption is empty, so the only visible text is the sample drawn on the
                ' background image.
                FlowLab1.Add("")
                ' GetControls - 1 relies on the new button being the last control in ExFlow1.
                FlowLab1.ExFlow1.Controls(FlowLab1.GetControls - 1).BackgroundImage = AddString(thisFontFamily, fontCount, style)
                FlowLab1.ExFlow1.Controls(FlowLab1.GetControls - 1).Tag = thisFontFamily.Name

            End If
        Next thisFontFamily
    End Sub
    Public Sub LoadPrivatefonts(ByVal value As String)
        privateFontCollection = New Drawing.Text.PrivateFontCollection
        FlowLab1.Reset()
        Dim thisFontFamily As FontFamily
        Dim style As FontStyle
        Dim ttfList As FontTtfList

        Dim fontCount As Integer = 0
        ttfList = New FontTtfList
        ' Only files one folder level below value are collected. An exception from the directory
        ' scan is not caught here.
        ttfList.BuildList(value)


        For i = 0 To ttfList.List.Count - 1
            ' Files that fail to load are skipped, so a bad file drops out without stopping the
            ' load.
            Try
                privateFontCollection.AddFontFile(ttfList.List.Item(i))
            Catch ex As Exception

            End Try

        Next


        ' Each family is wrapped in its own Try. If a family rejects Regular style, the Font
        ' constructor in AddString throws, and that family is skipped.
        For Each thisFontFamily In privateFontCollection.Families
            Try
                style = FontStyle.Regular

                FlowLab1.ButtonFontSize = 10
                FlowLab1.ButtonFontname = "Arial"
                ' Taller buttons leave room for the bold Arial caption over a sample drawn at 40 -
                ' 8 = 32 pixels.
                FlowLab1.ButtonHeight = 40
                FlowLab1.ButtonBold = True
                FlowLab1.ButtonWidth = Me.Width - 20
                FlowLab1.ButtonStyle = FlatStyle.Flat
                FlowLab1.Add(thisFontFamily.Name)
                FlowLab1.ExFlow1.Controls(FlowLab1.GetControls - 1).BackgroundImage = AddString(thisFontFamily, fontCount, style)
                FlowLab1.ExFlow1.Controls(FlowLab1.GetControls - 1).Tag = thisFontFamily.Name

            Catch ex As Exception

            End Try
        Next

    End Sub
    Private Sub FlowLab1_ArrClick(Index As Integer, Info As String) Handles FlowLab1.ArrClick
        ' Index is a position in ExFlow1.Controls. The Tag set during loading turns it back into
        ' the family name.
        RaiseEvent SelectedChanged(FlowLab1.ExFlow1.Controls(Index).Tag.ToString)

    End Sub

    Public Sub Show()
        Me.Visible = True
        Me.BringToFront()
        MyBase.Show()
    End Sub

    Public Sub [Close]()
        Me.Dispose()
    End Sub
    Public ReadOnly Property Hwnd() As Integer
        Get
            Return Me.Handle.ToInt32
        End Get
    End Property
    ''' <summary>
    ''' Binding is late-bound; if the owner has no SelectedChanged method, the error is ignored.
    ''' </summary>
    Public Sub AddHandlerToVB6Owner(ByVal vb6Owner As Object)
        Try
            AddHandler SelectedChanged, AddressOf vb6Owner.SelectedChanged
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Draws the family's name in that family and style on an image the size of FlowLab1's buttons.
    ''' </summary>
    Private Function AddString(ByVal family As FontFamily, ByVal index As Integer, ByVal style As FontStyle) As Image
        familyName = family.Name
        pointF = New PointF(2, 2)
        solidBrush = New SolidBrush(Color.Black)
        ' Math.Max keeps the bitmap and font sizes at least 1. A button height of 22 gives a
        ' 14-pixel font.
        Dim sample As New Bitmap(Math.Max(FlowLab1.ButtonWidth, 1), Math.Max(FlowLab1.ButtonHeight, 1))
        Using g As Graphics = Graphics.FromImage(sample), sampleFont As New Font(family, Math.Max(FlowLab1.ButtonHeight - 8, 1), style, GraphicsUnit.Pixel)
            g.DrawString(familyName, sampleFont, solidBrush, pointF)
        End Using
        Return sample
    End Function

End Class

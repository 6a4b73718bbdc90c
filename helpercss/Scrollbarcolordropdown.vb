Imports System.ComponentModel

Partial Public Class Scrollbarcolordropdown

#Region " Component members "

    ''' <summary> List of Web colors </summary>
    Private WebColors As New List(Of Color)

    ''' <summary> List of Corresponding HTML colors </summary>
    ''' <remarks> The hex strings of the Web Colors are created once in the
    ''' constructor and reused whenever the items are loaded.
    ''' </remarks>
    Private HtmlColors As New List(Of String)


    ''' <summary> Flag to determine when we can draw colors </summary>
    Private _enablecolors As Boolean

#End Region


#Region " Public Properties "
    ''' <summary> Wheter to Draw colors or not. </summary>
    <DefaultValue(False), Description("Designates if colors appear in the dropdown menu.")> _
    Public Property enablecolors() As Boolean
      Get
            ' When True, the items are the hex strings in HtmlColors, and the control draws them
            ' itself.
            Return _enablecolors
      End Get
      ' Flag to enable and draw html colors
      Set(ByVal value As Boolean)
            _enablecolors = value
            ' DrawItem uses the item index to read WebColors, so the items must match WebColors in
            ' count and order.
            If value Then
                ' Load items, replacing any already there
                Items.Clear()
                For Index As Integer = 0 To HtmlColors.Count - 1
                    Items.Add(HtmlColors(Index))
                Next
                ' Change DrawMode so we can see the colors
                DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
            Else
                ' Clear items, and set DrawMode to our normal default Drawmode
                Items.Clear()
                DrawMode = Windows.Forms.DrawMode.Normal
            End If
        End Set
    End Property



#End Region

#Region " Constructors "

    ''' <summary> Create a new instance of this control. </summary>
    ''' <param name="container">Container to hold the component in.</param>
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Required for Windows.Forms Class Composition Designer support
        MyClass.New()
        ' Registers with the designer container so the control is disposed along with the form.
        If container IsNot Nothing Then
            container.Add(Me)
        End If

    End Sub

    ''' <summary> The default constructor.</summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim htmlcolor As String = Nothing


        ' Build web color and html color lists.
        ' getting the many named colors from the Color structure
        For Each colorstr As String In [Enum].GetNames(GetType(KnownColor))
            ' get the color from known color
            Dim aColor As Color = Color.FromName(colorstr)
            ' Only add the non transparent, non systemcolor to the list
            If Not aColor.IsSystemColor AndAlso aColor <> Color.Transparent Then
                ' KnownColor also lists system colors such as Control and Window, which change
                ' with the theme. These and Transparent are left out so only fixed web colors
                ' remain.
                WebColors.Add(aColor)
            End If
        Next

        ' Must sort the list by hue, saturation and brightness
        WebColors.Sort(AddressOf SortColors)

        ' Cache the hex strings of the colors so DrawItem does not have to build them for the items.
        For idx As Integer = 0 To WebColors.Count - 1
            ' Put Html colors into the collection
            Dim aColor As Color = WebColors(idx)
            ' "x2" gives two lowercase hex digits per channel, later upper-cased. For example,
            ' Orange (255, 165, 0) becomes "#FFA500".
            htmlcolor = String.Format("#{0}{1}{2}", (aColor.R.ToString("x2")), (aColor.G.ToString("x2")), (aColor.B.ToString("x2")))

            ' Put everything in the collections.
            HtmlColors.Add(htmlcolor.ToUpper())
        Next

    End Sub



#End Region

#Region " Draw Item Events "
    ''' <summary> This will draw each item in the combo box. </summary>
    ''' <param name="sender">The combobox. </param>
    ''' <param name="e">The drawing information of the item. </param>
    ''' <remarks> A small rectangle filled with the color is drawn at the left border
    ''' of the item, followed by the hex value of the color.
    ''' </remarks>
    Private Sub Scrollbarcolordropdown_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Me.DrawItem
            ' Only runs in owner-draw mode, which enablecolors turns on with the colors.
            If _enablecolors Then

                ' Swatch width in pixels. The text starts at h + 6 = 21 pixels from the item's
                ' left edge.
                Static h As Integer = 15

            ' For a 16 pixel item, the swatch is 15 by 10, inset 3 pixels on the top, bottom and
            ' left.
            Dim c As Color
            Dim t As String
            Dim combosender As ComboBox = CType(sender, ComboBox)

            ' No item to draw
            If e.Index < 0 Then Exit Sub

            ' Set our current color
            c = WebColors(e.Index)

            ' Rectangle for the color sample
            Dim b As New Rectangle(e.Bounds.X + 3, e.Bounds.Y + 3, h, e.Bounds.Height - 6)

            ' Draw background (normal)
            e.DrawBackground()

            ' Draw the color presentation
            Using br As New SolidBrush(c)
                e.Graphics.FillRectangle(br, b)
                e.Graphics.DrawRectangle(Pens.Black, b)
            End Using

            'Show the hex equivalent
            t = String.Format("#{0}{1}{2}", (c.R.ToString("x2")), (c.G.ToString("x2")), (c.B.ToString("x2")))
            ' Draw text
            e.Graphics.DrawString(t.ToUpper, combosender.Font, Brushes.Black, e.Bounds.X + (h + 6), e.Bounds.Y)

        End If

    End Sub
#End Region

#Region " Sort "
    ''' <summary> Colors must be sorted by hue, saturation, and then brightness </summary>
    ''' <param name="x"></param>
    ''' <param name="y"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SortColors(ByVal x As Color, _
                                     ByVal y As Color) As Integer
        ' Comparison for List.Sort: a negative, zero or positive result. Colors with the same hue,
        ' saturation and brightness, such as Aqua and Cyan, compare as 0, and List.Sort does not
        ' keep their order fixed.
        Dim result As Integer

        ' Sort by hue (shades of the color.. exampe; red, red-blue, red-green)
        Dim resulthue As Integer = x.GetHue().CompareTo(y.GetHue())

        ' sort by saturation (less saturated to most saturated)
        Dim resultsat As Integer = x.GetSaturation().CompareTo(y.GetSaturation())

        ' Sort by Brightness (least bright to most bright)
        Dim resultbri As Integer = x.GetBrightness().CompareTo(y.GetBrightness())

        ' Hue first, then saturation, then brightness
        If resulthue <> 0 Then
            result = resulthue
        ElseIf resultsat <> 0 Then
            result = resultsat
        ElseIf resultbri <> 0 Then
            result = resultbri
        Else
            result = 0
        End If

        Return result
    End Function

#End Region

End Class

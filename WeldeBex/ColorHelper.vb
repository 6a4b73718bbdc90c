Imports System
Imports System.ComponentModel

Public Class ColorChangedEventArgs
    Inherits EventArgs

    Private m_RGB As RGB
    Private m_HSV As HSV
    Private m_Color As Color

    Public ReadOnly Property Color() As Color
        Get
            Return m_Color
        End Get
    End Property

    Public ReadOnly Property RGB() As RGB
        Get
            Return m_RGB
        End Get
    End Property

    Public ReadOnly Property HSV() As HSV
        Get
            Return m_HSV
        End Get
    End Property

    ''' <summary>
    ''' Each constructor fills only its own fields; the other properties keep their default value.
    ''' </summary>
    Public Sub New(ByVal RGB As RGB, ByVal HSV As HSV)
        m_RGB = RGB
        m_HSV = HSV
    End Sub

    Public Sub New(ByVal color As Color)
        m_Color = color
    End Sub
End Class


Public NotInheritable Class ColorHelper

    ' Convert HSV color code to a RGB color code.
    Public Shared Function ConvertHsvToColor(ByVal H As Integer, ByVal S As Integer, ByVal V As Integer) As Color
        Dim HSVValues As New HSV(H, S, V)
        Return ConvertHsvToColor(HSVValues)
    End Function

    Public Shared Function ConvertHsvToColor(ByVal HSVValues As HSV) As Color
        Dim RGBValues As RGB = ConvertHsvToRgb(HSVValues)
        Return Color.FromArgb(RGBValues.Red, RGBValues.Green, RGBValues.Blue)
    End Function

    ' HSV to RGB Conversion
    Public Shared Function ConvertHsvToRgb(ByVal H As Integer, ByVal S As Integer, ByVal V As Integer) As RGB
        Dim HSVValues As New HSV(H, S, V)
        Return ConvertHsvToRgb(HSVValues)
    End Function

    Public Shared Function ConvertHsvToRgb(ByVal HSVValues As HSV) As RGB
        ' All HSV parts are on a 0-255 scale. Mod 360 turns H=255 into 0, so sector 6 is never
        ' reached.
        Dim Hue As Decimal = (CDec(HSVValues.Hue) / 255D * 360D) Mod 360D
        Dim Saturation As Decimal = CDec(HSVValues.Saturation) / 255D
        Dim Brightness As Decimal = CDec(HSVValues.Brightness) / 255D

        Dim Red, Green, Blue As Decimal
        If Saturation = 0D Then
            ' If s is 0, all colors are the same.
            ' This is some flavor of gray.
            Red = Brightness
            Green = Brightness
            Blue = Brightness
        Else
            ' Calculate the appropriate sector of a 6-part color wheel.
            Dim SectorPos As Decimal = Hue / 60D
            ' A negative hue gives a negative sector that matches no case, leaving black.
            Dim SectorNumber As Integer = CInt(Math.Floor(SectorPos))

            ' Get the fractional part of the sector, this is where you are within that sector
            Dim FractionalSector As Decimal = SectorPos - SectorNumber

            ' Calculate values for the three axes of the color.
            Dim p As Decimal = Brightness * (1.0D - Saturation)
            ' With H=43, S=V=255: hue 60.706, sector 1, fraction 0.01176, q*255=252, giving
            ' RGB(252,255,0).
            Dim q As Decimal = Brightness * (1.0D - (Saturation * FractionalSector))
            Dim t As Decimal = Brightness * (1.0D - (Saturation * (1.0D - FractionalSector)))

            ' Assign the fractional colors to red, green and blue components, based on which is being varied
            ' within this sector of the wheel.
            Select Case SectorNumber
                Case 0
                    Red = Brightness
                    Green = t
                    Blue = p
                Case 1
                    Red = q
                    Green = Brightness
                    Blue = p
                Case 2
                    Red = p
                    Green = Brightness
                    Blue = t
                Case 3
                    Red = p
                    Green = q
                    Blue = Brightness
                Case 4
                    Red = t
                    Green = p
                    Blue = Brightness
                Case 5
                    Red = Brightness
                    Green = p
                    Blue = q
            End Select
        End If

        ' CInt on Decimal rounds halves to even. An S or V above 255 pushes parts out of 0-255,
        ' and Color.FromArgb then throws.
        Dim RGBValues As New RGB(CInt(Red * 255D), CInt(Green * 255D), CInt(Blue * 255D))
        Return RGBValues
    End Function

    ' RGB to HSV Conversion
    Public Shared Function ConvertRgbToHsv(ByVal RGBValues As RGB) As HSV
        Dim R As Decimal = CDec(RGBValues.Red) / 255D
        Dim G As Decimal = CDec(RGBValues.Green) / 255D
        Dim B As Decimal = CDec(RGBValues.Blue) / 255D

        ' Calculate a few basic values, the maximum value of R,G,B, the 
        ' minimum value, and the difference of the two (chroma).
        Dim MinValue As Decimal = Math.Min(Math.Min(R, G), B)
        Dim MaxValue As Decimal = Math.Max(Math.Max(R, G), B)
        Dim Chroma As Decimal = MaxValue - MinValue

        ' Value
        Dim v As Decimal = MaxValue
        ' Hue
        Dim h As Decimal
        ' Saturation
        Dim s As Decimal

        ' value of h is undefined if the color is achromatic (gray)
        If MaxValue = 0D Or Chroma = 0D Then
            s = 0D
            h = 0D
        Else
            ' Saturation
            s = Chroma / MaxValue

            ' Hue
            If R = MaxValue Then
                h = (G - B) / Chroma
            ElseIf G = MaxValue Then
                h = 2D + (B - R) / Chroma
            Else
                h = 4D + (R - G) / Chroma
            End If
        End If

        ' Turn Hue into degrees;
        ' this puts Hue in a range from 0 to 360 degrees.
        h *= 60D

        If h < 0D Then
            ' Only the R-maximum branch can go negative, when G is below B.
            h += 360D
        End If

        ' RGB(0,255,0) gives 120 degrees, stored as HSV(85,255,255). The 300 degrees above gives
        ' 212.5, which rounds to even as 212.
        Dim HSVValues As New HSV(CInt((h / 360D * 255D)), CInt(s * 255D), CInt(v * 255D))

        Return HSVValues
    End Function
End Class

''' <summary>
''' A colour by its red, green and blue parts, each 0-255.
''' </summary>
Public Structure RGB
    Private ReadOnly m_Red, m_Green, m_Blue As Integer

    Public Sub New(ByVal R As Integer, ByVal G As Integer, ByVal B As Integer)
        m_Red = R
        m_Green = G
        m_Blue = B
    End Sub

    Public ReadOnly Property Red() As Integer
        Get
            Return m_Red
        End Get
    End Property

    Public ReadOnly Property Green() As Integer
        Get
            Return m_Green
        End Get
    End Property

    Public ReadOnly Property Blue() As Integer
        Get
            Return m_Blue
        End Get
    End Property
End Structure

''' <summary>
''' A colour by its hue, saturation and brightness, each on a 0-255 scale.
''' </summary>
Public Structure HSV
    Private ReadOnly m_Hue, m_Saturation, m_Brightness As Integer

    Public Sub New(ByVal H As Integer, ByVal S As Integer, ByVal V As Integer)
        m_Hue = H
        m_Saturation = S
        m_Brightness = V
    End Sub

    Public ReadOnly Property Hue() As Integer
        Get
            Return m_Hue
        End Get
    End Property

    Public ReadOnly Property Saturation() As Integer
        Get
            Return m_Saturation
        End Get
    End Property

    Public ReadOnly Property Brightness() As Integer
        Get
            Return m_Brightness
        End Get
    End Property
End Structure

' Holds a color as hue in degrees, with saturation and luminosity from 0 to 1, and converts it to
' and from System.Drawing.Color. toColor uses the two-temporary HSL formula, with HueToRGB
' computing each channel from the hue offset by a third of the circle.
Option Explicit On
Option Strict On

Public Class HSLColor
    Public Property Hue As Integer
    Public Property Saturation As Single
    Public Property Luminosity As Single

    Public Sub New(h As Integer, s As Single, l As Single)
        Me.Hue = h
        Me.Saturation = s
        Me.Luminosity = l
    End Sub

    Public Sub New(c As Color)
        ' CInt rounds the hue to whole degrees; GetBrightness gives the HSL lightness of the
        ' color.
        Me.Hue = CInt(c.GetHue())
        Me.Saturation = c.GetSaturation()
        Me.Luminosity = c.GetBrightness()
    End Sub

    ''' <summary>
    ''' Clamps into 0 to 255: 260 gives 255 and -3 gives 0.
    ''' </summary>
    Private Function getByte(value As Integer) As Byte
        If value < 0 Then
            Return 0
        ElseIf value > 255 Then
            Return 255
        Else
            Return CByte(value)
        End If
    End Function

    Public Function toColor() As Color
        Dim r As Byte = 0
        Dim g As Byte = 0
        Dim b As Byte = 0

        If Saturation = 0 Then
            ' Zero saturation is a gray: L = 0.5 gives Fix(127.5) = 127 for each channel.
            r = getByte(CInt(Fix(Luminosity * 255)))
            g = getByte(CInt(Fix(Luminosity * 255)))
            b = getByte(CInt(Fix(Luminosity * 255)))
        Else

            Dim t1 As Single, t2 As Single
            Dim th As Single = Hue / 360.0F

            ' Example with hue 0, S 1, L 0.5: t2 = 1 and t1 = 0. Red samples th + 1/3 and gets 1,
            ' green samples 0 and gets 0, and blue wraps -1/3 to 2/3 and gets 0. The result is
            ' 255, 0, 0.
            t2 = If((Luminosity < 0.5), Luminosity * (1 + Saturation), (Luminosity + Saturation - (Luminosity * Saturation)))
            t1 = 2 * Luminosity - t2

            r = getByte(CInt(Fix(255 * HueToRGB(t1, t2, th + (1.0F / 3.0F)))))
            g = getByte(CInt(Fix(255 * HueToRGB(t1, t2, th))))
            b = getByte(CInt(Fix(255 * HueToRGB(t1, t2, th - (1.0F / 3.0F)))))
        End If

        Return Color.FromArgb(r, g, b)

    End Function

    ''' <summary>
    ''' vH is wrapped once into 0..1. The piecewise ramp then rises over the first sixth, holds v2
    ''' up to one half, falls until two thirds and stays at v1 after that.
    ''' </summary>
    Private Function HueToRGB(v1 As Single, v2 As Single, vH As Single) As Single
        If vH < 0 Then vH += 1
        If vH > 1 Then vH -= 1

        If ((6 * vH) < 1) Then Return (v1 + (v2 - v1) * 6 * vH)
        If ((2 * vH) < 1) Then Return v2
        If ((3 * vH) < 2) Then Return (v1 + (v2 - v1) * ((2.0F / 3) - vH) * 6)

        Return v1
    End Function

    ''' <summary>
    ''' All three fields must match, with the Single values compared exactly and no tolerance.
    ''' </summary>
    Public Function Equals(hsl As HSLColor) As Boolean
        Return (Me.Hue = hsl.Hue AndAlso Me.Saturation = hsl.Saturation AndAlso Me.Luminosity = hsl.Luminosity)
    End Function


End Class

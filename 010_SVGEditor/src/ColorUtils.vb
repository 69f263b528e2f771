' Converts System.Drawing colors to gray or to pure black or white, and scales hue, saturation or
' luminosity by a factor. The Adjust methods do this by converting to HSLColor, changing its
' fields and converting back. Each one returns a color whose alpha is zero unchanged, without
' going through HSLColor.
Imports System.Drawing

Public Class ColorUtils

    Public Shared Function ColorTo_Grayscale(base As Color) As Color
        Dim l As Integer
        ' This is a weighted luma sum, and assigning it to the Integer rounds it. Pure red
        ' (255,0,0) gives 76.245, which becomes 76. The result is always opaque.
        l = (base.R * 0.299) + (base.G * 0.587) + (base.B * 0.114)

        Return Color.FromArgb(255, l, l, l)
    End Function

    Public Shared Function ColorTo_BlackAndWhite(base As Color) As Color
        ' White is the default return value, so a color equal to Color.Transparent comes back
        ' white.
        ColorTo_BlackAndWhite = Color.White

        If base <> Color.Transparent Then
            Dim bw As Integer
            Dim sum As Integer
            sum = CInt(base.R) + CInt(base.G) + CInt(base.B)

            ' The threshold is on the channel sum, and alpha is ignored. (200,200,100) sums to 500
            ' and gives black, while (255,255,0) sums to 510 and gives white.
            bw = If(sum < 510, 0, 255)

            ColorTo_BlackAndWhite = Color.FromArgb(255, bw, bw, bw)
        End If
    End Function


    Public Shared Function AdjustHue(base As Color, ByVal hue As Decimal) As Color
        If base.A > 0 Then
            Dim hsl As New HSLColor(base)
            ' The hue is multiplied, not shifted: a factor of 0.5 halves it. The product is
            ' rounded to Integer before it is assigned.
            hsl.Hue = CInt(CDec(hsl.Hue) * hue)

            Return hsl.toColor()
        Else
            Return base
        End If
    End Function

    Public Shared Function AdjustBrightness(base As Color, ByVal brightness As Decimal) As Color
        If base.A > 0 Then
            Dim hsl As New HSLColor(base)
            hsl.Luminosity *= brightness

            Return hsl.toColor
        Else
            Return base
        End If
    End Function

    Public Shared Function AdjustSaturation(base As Color, ByVal saturation As Decimal) As Color
        If base.A > 0 Then
            Dim hsl As New HSLColor(base)
            hsl.Saturation *= saturation

            Return hsl.toColor()
        Else
            Return base
        End If
    End Function

    Public Shared Function AdjustHSL(base As Color, ByVal saturation As Decimal, ByVal brightness As Decimal) As Color
        If base.A > 0 Then
            Dim hsl As New HSLColor(base)
            hsl.Saturation *= saturation
            hsl.Luminosity *= brightness

            Return hsl.toColor
        Else
            Return base
        End If
    End Function

    Public Shared Function AdjustHSL(base As Color, ByVal hue As Decimal, ByVal saturation As Decimal, ByVal brightness As Decimal) As Color
        If base.A > 0 Then
            Dim hsl As New HSLColor(base)
            hsl.Hue = CInt(CDec(hsl.Hue) * hue)
            hsl.Saturation *= saturation
            hsl.Luminosity *= brightness

            Return hsl.toColor
        Else
            Return base
        End If
    End Function

    Public Shared Function isTransparent(base As Color) As Boolean
        Return base.A = 0
    End Function

End Class

Imports System.Drawing.Drawing2D

Public Module Common

    ''' <summary> The current culture's decimal separator. </summary>
    Public ReadOnly Property DecimalSeparator As String
        Get
            Return Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        End Get
    End Property

    Public Function isNumber(value As Object) As Boolean
        Return value IsNot Nothing AndAlso (TypeOf value Is Decimal OrElse IsNumeric(value))
    End Function

    ''' <summary>
    ''' A rectangle whose corners are arcs of the given diameter; zero or less gives a plain
    ''' rectangle.
    ''' </summary>
    Public Function getRoundRectangle(ByVal rect As Rectangle, ByVal RoundSize As Integer) As GraphicsPath
        Dim pth As New GraphicsPath
        If RoundSize > 0 Then
            pth.AddArc(rect.X, rect.Y, RoundSize, RoundSize, 180, 90)
            pth.AddArc(rect.Right - RoundSize, rect.Y, RoundSize, RoundSize, 270, 90)
            pth.AddArc(rect.Right - RoundSize, rect.Bottom - RoundSize, RoundSize, RoundSize, 0, 90)
            pth.AddArc(rect.X, rect.Bottom - RoundSize, RoundSize, RoundSize, 90, 90)
        Else
            pth.AddRectangle(rect)
        End If
        pth.CloseAllFigures()
        Return pth
    End Function

End Module

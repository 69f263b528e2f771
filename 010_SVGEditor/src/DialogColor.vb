' Lets the user pick a color by typing an HTML color code or by clicking and dragging over the
' imgColors swatch, with imgColorPreview showing the result. Every change ends in the txtColorHTML
' TextChanged handler, which parses the text back into the preview and _color. The constructor,
' the Load handler and mouse picks all write the text box to trigger it. In Grayscale and
' Black_White modes the constructor paints its own swatch bitmap, so picked pixels come only from
' that palette. Callers read SelectedColor and ColorType after the dialog closes.
Option Explicit On
Option Strict On

Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Public Class DialogColor

    ''' <summary>
    ''' True between MouseDown and MouseUp over imgColors, so MouseMove only picks a color while
    ''' dragging.
    ''' </summary>
    Dim _mouseDown As Boolean = False
    Dim _color As Color = Color.Black
    Dim _colorType As Common.eColorType = Common.eColorType.RGB

    ReadOnly Property SelectedColor() As Color
        Get
            Return _color
        End Get
    End Property

    ReadOnly Property ColorType() As Common.eColorType
        Get
            Return _colorType
        End Get
    End Property


    Public Sub New()
        InitializeComponent()
        RefreshLanguage()
    End Sub

    Public Sub New(Color As Color, Type As Common.eColorType)
        InitializeComponent()
        RefreshLanguage()
        ' The type is stored before the Select so ColorType reports it in every mode; an RGB call
        ' keeps the color as given and leaves the imgColors swatch untouched.
        _colorType = Type
        Select Case _colorType

            Case Common.eColorType.RGB
                _color = Color

            Case Common.eColorType.Grayscale

                _color = ColorUtils.ColorTo_BlackAndWhite(Color)

                ' The bitmap is sized to the control so that getColor maps each mouse position to
                ' one pixel.
                Dim bmp As Bitmap = New Bitmap(imgColors.Width, imgColors.Height)

                Using g As Graphics = Graphics.FromImage(bmp)

                    ' Vertical gradient: the top row is black and the bottom row white.
                    Using brush As System.Drawing.Drawing2D.LinearGradientBrush = New LinearGradientBrush(imgColors.ClientRectangle, System.Drawing.Color.Black, System.Drawing.Color.White, LinearGradientMode.Vertical)
                        g.FillRectangle(brush, imgColors.ClientRectangle)
                    End Using

                End Using

                imgColors.BorderStyle = BorderStyle.FixedSingle
                imgColors.Image = bmp
                '-----------------------------

            Case Common.eColorType.Black_White

                _color = ColorUtils.ColorTo_BlackAndWhite(Color)

                Dim bmp As Bitmap = New Bitmap(imgColors.Width, imgColors.Height)

                Using g As Graphics = Graphics.FromImage(bmp)

                    ' Splits the swatch at half its width: for a 100 pixel swatch, columns 0 to 49
                    ' are black and 50 to 99 white.
                    g.FillRectangle(Brushes.Black, 0, 0, CInt(imgColors.Width / 2), imgColors.Height)
                    g.FillRectangle(Brushes.White, CInt(imgColors.Width / 2), 0, CInt(imgColors.Width / 2), imgColors.Height)

                End Using

                imgColors.BorderStyle = BorderStyle.FixedSingle
                imgColors.Image = bmp

        End Select

        ' Assigning the text raises TextChanged, which sets the preview and re-reads _color from
        ' its HTML form.
        txtColorHTML.Text = Drawing.ColorTranslator.ToHtml(_color)
    End Sub

    Private Sub RefreshLanguage()
        DictionaryLanguage.TranslateAll(Me)
    End Sub

    Private Sub RefreshColor()
        txtColorHTML.Text = Drawing.ColorTranslator.ToHtml(_color)
    End Sub

    ''' <summary>
    ''' Samples the swatch image redrawn at control size. Coordinates are clamped into the bitmap,
    ''' so a drag to X = -5 reads column 0 and a drag past the right edge reads the last column. Any
    ''' failure while sampling yields black.
    ''' </summary>
    Private Function getColor(mousePosition As Point) As Color
        Using bmp As Bitmap = New Bitmap(imgColors.Image, imgColors.Size)
            Try
                Return bmp.GetPixel(Math.Min(Math.Max(mousePosition.X, 0), bmp.Width - 1), Math.Min(Math.Max(mousePosition.Y, 0), bmp.Height - 1))
            Catch ex As Exception
                Return Color.Black
            End Try
        End Using
    End Function

    Private Sub FormTextEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        RefreshColor()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    ''' <summary>
    ''' Text that FromHtml can't parse, such as a half-typed code, shows and stores black; otherwise
    ''' _color takes whatever the preview holds.
    ''' </summary>
    Private Sub txtColorHTML_TextChanged(sender As Object, e As EventArgs) Handles txtColorHTML.TextChanged
        Try
            imgColorPreview.BackColor = Drawing.ColorTranslator.FromHtml(txtColorHTML.Text)
        Catch ex As Exception
            imgColorPreview.BackColor = Color.Black
        End Try
        _color = imgColorPreview.BackColor
    End Sub

    Private Sub imgColors_MouseDown(sender As Object, e As MouseEventArgs) Handles imgColors.MouseDown
        _mouseDown = True
        ' The pick goes through RefreshColor so the text box and preview stay in step with _color.
        _color = getColor(e.Location)
        RefreshColor()
    End Sub

    Private Sub imgColors_MouseUp(sender As Object, e As MouseEventArgs) Handles imgColors.MouseUp
        _mouseDown = False
    End Sub

    Private Sub imgColors_MouseMove(sender As Object, e As MouseEventArgs) Handles imgColors.MouseMove
        If _mouseDown = True Then
            _color = getColor(e.Location)
            RefreshColor()
        End If
    End Sub

End Class

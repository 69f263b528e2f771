' Places a raster picture referenced by URL and draws it from an in-memory preview bitmap. The
' preview is built on demand, converted to the requested colour mode and rotated to the element's
' Rotation. Draw calls LoadImage_RAM, which reloads only when no preview exists or the colour mode
' has changed. The URL, Rotation and Preprint setters and ForceRefresh dispose the preview, so the
' next load rebuilds it. For quarter-turn rotations the stored Width and Height describe the
' unrotated picture, so getRectangle and Resize swap them.
Imports System.ComponentModel
Imports System.Text
<Serializable> _
Public Class ImageElement

    Inherits SvgElement
#Region "Override"
    <Browsable(False)> _
    Public Overrides ReadOnly Property Tag() As String
        Get
            Return "Image"
        End Get
    End Property
    Public Overrides Property ID() As String
        Get
            Return MyBase.ID
        End Get
        Set(ByVal value As String)
            MyBase.ID = value
        End Set
    End Property
    Public Overrides Property X() As Integer
        Get
            Return MyBase.X
        End Get
        Set(ByVal value As Integer)
            MyBase.X = value
        End Set
    End Property
    Public Overrides Property Y() As Integer
        Get
            Return MyBase.Y
        End Get
        Set(ByVal value As Integer)
            MyBase.Y = value
        End Set
    End Property
    Public Overrides Property Width() As Integer
        Get
            Return MyBase.Width
        End Get
        Set(ByVal value As Integer)
            MyBase.Width = value
        End Set
    End Property
    Public Overrides Property Height() As Integer
        Get
            Return MyBase.Height
        End Get
        Set(ByVal value As Integer)
            MyBase.Height = value
        End Set
    End Property
    <Browsable(False)> _
    Public Overrides Property Style() As String
        Get
            Return MyBase.Style
        End Get
        Set(ByVal value As String)
            MyBase.Style = value
        End Set
    End Property
    <Browsable(False)> _
    Public Overrides Property Bold() As Boolean
        Get
            Return MyBase.Bold
        End Get
        Set(ByVal value As Boolean)
            MyBase.Bold = value
        End Set
    End Property
    <Browsable(False)> _
    Public Overrides Property Opacity() As Decimal
        Get
            Return MyBase.Opacity
        End Get
        Set(ByVal value As Decimal)
            MyBase.Opacity = value
        End Set
    End Property
#End Region
#Region "Properties"
    ''' <summary>
    ''' The cached preview is owned by this element and is disposed whenever it is dropped or
    ''' replaced, so callers of getPreview must not keep it across a refresh.
    ''' </summary>
    Private _preview As Bitmap = Nothing
    Private Sub DropPreview()
        ' Disposing before clearing releases the bitmap at once. A Nothing preview makes the next
        ' LoadImage_RAM reload the file.
        If Me._preview IsNot Nothing Then Me._preview.Dispose()
        Me._preview = Nothing
    End Sub
    ''' <summary>
    ''' Colour mode the current preview was built for; LoadImage_RAM compares against it to decide
    ''' whether to reload.
    ''' </summary>
    Private _lastColor As Common.eColorType = Common.eColorType.RGB
    Private _preprint As Boolean = False
    Public Overridable Property Preprint() As Boolean
        Get
            Return Me._preprint
        End Get
        Set(ByVal value As Boolean)
            Me._preprint = value
            ' Preprint decides whether the preview is forced to RGB, so every assignment drops the
            ' cached bitmap, even one that sets the same value.
            Me.DropPreview()
        End Set
    End Property

    Private _url As String = String.Empty
    <Browsable(False)> _
    Public Property URL() As String
        Get
            Return Me._url
        End Get
        Set(ByVal value As String)
            ' Only a changed URL drops the preview; assigning the same path keeps the cached
            ' bitmap.
            Dim bupdate As Boolean = Not Me._url.Equals(value)
            Me._url = value
            If bupdate Then Me.DropPreview()
        End Set
    End Property
    Private _stretch As Boolean = False
    Public Property Stretch() As Boolean
        Get
            Return Me._stretch
        End Get
        Set(ByVal value As Boolean)
            ' Stretch only changes how Draw scales the preview, so the cache is kept.
            Me._stretch = value
        End Set
    End Property
    <Browsable(True), [ReadOnly](True)> _
    Public Overrides Property Macro() As String
        Get
            Return MyBase.Macro
        End Get
        Set(ByVal value As String)
            MyBase.Macro = value
        End Set
    End Property
    Public Overrides Property Rotation() As Common.eRotation
        Get
            Return MyBase.Rotation
        End Get
        Set(ByVal value As Common.eRotation)
            MyBase.Rotation = value
            ' update preview
            Me.DropPreview()
        End Set
    End Property
    <Browsable(False)> _
    Public Overrides Property Fill() As System.Drawing.Color
        Get
            Return MyBase.Fill
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.Fill = value
        End Set
    End Property
    <Browsable(False)> _
    Public Overrides Property Stroke() As System.Drawing.Color
        Get
            Return MyBase.Stroke
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.Stroke = value
        End Set
    End Property
    <Browsable(False)> _
    Public Overrides Property StrokeWidth() As Decimal
        Get
            Return MyBase.StrokeWidth
        End Get
        Set(ByVal value As Decimal)
            MyBase.StrokeWidth = value
        End Set
    End Property

#End Region
#Region "Constructor"
    Public Sub New(ByVal ID As String)
        MyBase.New(ID)
    End Sub
#End Region
#Region "Functions"
    Public Overrides Function getCodeSVG() As String
        Dim sCodeSVG As New StringBuilder()
        ' The editor-only settings are collected first and emitted as an XML comment inside the
        ' image tag, so they travel with the SVG without being attributes.
        Dim values As String = Me.getDescriptionValues()

        sCodeSVG.Append("<image ")
        sCodeSVG.AppendFormat("id='{0}' ", Me.ID)
        sCodeSVG.AppendFormat("x='{0}' ", Me.X)
        sCodeSVG.AppendFormat("y='{0}' ", Me.Y)
        sCodeSVG.AppendFormat("width='{0}' ", Me.Width)
        sCodeSVG.AppendFormat("height='{0}' ", Me.Height)
        sCodeSVG.AppendFormat("opacity='{0}' ", SvgEncoder.EncodeDecimal(Me.Opacity))
        sCodeSVG.AppendFormat("style='{0}' ", Me.Style)
        sCodeSVG.AppendFormat("xlink:href='{0}' ", Me._url)
        If values.Length > 0 Then
            ' Puts the settings comment on its own tab-indented line between the opening tag and
            ' the closing image tag. Stretch and Preprint print as True or False.
            sCodeSVG.AppendFormat(">{0}{1}<!-- {2} -->{0}</image>", vbCrLf, vbTab, values)
        Else
            sCodeSVG.Append("/>")
        End If

        Return sCodeSVG.ToString()
    End Function

    Public Overrides Function getRectangle() As System.Drawing.Rectangle
        Dim rect As Rectangle
        ' Quarter-turn rotations swap the stored size: Width 100 and Height 40 at Rotate_90 give a
        ' box 40 wide and 100 tall, matching the rotated preview.
        Select Case Me.Rotation
            Case Common.eRotation.Rotate_0, Common.eRotation.Rotate_180
                rect = New Rectangle(Me.X, Me.Y, Me.Width, Me.Height)
            Case Common.eRotation.Rotate_90, Common.eRotation.Rotate_270
                rect = New Rectangle(Me.X, Me.Y, Me.Height, Me.Width)
        End Select
        Return rect
    End Function

    Private Function getDescriptionValues() As String
        Dim sCodeSVG As New StringBuilder

        ' Rotation is written as its numeric byte value. Macro is included only when it is not
        ' blank after trimming.
        sCodeSVG.AppendFormat("#Rotation:'{0}' ", CByte(Me.Rotation))
        sCodeSVG.AppendFormat("#Stretch:'{0}' ", Me._stretch)
        If Me.Macro.Trim().Length > 0 Then sCodeSVG.AppendFormat("#Macro:'{0}' ", Me.Macro.Trim())
        sCodeSVG.AppendFormat("#Preprint:'{0}' ", Me._preprint)
        Return sCodeSVG.ToString().Trim()
    End Function
    Private Sub LoadImage_RAM(ByVal pattern As Common.eColorType)
        ' Reloads only when the colour mode has changed or no preview is cached; otherwise the
        ' existing bitmap is reused as it is.
        If Not Me._lastColor = pattern OrElse Me._preview Is Nothing Then
            ' The loaded picture is disposed when the Using ends, so each branch below must
            ' produce a separate bitmap; that is why the RGB branch clones it.
            Using pic As Bitmap = ImageUtils.LoadImage(Me._url)
                ' If the picture cannot be loaded, the old preview, which may be Nothing, stays in
                ' place.
                If pic IsNot Nothing Then
                    Dim oldPreview As Bitmap = Me._preview
                    If Me.Preprint Then
                        ' Preprint images always preview in colour. This forced RGB is also the
                        ' value that _lastColor records at the end.
                        pattern = Common.eColorType.RGB
                    End If
                    Select Case pattern
                        Case Common.eColorType.RGB
                            Me._preview = DirectCast(pic.Clone(), Bitmap)
                        Case Common.eColorType.Grayscale
                            Me._preview = BitmapEncoder.ConvertBitmapTo16bppGrayscale(pic)
                        Case Common.eColorType.Black_White
                            Me._preview = BitmapEncoder.ConvertBitmapTo1bpp(pic)
                    End Select
                    ' The replaced preview is freed only after the new one is assigned, and never
                    ' when both references point to the same object.
                    If oldPreview IsNot Nothing AndAlso oldPreview IsNot Me._preview Then oldPreview.Dispose()
                    If Me._preview IsNot Nothing Then
                        ' Rotation is baked into the preview pixels, which is why the Rotation
                        ' setter drops the cache.
                        Select Case Me.Rotation
                            Case Common.eRotation.Rotate_0
                                'nothing
                            Case Common.eRotation.Rotate_90
                                Me._preview.RotateFlip(RotateFlipType.Rotate90FlipNone)
                            Case Common.eRotation.Rotate_180
                                Me._preview.RotateFlip(RotateFlipType.Rotate180FlipNone)
                            Case Common.eRotation.Rotate_270
                                Me._preview.RotateFlip(RotateFlipType.Rotate270FlipNone)
                        End Select
                    End If
                End If
            End Using
        End If
        Me._lastColor = pattern
    End Sub
    Public Overrides Sub Draw(ByRef g As System.Drawing.Graphics, rect As System.Drawing.Rectangle, pattern As Common.eColorType)
        Me.LoadImage_RAM(pattern)
        Try
            If Me._stretch Then
                g.DrawImage(Me._preview, rect.X, rect.Y, rect.Width, rect.Height)
            Else
                Dim perfScaleX As Single = CSng(rect.Width) / CSng(Me._preview.Width)
                Dim perfScaleY As Single = CSng(rect.Height) / CSng(Me._preview.Height)
                ' Without Stretch, the smaller ratio keeps the aspect ratio and fits the picture
                ' inside rect from its top-left corner. A rect of 200x100 and a preview of 400x100
                ' give ratios 0.5 and 1, so the picture is drawn at 200x50.
                Dim scale As Single = If(perfScaleY < perfScaleX, perfScaleY, perfScaleX)
                Dim drawSize As Size = New Size(CInt(Me._preview.Width * scale), CInt(Me._preview.Height * scale))
                g.DrawImage(Me._preview, rect.X, rect.Y, drawSize.Width, drawSize.Height)
            End If
        Catch ex As System.Exception
            ' Any failure, including a missing preview, falls back to the built-in default image
            ' centred on the element's Width and Height. With Width 100 and a 32-pixel image, it
            ' starts at rect.X + 34.
            Using img As Bitmap = DirectCast(My.Resources.default_image.Clone(), Bitmap)
                g.DrawImage(img, rect.X + CInt(Me.Width / 2) - CInt(img.Width / 2), rect.Y + CInt(Me.Height / 2) - CInt(img.Height / 2))
            End Using
        End Try
    End Sub
    Public Overrides Sub Resize(ByVal newRectangle As System.Drawing.Rectangle)
        ' Inverse of getRectangle: for quarter turns the new box's height becomes Width, so a
        ' 40x100 box stores Width 100 and Height 40. Sizes of zero or less are clamped to 1.
        Select Case Me.Rotation
            Case Common.eRotation.Rotate_0, Common.eRotation.Rotate_180
                Me.X = newRectangle.X
                Me.Y = newRectangle.Y
                Me.Width = If(newRectangle.Width > 0, newRectangle.Width, 1)
                Me.Height = If(newRectangle.Height > 0, newRectangle.Height, 1)
            Case Common.eRotation.Rotate_90, Common.eRotation.Rotate_270
                Me.X = newRectangle.X
                Me.Y = newRectangle.Y
                Me.Width = If(newRectangle.Height > 0, newRectangle.Height, 1)
                Me.Height = If(newRectangle.Width > 0, newRectangle.Width, 1)
        End Select
    End Sub
    ''' <summary>
    ''' Returns the cached bitmap or Nothing, typed as Object; the element still owns it and
    ''' disposes it.
    ''' </summary>
    Public Function getPreview() As Object
        Return Me._preview
    End Function
    Public Function isAlphaRegion(ByVal region As Rectangle) As Boolean
        Dim isAlpha As Boolean = False
        ' The To bounds are inclusive, so a region 2 wide and 2 high tests 9 points in preview
        ' pixel coordinates. Exit For leaves only the inner loop, but the result stays True once
        ' any point is transparent.
        For posX As Int32 = region.X To (region.X + region.Width)
            For posY As Int32 = region.Y To (region.Y + region.Height)
                If isAlphaRegion(posX, posY) Then
                    isAlpha = True
                    Exit For
                End If
            Next
        Next
        Return isAlpha
    End Function
    Public Function isAlphaRegion(ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim isAlpha As Boolean = False
        Try
            ' Points outside the preview give False. Any exception, such as no preview being
            ' loaded, is swallowed and also gives False.
            If (x < Me._preview.Width AndAlso x >= 0) AndAlso (y < Me._preview.Height AndAlso y >= 0) Then
                Dim pixel As System.Drawing.Color = Me._preview.GetPixel(x, y)
                isAlpha = ColorUtils.isTransparent(pixel)
            End If
        Catch ex As Exception
        End Try
        Return isAlpha
    End Function
    Public Sub ForceRefresh()
        ' Drops the cache and rebuilds it at once with the last colour mode, so a file changed at
        ' the same URL is read again.
        Me.DropPreview()
        Me.LoadImage_RAM(Me._lastColor)
    End Sub

#End Region

End Class

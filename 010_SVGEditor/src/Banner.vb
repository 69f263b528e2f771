''' <summary>
''' Draws a text or image banner at a corner or the centre of an area sized by the SVGDocument's
''' Width and Height. Only the constructors set the banner type, and Draw paints nothing for an
''' image banner whose Bitmap is Nothing. The left and top edges sit a margin of 4 in, while right
''' and bottom placements subtract the banner size plus 8. For example, a 50-wide banner at
''' Top_Right on a 200-wide document starts at x = 200 - 50 - 8 = 142. Text is measured with the
''' Graphics, drawn over a rectangle filled with Background, and its brushes are disposed
''' afterwards. Images are drawn at their own size.
''' </summary>
Public Class Banner
  Private Enum eBannerType As Byte
    Other = 0
    Image
    Text
  End Enum
  Enum eBannerLocation As Byte
    Top_Left = 0
    Top_Right
    Bottom_Left
    Bottom_Right
    Center
  End Enum

#Region "properties"
  Private _type As eBannerType = eBannerType.Other

  Private _text As String = String.Empty
  Public Property Text() As String
    Get
      Return _text
    End Get
    Set(ByVal value As String)
      _text = value
    End Set
  End Property

  Private _bitmap As Bitmap = Nothing
  Public Property Bitmap() As Bitmap
    Get
      Return _bitmap
    End Get
    Set(ByVal value As Bitmap)
      _bitmap = value
    End Set
  End Property

  Private _location As eBannerLocation = eBannerLocation.Top_Left
  Public Property Location() As eBannerLocation
    Get
      Return _location
    End Get
    Set(ByVal value As eBannerLocation)
      _location = value
    End Set
  End Property

  Private _background As Color = Color.Transparent
  Public Property Background() As Color
    Get
      Return _background
    End Get
    Set(ByVal value As Color)
      _background = value
    End Set
  End Property

  Private _forecolor As Color = Color.Black
  Public Property Forecolor() As Color
    Get
      Return _forecolor
    End Get
    Set(ByVal value As Color)
      _forecolor = value
    End Set
  End Property

  Private _font As Font = New Font("Arial", 10)
  Public Property Font() As Font
    Get
      Return _font
    End Get
    Set(ByVal value As Font)
      _font = value
    End Set
  End Property

#End Region

#Region "costructors"
  Sub New(ByVal text As String, ByVal font As Font, ByVal location As eBannerLocation)
    Me._type = eBannerType.Text
    Me._text = text
    Me._font = font
    Me._location = location
  End Sub
  Sub New(ByVal file As String, ByVal location As eBannerLocation)
    Me._type = eBannerType.Image
    Me._bitmap = ImageUtils.LoadImage(file)
    Me._location = location
  End Sub
  Sub New(ByVal bmp As Bitmap, ByVal location As eBannerLocation)
    Me._type = eBannerType.Image
    Me._bitmap = bmp
    Me._location = location
  End Sub
#End Region

#Region "methods"
  Public Sub Draw(ByRef svg As SVGDocument, ByRef g As Graphics)
    Dim margin As Integer = 4
    Dim w As Integer = svg.Width
    Dim h As Integer = svg.Height
    Dim xo As Integer = 0
    Dim yo As Integer = 0
    Dim bw As Integer = 0
    Dim bh As Integer = 0
    Select Case _type
      Case eBannerType.Image
        If Bitmap Is Nothing Then Exit Sub
        bw = Bitmap.Width
        bh = Bitmap.Height
      Case eBannerType.Text
        bw = CInt(g.MeasureString(Me._text, Me._font).Width)
        bh = CInt(g.MeasureString(Me._text, Me._font).Height)
      Case Else
        Exit Sub
    End Select
    Select Case _location
      Case eBannerLocation.Top_Left
        xo = margin
        yo = margin
      Case eBannerLocation.Top_Right
        xo = w - bw - margin * 2
        yo = margin
      Case eBannerLocation.Bottom_Left
        xo = margin
        yo = h - bh - margin * 2
      Case eBannerLocation.Bottom_Right
        xo = w - bw - margin * 2
        yo = h - bh - margin * 2
      Case eBannerLocation.Center
        xo = CInt(w / 2 - bw / 2)
        yo = CInt(h / 2 - bh / 2)
    End Select
    Select Case _type
      Case eBannerType.Image
        g.DrawImage(Bitmap, xo, yo)
      Case eBannerType.Text
        Using bgBrush As New SolidBrush(Background), fgBrush As New SolidBrush(Forecolor)
          g.FillRectangle(bgBrush, xo, yo, bw, bh)
          g.DrawString(Text, Font, fgBrush, xo, yo)
        End Using
    End Select
  End Sub
#End Region

End Class

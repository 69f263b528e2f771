''' <summary>
''' Describes a QR code element on a label: its position, its encoded text and a bitmap rendered
''' from that text with the Gma.QrCodeNet Windows control. Setting Testo or CellSize re-renders the
''' bitmap at once, while EditorSize renders it on first read if it is still missing and then scales
''' its width by CellSize. Most setters raise Changed so a listener can redraw. Clone gives a
''' shallow copy.
''' </summary>
Public Class LabelQrcode
    Implements ICloneable
    ''' <summary>
    ''' Raised after X, Y, Macro, Testo or CellSize is set, even when the new value equals the old
    ''' one.
    ''' </summary>
    Public Event Changed(ByVal sender As Object, ByVal e As EventArgs)

    Private m_X As Integer = 0
    Private m_Y As Integer = 10
    Private m_EditorSize As Integer = 50     'Può essere utilizzato esternamente per impostare la dimensione, ma deve essere dipendente del MODELLO della stampante
    Private m_macro As String = ""
    Private m_testo As String = ""
    ''' <summary>
    ''' The image stays Nothing until Testo or CellSize is set, or until EditorSize first reads it,
    ''' which generates it when it is still missing.
    ''' </summary>
    Private m_Image As Image = Nothing

    Public Sub New()
        m_testo = ""
    End Sub

    Public Property X() As Integer
        Get
            Return m_X
        End Get
        Set(ByVal value As Integer)
            ' Negative coordinates are stored as 0, so -5 becomes 0.
            If value < 0 Then value = 0
            m_X = value
            RaiseEvent Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property Y() As Integer
        Get
            Return m_Y
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            m_Y = value
            RaiseEvent Changed(Me, New EventArgs)
        End Set
    End Property

    Public ReadOnly Property EditorSize() As Integer
        Get
            If m_Image Is Nothing Then m_Image = Me.GenerateQRCode()
            ' Width times one eighth times CellSize, converted to Integer: a 200-pixel image with
            ' the default CellSize of 5 gives 200 * 0.125 * 5 = 125.
            Return m_Image.Width * 0.125 * m_CellSize
        End Get
        'Caso particolare:
        'Non è possibile attribuire dimensioni differenti da m_Image.Width
        'o dal valore 0, pertanto l'attributo in oggetto diventa proprietà di sola lettura
    End Property

    Public Property Macro() As String
        Get
            Return m_macro
        End Get
        Set(ByVal Value As String)
            m_macro = Value
            RaiseEvent Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property Testo() As String
        Get
            Return m_testo
        End Get
        Set(ByVal value As String)
            m_testo = value
            m_Image = Me.GenerateQRCode()
            RaiseEvent Changed(Me, New EventArgs)
        End Set
    End Property

    Public ReadOnly Property Image() As Image
        Get
            Return m_Image
        End Get
    End Property

#Region "Coordinates Parent - no Serialization"
    ''' <summary>
    ''' Placement of an enclosing area; XmlIgnore keeps these out of XmlSerializer output, and their
    ''' setters raise no Changed event.
    ''' </summary>
    Private m_ParentX1, m_ParentX2, m_ParentY1, m_ParentY2 As Integer
    <Xml.Serialization.XmlIgnore()> Public Property ParentX1() As Integer
        Get
            Return m_ParentX1
        End Get
        Set(ByVal value As Integer)
            m_ParentX1 = value
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()> Public Property ParentX2() As Integer
        Get
            Return m_ParentX2
        End Get
        Set(ByVal value As Integer)
            m_ParentX2 = value
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()> Public Property ParentY1() As Integer
        Get
            Return m_ParentY1
        End Get
        Set(ByVal value As Integer)
            m_ParentY1 = value
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()> Public Property ParentY2() As Integer
        Get
            Return m_ParentY2
        End Get
        Set(ByVal value As Integer)
            m_ParentY2 = value
        End Set
    End Property
#End Region

    Private m_CellSize As Integer = 5
    Public Property CellSize() As Integer
        Get
            Return m_CellSize
        End Get
        Set(ByVal value As Integer)
            m_CellSize = value
            ' CellSize does not reach GenerateQRCode, so the new bitmap keeps the same pixel size;
            ' CellSize only changes the value EditorSize computes.
            m_Image = Me.GenerateQRCode()
            RaiseEvent Changed(Me, New EventArgs)
        End Set
    End Property

#Region "Methods"

    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' MemberwiseClone copies fields shallowly, so the copy and the original point at the same
        ' Image bitmap, and the copy keeps the Changed subscribers the original had.
        Return Me.MemberwiseClone
    End Function

#Region "Image"
    Private m_ForPreview As Boolean = False
    Public Property ForPreview() As Boolean
        Get
            Return m_ForPreview
        End Get
        Set(ByVal value As Boolean)
            m_ForPreview = value
        End Set
    End Property

    Private Function GenerateQRCode() As Image
        Dim Img As Image
        Using QrCodeControl As New Gma.QrCodeNet.Encoding.Windows.Render.QrCodeControl()
            QrCodeControl.Text = m_testo
            QrCodeControl.Artistic = False
            QrCodeControl.AutoSize = True
            Img = New Bitmap(QrCodeControl.Size.Width, QrCodeControl.Size.Height)
            ' The control is drawn into the whole bitmap area; the Using block then disposes the
            ' control while the returned bitmap stays alive for the caller.
            QrCodeControl.DrawToBitmap(CType(Img, Bitmap), New Rectangle(New Point(0, 0), Img.Size))
        End Using
        Return Img
    End Function
#End Region
#End Region
End Class

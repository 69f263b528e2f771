' Draws a vertical list of menu items itself, with no child controls: each visible item gets a
' full-width band of ItemHeight pixels stacked from the top, and painting fills that band, then
' draws the item's icon, its text and a faint separator line. GenerateItems is the one place that
' lays out the bands and subscribes to each item's change notification, and it reruns whenever the
' items, the heights or the control size change, or when an item reports a change. Mouse positions
' are matched against the stored bands to choose the cursor and, on release, the selected index,
' which raises SelectedIndexChanged. Selection is kept as an index into the items array, with -1
' meaning none.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

<Serializable()>
Public Class UcVerticalMenu
    ''' <summary>
    ''' Left offset in pixels of each icon inside its band.
    ''' </summary>
    Private Const PADDING As Integer = 2
#Region "Constructor"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region
#Region "Properties"
    ''' <summary>
    ''' Starts as an empty array rather than Nothing, so layout, hit testing and painting simply
    ''' loop zero times before items are assigned.
    ''' </summary>
    Private _items() As VerticalMenuitem = New VerticalMenuitem() {}
    Public Property Items() As VerticalMenuitem()
        Get
            Return _items
        End Get
        Set(ByVal value As VerticalMenuitem())
            _items = value
            ' The first item is selected only when nothing was selected; an existing index is kept
            ' while it still fits the new array.
            If _selectedIndex >= _items.Length Then
                _selectedIndex = -1
            End If
            If _selectedIndex = -1 AndAlso _items.Length > 0 Then
                _selectedIndex = 0
            End If
            GenerateItems()
        End Set
    End Property
    Private _selectedIndex As Integer = -1
    <Browsable(False)>
    Public Property SelectedIndex() As Integer
        Get
            Return _selectedIndex
        End Get
        Set(ByVal value As Integer)
            ' Raises the event on every assignment, even when the value equals the current index.
            _selectedIndex = value
            Me.Invalidate()
            RaiseEvent SelectedIndexChanged(Me, _selectedIndex)
        End Set
    End Property
    <Browsable(False)>
    Public ReadOnly Property SelectedItem() As VerticalMenuitem
        Get
            If _selectedIndex > -1 Then
                Return _items(_selectedIndex)
            Else
                Return Nothing
            End If
        End Get
    End Property
    Private _backItem As Color = Color.Gainsboro
    Public Property BackItem() As Color
        Get
            Return _backItem
        End Get
        Set(ByVal value As Color)
            _backItem = value
            Me.Invalidate()
        End Set
    End Property
    Private _backItemSelection As Color = Color.DeepSkyBlue
    Public Property BackItemSelection() As Color
        Get
            Return _backItemSelection
        End Get
        Set(ByVal value As Color)
            _backItemSelection = value
            Me.Invalidate()
        End Set
    End Property
    Private _forecolorSelection As Color = Color.White
    Public Property ForecolorSelection() As Color
        Get
            Return _forecolorSelection
        End Get
        Set(ByVal value As Color)
            _forecolorSelection = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Bands hold absolute positions, so changing this or IconHeight reruns the layout rather than
    ''' only repainting.
    ''' </summary>
    Private _itemHeight As Integer = 42
    Public Property ItemHeight() As Integer
        Get
            Return _itemHeight
        End Get
        Set(ByVal value As Integer)
            _itemHeight = value
            GenerateItems()
        End Set
    End Property
    Private _iconHeight As Integer = 32
    Public Property IconHeight() As Integer
        Get
            Return _iconHeight
        End Get
        Set(ByVal value As Integer)
            _iconHeight = value
            GenerateItems()
        End Set
    End Property
#End Region
#Region "Methods"
    Private Sub GenerateItems()
        Dim y As Integer = 0
        For Each item As VerticalMenuitem In _items
            ' Removing before adding keeps exactly one subscription per item, even though this
            ' method runs on every resize and property change.
            RemoveHandler item.ItemChanged, AddressOf Item_Changed
            AddHandler item.ItemChanged, AddressOf Item_Changed
            ' Hidden items get no band and take no vertical space. For example, with three
            ' 42-pixel items and the middle one hidden, the bands start at 0 and 42. A hidden item
            ' keeps whatever Bounds it had before, which is why hit testing and painting also
            ' check Visible.
            If item.Visible Then
                ' Width follows the control, which is why OnSizeChanged reruns this method.
                item.Bounds = New Rectangle(0, y, Me.Width, _itemHeight)
                y = y + _itemHeight
            End If
        Next
        Me.Invalidate()
    End Sub
    Private Function getItemIndexFromPoint(point As Point) As Integer
        Dim index As Integer = -1
        ' Returns the first visible item whose band contains the point, or -1 when the point lies
        ' below the last band.
        For i As Integer = 0 To _items.Length - 1
            If _items(i).Visible AndAlso _items(i).Bounds.Contains(point) Then
                index = i
                Exit For
            End If
        Next
        Return index
    End Function
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        DoubleBuffered = True
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                   ControlStyles.ResizeRedraw Or _
                   ControlStyles.OptimizedDoubleBuffer Or _
                   ControlStyles.SupportsTransparentBackColor Or _
                   ControlStyles.Selectable, True)

        UpdateStyles()
    End Sub
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' Applies from version 6.1 onwards.
            If Environment.OSVersion.Version >= New Version(6, 1) Then
                Dim cp As CreateParams = MyBase.CreateParams
                cp.ExStyle = cp.ExStyle Or &H2000000
                Return cp
            Else
                Return MyBase.CreateParams
            End If
        End Get
    End Property
    Protected Overrides Sub OnSizeChanged(e As EventArgs)
        MyBase.OnSizeChanged(e)
        GenerateItems()
    End Sub
#End Region
#Region "Events"
    Public Event SelectedIndexChanged(sender As UcVerticalMenu, index As Integer)
    Private Sub UcVerticalMenu_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        e.Graphics.SmoothingMode = SmoothingMode.HighQuality
        For i As Integer = 0 To _items.Length - 1
            Dim item As VerticalMenuitem = _items(i)
            Dim sel As Boolean = _selectedIndex = i
            If item.Visible Then
                Dim x As Integer = 0 'Posición relativa
                Dim iconY As Integer = 0
                'Background
                If sel Then
                    Using b As New SolidBrush(_backItemSelection)
                        e.Graphics.FillRectangle(b, item.Bounds)
                    End Using
                Else
                    Using b As New SolidBrush(_backItem)
                        e.Graphics.FillRectangle(b, item.Bounds)
                    End Using
                End If
                'Icon
                x = PADDING
                If item.Icon IsNot Nothing Then
                    ' Icons taller than IconHeight are scaled to an IconHeight square, and smaller
                    ' ones keep their own size. With ItemHeight 42 and IconHeight 32, a 48-pixel
                    ' icon is drawn 32 by 32 at 21-16=5 below the band top, and a 24-pixel icon is
                    ' drawn at its own size at 21-12=9.
                    If item.Icon.Height > _iconHeight Then
                        iconY = CInt(_itemHeight / 2 - _iconHeight / 2) + item.Bounds.Y
                        e.Graphics.DrawImage(item.Icon, x, iconY, _iconHeight, _iconHeight)
                    Else
                        iconY = CInt(_itemHeight / 2 - item.Icon.Height / 2) + item.Bounds.Y
                        e.Graphics.DrawImage(item.Icon, x, iconY, item.Icon.Width, item.Icon.Height)
                    End If
                End If
                'Text
                x = _iconHeight + 2
                ' Centers the measured text height inside the band, as an offset from the band's
                ' top.
                Dim y1 As Integer = CInt(_itemHeight / 2 - e.Graphics.MeasureString(item.Text, Font).Height / 2)
                If sel Then
                    Using b As New SolidBrush(_forecolorSelection)
                        e.Graphics.DrawString(item.Text, Font, b, item.Bounds.X + x, item.Bounds.Y + y1)
                    End Using
                Else
                    Using b As New SolidBrush(ForeColor)
                        e.Graphics.DrawString(item.Text, Font, b, item.Bounds.X + x, item.Bounds.Y + y1)
                    End Using
                End If
                'Separador
                Using p As New Pen(Color.FromArgb(70, Color.Black))
                    ' A semi-transparent black line on the band's last pixel row separates each
                    ' item from the next.
                    e.Graphics.DrawLine(p, item.Bounds.X, item.Bounds.Bottom - 1, item.Bounds.Width, item.Bounds.Bottom - 1)
                End Using


            End If
        Next
    End Sub
    Private Sub Item_Changed(ByVal sender As VerticalMenuitem)
        ' Any change to an item can alter its visibility and so shift every band below it, hence a
        ' full re-layout.
        GenerateItems()
    End Sub
    Private Sub UcVerticalMenu_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        Dim index As Integer = getItemIndexFromPoint(e.Location)
        If index <> -1 Then
            ' Only visible items count, so the pointer shows a hand over real bands and the
            ' default cursor over the empty area below them.
            Me.Cursor = Cursors.Hand
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub
    Private Sub UcVerticalMenu_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        Dim index As Integer = getItemIndexFromPoint(e.Location)
        If index <> -1 Then
            ' Sets the field directly, so repainting and raising the event happen here; clicking
            ' the item that is already selected still raises the event, and a click outside every
            ' visible band leaves the selection unchanged.
            _selectedIndex = index
            Me.Invalidate()
            RaiseEvent SelectedIndexChanged(Me, _selectedIndex)
        End If
    End Sub
#End Region
End Class

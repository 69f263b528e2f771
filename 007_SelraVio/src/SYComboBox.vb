' A ListControl that hosts a MyCombo docked Fill and forwards its selection, item, binding and
' autocomplete properties to that inner combo. Setters that change the selection or text
' invalidate this control, because in touch screen mode it paints its own face over the inner
' combo: the text, a gradient arrow button and the borders. A click or SimulateClick opens a
' FormComboBoxTouch dialog for choosing an item. Resizing clamps the size to the MIN_/MAX_
' constants, and changes to the inner combo's SelectedValue are raised again as this control's
' event. QueryValue renders the selected value as an SQL literal.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D

Public Class SYComboBox
    Inherits ListControl

    Dim WithEvents m_combo As New MyCombo
    Private m_CaseSensitive As Boolean = false
    Public Property IsCaseSensitive As Object

#Region "Properties"


    Private ReadOnly Property ButtonRect As Rectangle
        Get
            ' A square at the right edge whose side equals the control height. For example, width
            ' 150 and height 24 give x 126, y 1, 24 wide and 23 high.
            Return New Rectangle(Width - Height, 1, Height, Height - 1)
        End Get
    End Property
    '
    'Override properties
    '
    Public Overrides Property SelectedIndex() As Integer
        Get
            Return m_combo.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            m_combo.SelectedIndex = value
            ' Repaints so that the text drawn by this control in touch mode matches the new
            ' selection.
            Invalidate()
        End Set
    End Property
    Public Property SelectedValue() As Object
        Get
            Return m_combo.SelectedValue
        End Get
        Set(ByVal value As Object)
            m_combo.SelectedValue = value
            Invalidate()
        End Set
    End Property
    Public Property SelectedText() As String
        Get
            Return m_combo.SelectedText
        End Get
        Set(ByVal value As String)
            m_combo.SelectedText = value
            Invalidate()
        End Set
    End Property

    Public Shadows Property Text As String
        Get
            Return m_combo.Text
        End Get
        Set(ByVal value As String)
            m_combo.Text = value
            Invalidate()
        End Set
    End Property

    Public Property SelectedItem() As Object
        Get
            Return m_combo.SelectedItem
        End Get
        Set(ByVal value As Object)
            m_combo.SelectedItem = value
            Invalidate()
        End Set
    End Property
    Public ReadOnly Property Items() As ComboBox.ObjectCollection
        Get
            Return m_combo.Items
        End Get
    End Property
    '
    'new properties
    '
    Public Property AutoCompleteCustomSource() As AutoCompleteStringCollection
        Get
            Return m_combo.AutoCompleteCustomSource
        End Get
        Set(ByVal value As AutoCompleteStringCollection)
            m_combo.AutoCompleteCustomSource = value
        End Set
    End Property
    Public Property AutoCompleteMode() As AutoCompleteMode
        Get
            Return m_combo.AutoCompleteMode
        End Get
        Set(ByVal value As AutoCompleteMode)
            m_combo.AutoCompleteMode = value
        End Set
    End Property
    Public Property AutoCompleteSource() As AutoCompleteSource
        Get
            Return m_combo.AutoCompleteSource
        End Get
        Set(ByVal value As AutoCompleteSource)
            m_combo.AutoCompleteSource = value
        End Set
    End Property

    Public Overloads Property DataSource() As Object
        Get
            Return m_combo.DataSource
        End Get
        Set(ByVal value As Object)
            m_combo.DataSource = value
        End Set
    End Property
    Public Property DropDownStyle() As ComboBoxStyle
        Get
            Return m_combo.DropDownStyle
        End Get
        Set(ByVal value As ComboBoxStyle)
            m_combo.DropDownStyle = value
        End Set
    End Property

    Public ReadOnly Property QueryValue() As String
        Get
            If Me.SelectedValue Is Nothing Then
                ' Nothing maps to the literal NULL.
                Return "NULL"
            ElseIf TypeOf Me.SelectedValue Is String Then
                ' Strings are wrapped in single quotes with inner quotes doubled, so it's becomes
                ' 'it''s'.
                Return "'" + Me.SelectedValue.ToString().Replace("'", "''") + "'"
            Else
                ' For example, a value that prints as 3,5 under a comma-decimal culture becomes
                ' 3.5.
                Return Me.SelectedValue.ToString.Replace(",", ".") ' Add this because the Cstr don't convert all the time the same way
            End If
        End Get
    End Property
#End Region

    Public Overloads Property DisplayMember() As String
        Get
            Return m_combo.DisplayMember
        End Get
        Set(ByVal value As String)
            m_combo.DisplayMember = value
        End Set
    End Property

    Public Overloads Property ValueMember() As String
        Get
            Return m_combo.ValueMember
        End Get
        Set(ByVal value As String)
            m_combo.ValueMember = value
        End Set
    End Property
    Public Property AutoUpdateSearch() As Boolean
        Get
            Return m_combo.AutoUpdateSearch
        End Get
        Set(ByVal value As Boolean)
            m_combo.AutoUpdateSearch = value
        End Set
    End Property
    '
    'Constructor
    '
    Public Sub New()
        MyBase.New()
        '
        ' This call is required by the Windows Form Designer.
        '
        InitializeComponent()
        '
        ' Add any initialization after the InitializeComponent() call
        ' Initialize combobox
        '
        Me.SuspendLayout()

        m_combo.Margin = New System.Windows.Forms.Padding(0)
        m_combo.Location = New System.Drawing.Point(0, 0)
        ' Goes through MyCombo's Size setter, so the height becomes a font size for the inner
        ' combo.
        m_combo.Size = Size
        m_combo.Visible = True

        MyBase.Controls.Add(m_combo)
        ' Docking Fill triggers MyCombo.OnDockChanged, which sets the inner height to this
        ' control's height.
        m_combo.Dock = DockStyle.Fill

        ' UserPaint lets OnPaint draw the touch-mode face; double buffering with all painting in
        ' WM_PAINT avoids a separate background erase.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        Me.ResumeLayout()

    End Sub
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        'Basic color scheme
        If Common.TouchScreenMode Then
            ' Sets ForeColor here because DrawText takes its brush from ForeColor.
            If Enabled Then
                e.Graphics.Clear(Color.White)
                ForeColor = Color.Black
            Else
                e.Graphics.Clear(SystemColors.Control)
                ForeColor = Color.Gray
            End If

            'Paint

            Dim txt As String = String.Empty
            ' Text is drawn only when an item is selected; otherwise an empty string is passed.
            If (SelectedIndex > -1) Then
                If Not (Text Is Nothing) Then
                    txt = Text.ToString()
                End If
            End If

            DrawText(txt, e.Graphics)
            DrawButton(ButtonRect, e.Graphics)
            ' Borders are drawn last so they lie over the text and the button.
            DrawBorders(ClientRectangle, e.Graphics)

        End If

    End Sub
    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseClick(e)
        If Common.TouchScreenMode Then
            ' Passes the inner combo to the dialog, and assigns the result through SelectedIndex
            ' so that Invalidate repaints the face.
            Using k As New FormComboBoxTouch(m_combo)

                k.ShowDialog()
                If k.SelectedIndex >= 0 Then
                    SelectedIndex = k.SelectedIndex
                End If
            End Using
        End If
    End Sub
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        If Common.TouchScreenMode Then
            ' Draws the hover button directly without a full repaint; the next OnPaint or
            ' OnMouseLeave draws the normal button again.
            Dim gHover As Graphics = CreateGraphics()
            DrawButtonHilighted(ButtonRect, gHover)
            gHover.Dispose()
        End If
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        If Common.TouchScreenMode Then
            Dim gLeave As Graphics = CreateGraphics()
            DrawButton(ButtonRect, gLeave)
            gLeave.Dispose()
        End If
    End Sub
    Private Sub UCombo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Setting Height inside the Resize handler raises Resize again, but the clamped value then
        ' passes both checks, so it settles.
        If Height >= MAX_COMBOHEIGHT Then
            Height = MAX_COMBOHEIGHT
        End If
        If Height <= MIN_COMBOHEIGHT Then
            Height = MIN_COMBOHEIGHT
        End If
        If Width >= Int32.MaxValue Then
            Width = Int32.MaxValue
        End If
        ' Width has only a lower bound in effect, since an Integer cannot exceed Int32.MaxValue.
        If Width <= MIN_COMBOWIDTH Then
            Width = MIN_COMBOWIDTH
        End If
        Invalidate()
    End Sub

    Private Sub MyCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_combo.SelectedIndexChanged

    End Sub
    Private Sub MyCombo_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_combo.SelectedValueChanged
        ' Raises the inner combo's change as this control's SelectedValueChanged, so subscribers
        ' see selections made in the inner combo.
        Me.OnSelectedValueChanged(e)
    End Sub
    Private Sub DrawText(ByVal txt As String, ByRef g As Graphics)
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        Dim t As New SolidBrush(Me.ForeColor) 'Use the foregroundcolor for textrendering

        ' Measures with the inner combo's font, since that font carries the height fitting from
        ' MyCombo.
        Dim sz As SizeF = g.MeasureString(txt, m_combo.Font, 999)
        Dim r As Rectangle = ButtonRect

        ' Drops the last character until the text fits left of the button. If the text empties
        ' while the measured width still does not fit, nothing is drawn.
        Do While (sz.Width > (Me.Width - r.Width))
            If (txt.Length > 0) Then
                txt = Mid(txt, 1, txt.Length - 1)
                sz = g.MeasureString(txt, m_combo.Font, 999)
            Else
                t.Dispose()
                Exit Sub
            End If
        Loop

        'Paint
        r = Nothing
        ' Text taller than the control is drawn from the top; otherwise it is centred. For
        ' example, height 30 and text height 16 give y = 7.
        If sz.Height > Me.Height Then
            'Draw the text fully visible
            g.DrawString(txt, m_combo.Font, t, 0, 0)
        Else
            'Draw the text on the correct position
            g.DrawString(txt, m_combo.Font, t, 0, CSng((Me.Height / 2) - (sz.Height / 2)))
        End If

        'Clean up resources
        sz = Nothing
        t.Dispose()
        t = Nothing

    End Sub
    Private Sub DrawButton(ByRef m_rect As Rectangle, ByRef g As Graphics)

        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim Outline As Color = Color.FromArgb(255, 174, 179, 185)
        Dim TopGradient As Color = Color.FromArgb(255, 233, 233, 234)
        Dim MiddleGradient As Color = Color.FromArgb(255, 203, 207, 213)
        Dim BottomGradient As Color = Color.FromArgb(255, 246, 246, 246)
        ' The outer fill is inset 1 px, 3 px narrower and 4 px shorter than the rect; the inner
        ' fill sits 1 px further in on every side.
        Dim x As Integer = m_rect.X + 1
        Dim y As Integer = m_rect.Y + 1
        Dim w As Integer = m_rect.Width - 2 - 1
        Dim h As Integer = m_rect.Height - 2 - 2
        Dim lgbOutline As New LinearGradientBrush(New Point(x, y), New Point(x + w, y + h), TopGradient, Outline)
        lgbOutline.RotateTransform(0.25)
        g.FillRectangle(lgbOutline, x, y, w, h)
        Dim lgbMgrd As New LinearGradientBrush(New Point(x + 1, y + 1), New Point(x + w - 1, y + h - 1), BottomGradient, MiddleGradient)
        lgbMgrd.RotateTransform(0.25)
        g.FillRectangle(lgbMgrd, x + 1, y + 1, w - 2, h - 2)
        'clean resources
        lgbOutline.Dispose()
        lgbOutline = Nothing
        lgbMgrd.Dispose()
        lgbMgrd = Nothing

        'Create the arrowbutton
        Dim xSize As Single = CSng(m_rect.Width / 10)
        Dim ySize As Single = CSng(m_rect.Height / 10)

        Dim gpButtonArrow As New GraphicsPath
        Dim p(2) As PointF

        p(0) = New PointF(m_rect.X + (xSize * 3), m_rect.Y + (ySize * 4))
        p(1) = New PointF(m_rect.X + (xSize * 7), m_rect.Y + (ySize * 4))
        p(2) = New PointF(m_rect.X + (xSize * 5), m_rect.Y + (ySize * 6))

        gpButtonArrow.AddLine(p(0), p(1))
        gpButtonArrow.AddLine(p(1), p(2))
        gpButtonArrow.CloseFigure()

        ' The arrow turns gray when disabled, which matches the gray ForeColor set in OnPaint.
        If Enabled Then
            g.DrawPath(Pens.Black, gpButtonArrow)
            g.FillPath(Brushes.Black, gpButtonArrow)
        Else
            g.DrawPath(Pens.Gray, gpButtonArrow)
            g.FillPath(Brushes.Gray, gpButtonArrow)
        End If

        gpButtonArrow.Dispose()
        gpButtonArrow = Nothing

    End Sub
    ''' <summary>
    ''' Uses the same geometry as DrawButton with a blue palette; the arrow is always black, because
    ''' it only runs on mouse enter.
    ''' </summary>
    Private Sub DrawButtonHilighted(ByRef m_rect As Rectangle, ByRef g As Graphics)
        'Set the linesmoothing 
        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

        'Draw the button
        Dim Outline As Color = Color.FromArgb(255, 121, 198, 249)
        Dim TopGradient As Color = Color.FromArgb(255, 207, 236, 253)
        Dim MiddleGradient As Color = Color.FromArgb(255, 177, 223, 253)
        Dim BottomGradient As Color = Color.FromArgb(255, 231, 247, 254)

        Dim x As Integer = m_rect.X + 1
        Dim y As Integer = m_rect.Y + 1
        Dim w As Integer = m_rect.Width - 2 - 1
        Dim h As Integer = m_rect.Height - 2 - 2

        Dim lgbOutline As New LinearGradientBrush(New Point(x, y), New Point(x + w, y + h), TopGradient, Outline)
        lgbOutline.RotateTransform(0.25)
        g.FillRectangle(lgbOutline, x, y, w, h)

        Dim lgbMgrd As New LinearGradientBrush(New Point(x + 1, y + 1), New Point(x + w - 1, y + h - 1), BottomGradient, MiddleGradient)
        lgbMgrd.RotateTransform(0.25)
        g.FillRectangle(lgbMgrd, x + 1, y + 1, w - 2, h - 2)

        'clean resources
        lgbOutline.Dispose()
        lgbOutline = Nothing
        lgbMgrd.Dispose()
        lgbMgrd = Nothing

        'Create the arrowbutton
        Dim xSize As Single = CSng(m_rect.Width / 10)
        Dim ySize As Single = CSng(m_rect.Height / 10)

        Dim gpButtonArrow As New GraphicsPath
        Dim p(2) As PointF

        p(0) = New PointF(m_rect.X + (xSize * 3), m_rect.Y + (ySize * 4))
        p(1) = New PointF(m_rect.X + (xSize * 7), m_rect.Y + (ySize * 4))
        p(2) = New PointF(m_rect.X + (xSize * 5), m_rect.Y + (ySize * 6))

        gpButtonArrow.AddLine(p(0), p(1))
        gpButtonArrow.AddLine(p(1), p(2))
        gpButtonArrow.CloseFigure()

        g.DrawPath(Pens.Black, gpButtonArrow)
        g.FillPath(Brushes.Black, gpButtonArrow)

        gpButtonArrow.Dispose()
        gpButtonArrow = Nothing

    End Sub
    ''' <summary>
    ''' Uses only the width and height of the rect and assumes its origin is 0,0, which
    ''' ClientRectangle provides. The top line is darker, and the left, bottom and right lines are
    ''' lighter.
    ''' </summary>
    Private Sub DrawBorders(ByRef m_rect As Rectangle, ByRef g As Graphics)
        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

        Dim p As New Pen(Color.FromArgb(255, 171, 173, 179), 1)
        g.DrawLine(p, New PointF(0, 0), New PointF(m_rect.Width, 0))

        p.Dispose()
        p = New Pen(Color.FromArgb(255, 226, 227, 234), 1)
        g.DrawLine(p, New PointF(0, 0), New PointF(0, m_rect.Height))
        g.DrawLine(p, New PointF(0, m_rect.Height - 1), New PointF(m_rect.Width, m_rect.Height - 1))
        g.DrawLine(p, New PointF(m_rect.Width - 1, 0), New PointF(m_rect.Width - 1, m_rect.Height))

        p.Dispose()
        p = Nothing
    End Sub

    Public Sub SimulateClick()
        m_combo.SimulateClick()
    End Sub

    Public Sub AutoSizeDropDown()
        ' Measures each item's display text with this control's Font, not the inner combo's font,
        ' and makes the drop-down as wide as the widest text.
        Dim graphic As Graphics = Graphics.FromHwnd(m_combo.Handle)
        Dim maxWidth As Integer = 0
        Dim testWidth As Integer = 0
        For x As Integer = 0 To m_combo.Items.Count - 1
            testWidth = CInt(graphic.MeasureString(m_combo.GetItemText(m_combo.Items(x)), Me.Font).Width)
            If testWidth > maxWidth Then
                maxWidth = testWidth
            End If
        Next x
        graphic.Dispose()
        m_combo.DropDownWidth = maxWidth
    End Sub

    ''' <summary>
    ''' Items returns m_combo.Items, so the list shown is the inner combo's collection; these
    ''' ListControl overrides do nothing.
    ''' </summary>
    Protected Overrides Sub RefreshItem(ByVal index As Integer)

    End Sub

    Protected Overrides Sub SetItemsCore(ByVal newItems As System.Collections.IList)

    End Sub
End Class

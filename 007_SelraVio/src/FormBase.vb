' Draws a borderless form with its own caption bar and close button, and turns a click on that
' button into a cancellable close. OnPaint computes the layout rectangles only when b_recalculate
' is set, which the field default and OnSizeChanged provide, then paints from the cached values. A
' mouse press marks the button as selected through CheckSelected, and the following release raises
' CloseButtonPressed; unless a handler sets the ByRef flag, the form closes with
' DialogResult.Cancel.
Imports System.Drawing.Drawing2D

Public Class FormBase

#Region "Declarations"

    Private Enum eMouseStatus As Byte
        UP = 0
        DOWN = 1
    End Enum

#End Region

#Region "Raise Events"

    ''' <summary>
    ''' A handler sets _CancelExit to True to keep the form open; it starts as False on each
    ''' release.
    ''' </summary>
    Public Event CloseButtonPressed(ByVal sender As System.Windows.Forms.Form, ByRef _CancelExit As Boolean)

#End Region

#Region "Form"

    ''' <summary>
    ''' Space between the form edge and the inner area; the DimGray background shows through it as a
    ''' frame.
    ''' </summary>
    Private m_margin As System.Windows.Forms.Padding = New System.Windows.Forms.Padding(4)
    Private m_margin_caption As System.Windows.Forms.Padding = New System.Windows.Forms.Padding
    Private m_margin_button As System.Windows.Forms.Padding = New System.Windows.Forms.Padding(1, 2, 1, 0)
    Private m_caption_height As Integer = 38

    Private m_rect As System.Drawing.Rectangle = Nothing
    Private m_rect_Caption As System.Drawing.Rectangle = Nothing
    Private m_rect_Button As System.Drawing.Rectangle = Nothing

    Private m_caption_font As System.Drawing.Font = New System.Drawing.Font("Microsoft Sans Serif", 12, System.Drawing.FontStyle.Bold)
    Private m_buttonArcPixels As Integer = 5

    Private m_text_Location As New System.Drawing.Point

    Private m_image As System.Drawing.Bitmap = Nothing
    Private m_image_location As New System.Drawing.Point

    Private b_recalculate As Boolean = True
    Private m_mouse_status As eMouseStatus = eMouseStatus.UP
    Private m_mouse_Position As New System.Drawing.Point
    Private b_SelezionatoPulsanteEsci As Boolean = False

#End Region

#Region "Constructor"

    Public Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.SetStyle(System.Windows.Forms.ControlStyles.UserPaint Or System.Windows.Forms.ControlStyles.ResizeRedraw Or _
                    System.Windows.Forms.ControlStyles.SupportsTransparentBackColor Or System.Windows.Forms.ControlStyles.AllPaintingInWmPaint Or _
                    System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer, True)

        ' With no system border, the caption and close button come entirely from OnPaint.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

    End Sub

#End Region

#Region "Paint Events"

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintBackground(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        Dim graph As System.Drawing.Graphics = e.Graphics
        graph.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        graph.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        graph.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        graph.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        graph.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality

        ' Layout depends only on the form size and the close image, so it is rebuilt once after
        ' each size change rather than on every paint.
        If b_recalculate = True Then

            b_recalculate = False

            If m_image Is Nothing Then m_image = My.Resources.close

            ' m_rect is the form minus m_margin, for example (4, 4, 392, 292) on a 400 x 300 form.
            m_rect = New System.Drawing.Rectangle(m_margin.Left, _
                                                  m_margin.Top, _
                                                  Me.Width - m_margin.Left - m_margin.Right, _
                                                  Me.Height - m_margin.Top - m_margin.Bottom)

            ' The right caption margin works out to the close image width plus the button's left
            ' and right margins, reserving a strip for the button; with a 30-pixel image it is 32,
            ' so a 400-wide form gets a caption at x 7 of width 357 and the button at x 365,
            ' ending at 395 inside m_rect.
            m_margin_caption = New System.Windows.Forms.Padding(3, 3, m_rect.Width - (m_rect.Width - m_image.Width - m_margin_button.Right - m_margin_button.Left), 0)
            m_rect_Caption = New System.Drawing.Rectangle(m_rect.X + m_margin_caption.Left, _
                                                          m_rect.Y + m_margin_caption.Top, _
                                                          m_rect.Width - m_margin_caption.Left - m_margin_caption.Right, _
                                                          m_caption_height)

            m_rect_Button = New System.Drawing.Rectangle(m_rect_Caption.X + m_rect_Caption.Width + m_margin_button.Left, _
                                                         m_rect.Y + m_margin_button.Top, _
                                                         m_image.Width, m_image.Height)

            ' The text starts 15 pixels into the caption and is centred vertically using the
            ' height of "W" in the caption font.
            m_text_Location = New System.Drawing.Point(m_rect_Caption.X + 15, CInt(m_rect_Caption.Y + m_rect_Caption.Height / 2 - graph.MeasureString("W", m_caption_font).Height / 2))

            m_image_location = New System.Drawing.Point(m_rect_Button.X, m_rect_Button.Y)

        End If

        graph.Clear(System.Drawing.Color.DimGray)

        Dim transp As System.Drawing.Brush = Nothing

        transp = New System.Drawing.SolidBrush(System.Drawing.SystemColors.Control)
        graph.FillRectangle(transp, m_rect)
        transp.Dispose()

        transp = New System.Drawing.Drawing2D.LinearGradientBrush(m_rect_Caption, System.Drawing.Color.FromArgb(255, 3, 127, 175), System.Drawing.Color.FromArgb(255, 8, 77, 129), System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        graph.FillRectangle(transp, m_rect_Caption)

        ' Smoothing and pixel offset are turned off for the 1-pixel inset outline so it lands on
        ' whole pixels, then restored for the text and images.
        graph.SmoothingMode = SmoothingMode.None
        graph.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.None

        Dim optPen As New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 100, 100, 100), 1)
        optPen.Alignment = Drawing2D.PenAlignment.Inset
        graph.DrawRectangle(optPen, m_rect_Caption)

        graph.SmoothingMode = SmoothingMode.HighQuality
        graph.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality


        graph.DrawString(Me.Text, m_caption_font, Brushes.White, m_text_Location)

        ' While a press on the button is held, the pressed bitmap is drawn in the same place and
        ' scaled to the normal image's size.
        If b_SelezionatoPulsanteEsci Then
            Using pressed As System.Drawing.Bitmap = My.Resources.close_pressed
                graph.DrawImage(pressed, m_image_location.X, m_image_location.Y, m_image.Width, m_image.Height)
            End Using
        Else
            graph.DrawImage(m_image, m_image_location.X, m_image_location.Y, m_image.Width, m_image.Height)
        End If

        optPen.Dispose()
        optPen = Nothing

        transp.Dispose()
        transp = Nothing

    End Sub

#End Region

#Region "MouseEvents"

    ''' <summary>
    ''' Hit-tests the last mouse position against the button rectangle with inclusive bounds on both
    ''' axes, so one pixel past the width and height still counts.
    ''' </summary>
    Private Sub CheckSelected()
        Dim x As Integer = m_mouse_Position.X
        ' verifico sull'ascissa
        If x >= m_rect_Button.X AndAlso x <= m_rect_Button.X + m_rect_Button.Width Then
            Dim y As Integer = m_mouse_Position.Y
            ' verifico sull'altezza
            If y >= m_rect_Button.Y AndAlso y <= m_rect_Button.Y + m_rect_Button.Height Then
                b_SelezionatoPulsanteEsci = True
            Else
                b_SelezionatoPulsanteEsci = False
            End If
        Else
            b_SelezionatoPulsanteEsci = False
        End If

        ' richiedo il ridisegno del form
        If b_SelezionatoPulsanteEsci Then
            ' A selected button only needs its own area repainted; otherwise the whole form is
            ' invalidated, which also clears a previously pressed image.
            Me.Invalidate(m_rect_Button)
        Else
            Me.Invalidate()
        End If

    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        ' Setting the flag before Invalidate makes the next paint rebuild the layout for the new
        ' size.
        b_recalculate = True
        Me.Invalidate()
        MyBase.OnSizeChanged(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)

        m_mouse_Position = New System.Drawing.Point(e.X, e.Y)
        m_mouse_status = eMouseStatus.DOWN

        ' Selection is decided only here, at press time.
        Me.CheckSelected()

    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)

        m_mouse_Position = New System.Drawing.Point(e.X, e.Y)
        m_mouse_status = eMouseStatus.UP
        ' The release position is not tested again, so a press that began on the button closes the
        ' form wherever it is released; the flag is cleared first so a cancelled close starts
        ' fresh.
        If Me.b_SelezionatoPulsanteEsci Then
            Me.b_SelezionatoPulsanteEsci = False
            Dim bCancelExit As Boolean = False
            RaiseEvent CloseButtonPressed(Me, bCancelExit)
            If bCancelExit Then
                ' A cancelled close repaints to drop the pressed image.
                Me.Invalidate()
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If
        End If

    End Sub

#End Region

End Class

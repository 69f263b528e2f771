''' <summary>
''' A full-screen touch picker for a MyCombo: it blurs a screenshot of the desktop as its tiled
''' background, then lists the combo's items as large buttons built by a BackgroundWorker and added
''' to the flow panel on the UI thread. Text typed through the on-screen keyboard or the search box
''' filters the list by a lowercase substring match, and the first load stops after 100 buttons.
''' Tapping a button writes its item back to the combo's SelectedItem and closes with OK, while
''' Escape or the close button closes with Cancel. Two timers poll shared flags: one drives
''' scrolling while the arrow buttons are held, the other shows the spinner and locks input while
''' _loading is set.
''' </summary>
Public Class FormComboBoxTouch
    'Variabili
    Private _itemHeight As Integer = 60
    ''' <summary>
    ''' Replaced in both constructors, so the instance created here never reaches the list code.
    ''' </summary>
    Private _comboboxControl As MyCombo = New MyCombo
    Private WithEvents bwLoad As New System.ComponentModel.BackgroundWorker
    Private _loading As Boolean = False
    ''' <summary>
    ''' Index selected in the combo when the form loads; the matching button is painted yellow/gold,
    ''' and -1 means no highlight.
    ''' </summary>
    Private _initialSelectedIndex As Integer = -1
    ''' <summary>
    ''' Cleared once the first load hits its 100-button cap, so later searches list every match.
    ''' </summary>
    Private _firstLoading As Boolean = True

    'Proprietà
    Public ReadOnly Property SelectedIndex() As Integer
        Get
            Return _comboboxControl.SelectedIndex
        End Get
    End Property

    Private m_CaseSensitive As Boolean = False
    Public Property IsCaseSensitive() As Boolean
        Get
            Return m_CaseSensitive
        End Get
        Set(value As Boolean)
            m_CaseSensitive = value
        End Set
    End Property

    'Costruttori della Classe
    Public Sub New()
        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()
        'Non fare flickering
        Me.DoubleBuffered = True

        ' Aggiungere le istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        UpdateStyles()
        Dim screenshot As System.Drawing.Image = GetScreenshot()
        Me.BackgroundImage = ClassBitmapFilters.ClassBlur.BlurImage(screenshot, 2, ClassBitmapFilters.ClassBlur.eImageFilters.Blur)
        Me.BackgroundImageLayout = ImageLayout.Tile

        ' Aggiungere le istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _comboboxControl = New MyCombo
    End Sub
    ''' <summary>
    ''' The argument is stored in a MyCombo field, so at run time it must be a MyCombo or the
    ''' assignment raises an InvalidCastException.
    ''' </summary>
    Public Sub New(_combobox As Control)
        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()
        'Non fare flickering
        Me.DoubleBuffered = True

        ' Aggiungere le istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        UpdateStyles()
        Dim screenshot As System.Drawing.Image = GetScreenshot()
        Me.BackgroundImage = ClassBitmapFilters.ClassBlur.BlurImage(screenshot, 2, ClassBitmapFilters.ClassBlur.eImageFilters.Blur)
        Me.BackgroundImageLayout = ImageLayout.Tile
        ' Aggiungere le istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _comboboxControl = _combobox

    End Sub

    'Metodi Privati
    Private Sub AddItem(btn As SYButton)
        ' The worker builds buttons off the UI thread, so the call is re-sent through Invoke to
        ' add the button on the panel's own thread.
        If flpItems.InvokeRequired Then
            Dim d As New delegate_addItem(AddressOf AddItem)
            flpItems.Invoke(d, btn)
        Else
            flpItems.Controls.Add(btn)
            flpItems.Refresh()

        End If
    End Sub
    Private Sub RefreshLoading()
        ' Called from the worker once per item, so the repaint is marshalled to the UI thread like
        ' AddItem.
        If imgLoading.InvokeRequired Then
            Dim d As New delegate_RefreshForm(AddressOf RefreshLoading)
            imgLoading.Invoke(d)
        Else
            imgLoading.Refresh()
        End If

    End Sub
    Private Sub LoadItems(Optional search As String = "")
        If bwLoad.IsBusy Then bwLoad.CancelAsync()
        ' Disposing a child control takes it out of the collection, so the loop always takes index
        ' 0 until the panel is empty.
        Do While flpItems.Controls.Count > 0
            flpItems.Controls(0).Dispose()
        Loop
        flpItems.Controls.Clear()
        Me.Refresh()

        'avvio il thread di caricamento
        bwLoad = New System.ComponentModel.BackgroundWorker
        bwLoad.WorkerSupportsCancellation = True
        bwLoad.RunWorkerAsync(search)

    End Sub
    Private Function GetScreenshot() As Image
        '*****************************************************************************
        'Setta delle variabili e crea un Bitmap in modo che sia esattamente
        'delle dimensioni come il monitor del computer 
        '*****************************************************************************
        Dim bmp As Bitmap
        ' The bitmap is 35 pixels taller than the working area, but only the working area is
        ' copied, so the bottom rows keep the new bitmap's blank pixels.
        bmp = New Bitmap(My.Computer.Screen.WorkingArea.Width, My.Computer.Screen.WorkingArea.Height + 35, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Using bmp
            Using graph As Graphics = Graphics.FromImage(bmp)
            graph.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality ' Rende più Fluida l'immagine
            graph.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality ' Qualità dell'immagine stessa
            graph.CopyFromScreen(New Point(0, 0), New Point(0, 0), New Size(My.Computer.Screen.WorkingArea.Width, My.Computer.Screen.WorkingArea.Height))

            ' A copy is returned because bmp is disposed when the Using block ends.
            Return New Bitmap(bmp)
            End Using
        End Using

    End Function
    Private Function DarkBrightness(_color As color, factor As Decimal) As color
        ' Alpha is kept and each colour channel is multiplied by factor, e.g. R 200 with factor
        ' 0.5 gives 100.
        DarkBrightness = System.Drawing.Color.FromArgb(_color.A, _color.R * factor, _color.G * factor, _color.B * factor)

    End Function

    'Handles
    Private Sub FormComboBoxTouch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centres the spinner on the form before the first load shows it.
        imgLoading.Left = CInt(Me.Width / 2) - CInt(imgLoading.Width / 2)
        imgLoading.Top = CInt(Me.Height / 2) - CInt(imgLoading.Height / 2)

        txtSearch.Focus()

        ' The highlight index is read here, before any loading, so DoWork can compare each item's
        ' index against it.
        If _comboboxControl.SelectedItem IsNot Nothing Then
            _initialSelectedIndex = _comboboxControl.SelectedIndex
        Else
            _initialSelectedIndex = -1
        End If
        LoadItems()

    End Sub
    Private Sub UcTastiera1_KeyboardButtonPressed(sender As Object, key As Char) Handles UcTastiera1.KeyboardButtonPressed
        txtSearch.Text &= key

    End Sub
    Private Sub UcTastiera1_KeyboardButtonDeletePressed(sender As Object) Handles UcTastiera1.KeyboardButtonDeletePressed
        Try
            If txtSearch.Text.Length > 0 Then
                txtSearch.Text = txtSearch.Text.Substring(0, txtSearch.Text.Length - 1)
            End If
        Catch ex As Exception
            'Nothing to do
        End Try

    End Sub
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        txtSearch.SelectionStart = txtSearch.Text.Length
        ' The caret is moved to the end first because keyboard input appends through Text; the
        ' list is rebuilt on every change only when the combo's AutoUpdateSearch is on, otherwise
        ' btnSearch does it.
        If _comboboxControl.AutoUpdateSearch Then LoadItems(txtSearch.Text)

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub btnItem_Click(sender As Object, e As EventArgs)
        Dim btn As SYButton = sender
        ' Tag holds the combo's own item object, so it is written back as-is rather than matched
        ' by text.
        _comboboxControl.SelectedItem = btn.Tag
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    Private Sub FormComboBoxTouch_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown, txtSearch.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape goes through btnClose so it ends with the same Cancel result.
                btnClose.PerformClick()
        End Select

    End Sub

    Dim _moveDown As Boolean = False
    Dim _moveUp As Boolean = False
    ''' <summary>
    ''' The arrow buttons only raise and lower flags; TScroll_Tick does the moving, so holding a
    ''' button keeps scrolling on every tick.
    ''' </summary>
    Private Sub btnUp_MouseUp(sender As Object, e As MouseEventArgs) Handles btnUp.MouseUp
        _moveUp = False

    End Sub
    Private Sub btnUp_MouseDown(sender As Object, e As MouseEventArgs) Handles btnUp.MouseDown
        _moveUp = True
    End Sub

    Private Sub btnDown_MouseUp(sender As Object, e As MouseEventArgs) Handles btnDown.MouseUp
        _moveDown = False

    End Sub
    Private Sub btnDown_MouseDown(sender As Object, e As MouseEventArgs) Handles btnDown.MouseDown
        _moveDown = True
    End Sub
    Private Sub TScroll_Tick(sender As Object, e As EventArgs) Handles TScroll.Tick
        ' The custom scroll control is disabled while loading and otherwise follows the panel's
        ' own vertical scrollbar visibility.
        If _loading Then
            Scroll.Enabled = False
        Else
            Scroll.Enabled = flpItems.VerticalScroll.Visible

        End If

        flpItems.VerticalScroll.SmallChange = _itemHeight + (flpItems.Margin.Top * 2)

        Dim minimo As Integer
        Dim massimo As Integer
        Dim nuovo As Integer

        minimo = 0
        ' Upper scroll bound from all combo items, not only the filtered ones, e.g. 10 items with
        ' a top margin of 3 give 60*10 + 3*10 = 630.
        massimo = (_itemHeight * _comboboxControl.Items.Count) + (flpItems.Margin.Top * (_comboboxControl.Items.Count))
        nuovo = 0

        If _moveDown Then
            ' Each tick moves one row plus margin plus 5 pixels, e.g. 60 + 3 + 5 = 68, clamped to
            ' the computed bound and to the scrollbar's Maximum.
            nuovo = flpItems.VerticalScroll.Value + _itemHeight + flpItems.Margin.Top + 5
            If nuovo >= massimo Then nuovo = massimo
            If nuovo > flpItems.VerticalScroll.Maximum Then nuovo = flpItems.VerticalScroll.Maximum
            flpItems.VerticalScroll.Value = nuovo
        End If

        If _moveUp Then
            ' Same step upwards, clamped at zero so the value never goes negative.
            nuovo = flpItems.VerticalScroll.Value - _itemHeight - flpItems.Margin.Top - 5
            If nuovo <= minimo Then nuovo = minimo
            flpItems.VerticalScroll.Value = nuovo
        End If

    End Sub

    Private Sub FormComboBoxTouch_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        Dim pagesize As Integer
        ' Counts whole rows that fit between the search image and the keyboard, e.g. (500 - 100 -
        ' 50) \ 60 = 5 rows.
        pagesize = (UcTastiera1.Top - imgSearch.Bottom - 50) \ _itemHeight
        ' Sizes the panel to exactly that many rows, e.g. 5 rows with a top margin of 3 give 300 +
        ' 15 + 25 = 340, so the last row is never cut off.
        flpItems.Height = (_itemHeight * pagesize) + (flpItems.Margin.Top * pagesize) + (5 * pagesize)
        Scroll.Height = flpItems.Height - 4

        For Each _ctrl As Control In flpItems.Controls
            ' Keeps existing buttons as wide as the worker made them, leaving room for the scroll
            ' control.
            _ctrl.Width = flpItems.Width - Scroll.Width - 20
        Next

    End Sub

    'BackgroundWorker
    Private Delegate Sub delegate_RefreshForm()
    Private Delegate Sub delegate_addItem(btn As SYButton)

    Private Sub bwLoad_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwLoad.DoWork
        Dim search As String = e.Argument
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        _loading = True
        Dim nItem As Integer = 0
        For Each z In _comboboxControl.Items
            If worker.CancellationPending Then Exit For
            Dim valida As Boolean = True
            ' An empty or blank search keeps every item; otherwise the item's display text and the
            ' search are both lowered, so the match ignores case.
            If search.Trim.Length > 0 Then valida = _comboboxControl.GetItemText(z).ToLower.Contains(search.ToLower)
            If valida Then
                Dim btn As SYButton = New SYButton
                btn.Height = _itemHeight
                btn.Width = flpItems.Width - Scroll.Width - 20
                btn.isGradient = True
                btn.isRoundButton = True
                btn.ButtonRoundSize = 8
                btn.ButtonBorderColor = Color.Gray

                ' IndexOf gives the item's position in the full list, so the highlight follows the
                ' item even when filtering hides others.
                If _initialSelectedIndex <> -1 AndAlso _initialSelectedIndex = _comboboxControl.Items.IndexOf(z) Then
                    btn.ButtonColor = Color.Yellow
                    btn.ButtonColorGradient = Color.Gold
                Else
                    btn.ButtonColor = Color.WhiteSmoke
                    btn.ButtonColorGradient = Color.Silver
                End If

                btn.Text = _comboboxControl.GetItemText(z)
                btn.Tag = z
                ' Cancellation is checked again just before adding, so a button built after a new
                ' search started is not added.
                If worker.CancellationPending Then Exit For
                AddItem(btn)
                nItem += 1
                ' Handlers are attached after the button is on the panel; both click and
                ' double-click select the item.
                AddHandler btn.Click, AddressOf btnItem_Click
                AddHandler btn.DoubleClick, AddressOf btnItem_Click

                ' Only the first load stops at 100 buttons and then clears the flag, keeping the
                ' initial opening short.
                If _firstLoading AndAlso nItem >= 100 Then
                    _firstLoading = False
                    Exit For
                End If
            End If
            RefreshLoading()

        Next
        ' An older, cancelled worker can finish after a newer one has started; only the current
        ' bwLoad clears _loading so the spinner stays up for the active load.
        If sender Is bwLoad Then _loading = False

    End Sub



    Private Sub TLoading_Tick(sender As Object, e As EventArgs) Handles TLoading.Tick
        ' Polled rather than event-driven: the spinner and all search inputs follow _loading, so
        ' no new search can start from them while a load runs.
        imgLoading.Visible = _loading

        txtSearch.Enabled = Not _loading
        UcTastiera1.Enabled = Not _loading
        btnSearch.Enabled = Not _loading

    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click

        ' Manual search path, used when AutoUpdateSearch is off; it cancels and restarts the load
        ' like any other call.
        LoadItems(txtSearch.Text)

    End Sub
End Class

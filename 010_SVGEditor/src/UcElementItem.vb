' A list row control that shows one SvgElement as a short caption with a selection highlight and a
' delete icon. RefreshLayout builds the caption and restyles the font and background. It runs from
' the element constructor and every time Selected is set. Click and mouse events on the caption
' label are passed on to the row itself, so the host handles them as if the row was clicked. The
' delete icon only raises ElementDeleted with the element, and the listener does the removal.
Imports System.ComponentModel

Public Class UcElementItem

    ''' <summary>
    ''' Point sizes for the caption. A selected row uses a slightly larger italic font.
    ''' </summary>
    Private Const NAME_TEXT_STYLE_DEFAULT As Decimal = 9
    Private Const NAME_TEXT_STYLE_SELECTED As Decimal = 9.75D

    Private _element As SvgElement = Nothing
    Public ReadOnly Property Element As SvgElement
        Get
            Return _element
        End Get
    End Property

    Private _selected As Boolean = False
    Public Property Selected As Boolean
        Get
            Return _selected
        End Get
        Set(value As Boolean)
            ' The setter always calls RefreshLayout, even when the value is unchanged. That call
            ' reads _element, so the row needs an element first.
            _selected = value
            RefreshLayout()
        End Set
    End Property

    Public Overrides Property ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(value As System.Windows.Forms.ContextMenuStrip)
            ' The same menu is handed to the label and the delete icon, so a right-click anywhere
            ' on the row opens it.
            MyBase.ContextMenuStrip = value
            lblName.ContextMenuStrip = value
            imgDelete.ContextMenuStrip = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' This is the only constructor that sets the element. The parameterless designer constructor
    ''' leaves _element as Nothing.
    ''' </summary>
    Public Sub New(element As SvgElement)

        InitializeComponent()

        _element = element
        RefreshLayout()

    End Sub

    Public Sub RefreshLayout()

        ' A non-blank macro takes priority over every other caption rule, for text elements too.
        If _element.Macro.Trim.Length > 0 Then
            lblName.Text = _element.Macro
        ElseIf TypeOf _element Is TextElement Then
            Dim tElement As TextElement = CType(_element, TextElement)
            ' For barcode text elements the caption gets a type prefix. For example, EAN13 with
            ' value "4006381" shows "EAN 13 - 4006381". Other text shows its value as it is.
            Select Case tElement.Barcode
                Case Common.eBarcodeType.CODE39
                    lblName.Text = "Barcode 3of9 - " & If(tElement.Macro.Trim.Length > 0, tElement.Macro, tElement.Value)
                Case Common.eBarcodeType.EAN8
                    lblName.Text = "EAN 8 - " & If(tElement.Macro.Trim.Length > 0, tElement.Macro, tElement.Value)
                Case Common.eBarcodeType.EAN13
                    lblName.Text = "EAN 13 - " & If(tElement.Macro.Trim.Length > 0, tElement.Macro, tElement.Value)
                Case Common.eBarcodeType.CODE128
                    lblName.Text = "Code 128 - " & tElement.Value
                Case Common.eBarcodeType.QRCODE
                    lblName.Text = "QR CODE - " & tElement.Value
                Case Else
                    If tElement.Macro.Trim.Length > 0 Then
                        lblName.Text = tElement.Macro.Trim()
                    Else
                        lblName.Text = tElement.Value
                    End If
            End Select
        Else
            'generic
            lblName.Text = IIf(_element.ID.Trim.Length > 0, String.Format("{0} - {1}", _element.ID, _element.Tag), _element.Tag)
        End If

        ' Long captions are cut to 25 characters plus "...", so at most 28 characters are shown.
        If lblName.Text.Length > 25 Then lblName.Text = lblName.Text.Substring(0, 25) & "..."

        ' A new Font is built on every refresh. The old one is disposed unless it is the control's
        ' own Font, which the label may still share.
        Dim oldFont As Font = lblName.Font
        lblName.Font = New Font(oldFont.FontFamily, CSng(If(_selected, NAME_TEXT_STYLE_SELECTED, NAME_TEXT_STYLE_DEFAULT)), If(_selected, FontStyle.Italic, FontStyle.Regular))
        If oldFont IsNot lblName.Font AndAlso oldFont IsNot Me.Font Then oldFont.Dispose()
        ' The selection colour comes from the user's personalization, and unselected rows let the
        ' parent's background show through.
        BackColor = IIf(_selected, Personalization.EditorSelectionColor, Color.Transparent)

    End Sub

    Protected Overrides Sub OnCreateControl()

        MyBase.OnCreateControl()

        DoubleBuffered = True
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or _
                 ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint, True)
        UpdateStyles()

    End Sub

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams

        Get

            ' The extra extended style bit is added only from version 6.1 onward.
            If System.Environment.OSVersion.Version >= New Version(6, 1) Then
                ' WIN7+
                Dim CP = MyBase.CreateParams
                CP.ExStyle = CP.ExStyle Or &H2000000
                Return CP
            Else
                Return MyBase.CreateParams
            End If


        End Get

    End Property

    Public Event ElementDeleted(sender As UcElementItem, element As SvgElement)
    Private Sub imgDelete_Click(sender As Object, e As EventArgs) Handles imgDelete.Click

        RaiseEvent ElementDeleted(Me, _element)

    End Sub

    ''' <summary>
    ''' A double-click on the label also raises a single Click on the row. Handlers of that Click
    ''' receive Nothing as the event args.
    ''' </summary>
    Private Sub lblName_Click(sender As Object, e As EventArgs) Handles lblName.Click, lblName.DoubleClick
        Me.OnClick(Nothing)
    End Sub

    ''' <summary>
    ''' The forwarded mouse args are not translated, so their coordinates are relative to the label,
    ''' not the row.
    ''' </summary>
    Private Sub lblName_MouseDown(sender As Object, e As MouseEventArgs) Handles lblName.MouseDown
        Me.OnMouseDown(e)
    End Sub

    Private Sub lblName_MouseUp(sender As Object, e As MouseEventArgs) Handles lblName.MouseUp
        Me.OnMouseUp(e)
    End Sub

    Private Sub lblName_MouseMove(sender As Object, e As MouseEventArgs) Handles lblName.MouseMove
        Me.OnMouseMove(e)
    End Sub

End Class

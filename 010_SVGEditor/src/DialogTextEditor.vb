' A modal dialog edits a copy of a TextElement: its text, font family, size, colors, stroke width
' and alignment. Each control event writes into the working copy _tmpElement and then calls
' RefreshExample, which redraws the preview bitmap. A second clone, _initialElement, keeps the
' starting state. When the dialog closes with any result other than OK, the working copy is
' replaced by a clone of that snapshot, so getElement then returns the original values. Callers
' read getElement after ShowDialog returns.
Imports System.Drawing.Text

Public Class DialogTextEditor

#Region "Variables"

    ''' <summary>
    ''' Snapshot taken at construction; it is only read again in FormClosing to restore the working
    ''' copy.
    ''' </summary>
    Private _initialElement As TextElement = New TextElement("")
    ''' <summary>
    ''' Working copy that every control handler mutates and that getElement returns.
    ''' </summary>
    Private _tmpElement As TextElement = New TextElement("")
    ''' <summary>
    ''' Bitmap currently shown in imgPreview; the form owns it and replaces it on each refresh.
    ''' </summary>
    Private _preview As Bitmap = Nothing
    ''' <summary>
    ''' Color mode passed both to DrawBitmap for the preview and to DialogColor for picking colors.
    ''' </summary>
    Private _colors As Common.eColorType = Common.eColorType.RGB

#End Region

#Region "Properties"

    Public Property Colors() As Common.eColorType
        Get
            Return _colors
        End Get
        Set(ByVal value As Common.eColorType)
            _colors = value
        End Set
    End Property

#End Region

#Region "Constructors"

    Public Sub New()
        InitializeComponent()
        RefreshLanguage()
        LoadFonts()
    End Sub

    Public Sub New(ByVal Element As TextElement)
        InitializeComponent()
        RefreshLanguage()

        'Set values '
        _tmpElement = Element.Clone
        ' Two separate clones keep edits away from the caller's element and keep the snapshot
        ' apart from the working copy.
        _initialElement = Element.Clone
        ' NumericUpDown.Value throws outside Minimum..Maximum, so the size is clamped first. For
        ' example, a FontSize of 100 with a Maximum of 72 becomes 72.
        If _tmpElement.FontSize < nudSize.Minimum Then _tmpElement.FontSize = nudSize.Minimum
        If _tmpElement.FontSize > nudSize.Maximum Then _tmpElement.FontSize = nudSize.Maximum
        ' Handles-wired events are already attached here, so the assignments below fire the change
        ' handlers, which write back into _tmpElement and redraw the preview.
        Me.LoadFonts(_tmpElement.FontFamily)
        Me.nudSize.Value = _tmpElement.FontSize
        imgColor.BackColor = _tmpElement.ForeColor
        imgStrokeColor.BackColor = _tmpElement.Stroke
        imgBackground.BackColor = _tmpElement.Fill
        nudStroke.Value = _tmpElement.StrokeWidth
        Me.txtText.Text = _tmpElement.Value
    End Sub

#End Region

#Region "Private Methods"

    Private Sub RefreshLanguage()
        DictionaryLanguage.TranslateAll(Me)
    End Sub

    Private Sub RefreshExample()
        Me.RefreshTextAlign()

        Dim oldPreview As Bitmap = _preview
        ' A fresh bitmap sized to the picture box is made on each refresh. The old one is disposed
        ' only after imgPreview points at the new image, so a disposed bitmap is never on display.
        _preview = New Bitmap(imgPreview.Width, imgPreview.Height)
        _tmpElement.DrawBitmap(_preview, _colors)

        imgPreview.Image = _preview
        If oldPreview IsNot Nothing Then oldPreview.Dispose()
    End Sub

    ''' <summary>
    ''' Highlights the button for the current alignment in gold and the others in white; an
    ''' alignment outside the three cases leaves the colors unchanged.
    ''' </summary>
    Private Sub RefreshTextAlign()
        If _tmpElement IsNot Nothing Then
            Select Case _tmpElement.TextAlign
                Case TextElement.eTextAlign.Left
                    imgTextAlignLeft.BackColor = Color.Gold
                    imgTextAlignCenter.BackColor = Color.White
                    imgTextAlignRight.BackColor = Color.White
                Case TextElement.eTextAlign.Center
                    imgTextAlignLeft.BackColor = Color.White
                    imgTextAlignCenter.BackColor = Color.Gold
                    imgTextAlignRight.BackColor = Color.White
                Case TextElement.eTextAlign.Right
                    imgTextAlignLeft.BackColor = Color.White
                    imgTextAlignCenter.BackColor = Color.White
                    imgTextAlignRight.BackColor = Color.Gold
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Fills the list with the installed families that pass CheckFont and selects the entry equal
    ''' to Selected. If nothing matches, no item is selected and the element's FontFamily is left
    ''' untouched.
    ''' </summary>
    Private Sub LoadFonts(Optional ByVal Selected As String = "")
        Dim iFont As InstalledFontCollection
        Dim iFontList As FontFamily()
        Dim iFontFamily As FontFamily

        ddlFont.Items.Clear()

        iFont = New InstalledFontCollection
        iFontList = iFont.Families

        For Each iFontFamily In iFontList
            If CheckFont(iFontFamily.Name) Then ddlFont.Items.Add(iFontFamily.Name)
        Next
        iFont.Dispose()

        If ddlFont.Items.Count > 0 Then
            For Each oItem As String In ddlFont.Items
                If oItem = Selected Then
                    ddlFont.SelectedIndex = ddlFont.Items.IndexOf(oItem)
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns True only for a non-blank name from which a regular 12-point Font can be built. Any
    ''' exception during construction yields False, which filters out families that cannot be used
    ''' in this style.
    ''' </summary>
    Private Function CheckFont(ByVal family As String) As Boolean
        Dim oRet As Boolean = False
        If family.Trim.Length > 0 Then
            Try
                Using oFont As Font = New Font(family, 12, FontStyle.Regular)
                    oRet = True
                End Using
            Catch ex As Exception
            End Try
        End If

        Return oRet
    End Function

#End Region

#Region "Public Methods"

    Public Function getElement() As TextElement
        Return _tmpElement
    End Function

#End Region

#Region "Events"

    Private Sub DialogTextEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.DialogResult <> Windows.Forms.DialogResult.OK Then
            ' A cancel, or closing the window, discards all edits by restoring a fresh clone of
            ' the snapshot.
            _tmpElement = _initialElement.Clone
        End If
    End Sub

    Private Sub DialogTextEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.RefreshExample()
        txtText.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ddlFont_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlFont.SelectedIndexChanged
        If ddlFont.SelectedIndex >= 0 Then
            Dim oFont As String = ddlFont.Text
            ' The font is applied only if it can be constructed, but the preview is refreshed
            ' either way.
            If CheckFont(oFont) Then _tmpElement.FontFamily = oFont
            Me.RefreshExample()
        End If
    End Sub

    Private Sub txtText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtText.TextChanged
        _tmpElement.Value = txtText.Text
        Me.RefreshExample()
    End Sub

    Private Sub imgColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles imgColor.Click, imgStrokeColor.Click, imgBackground.Click
        ' One handler serves all three swatches, and each swatch's BackColor holds the chosen
        ' color. If the color dialog is cancelled, the element is reassigned its unchanged color.
        Dim oSender As PictureBox = CType(sender, PictureBox)
        Using oDialog As New DialogColor(oSender.BackColor, _colors)
            If oDialog.ShowDialog = Windows.Forms.DialogResult.OK Then oSender.BackColor = oDialog.SelectedColor
        End Using

        ' The sender is matched by control name to pick which element property receives the swatch
        ' color.
        If oSender.Name = imgColor.Name Then
            _tmpElement.ForeColor = oSender.BackColor
        ElseIf oSender.Name = imgStrokeColor.Name Then
            _tmpElement.Stroke = oSender.BackColor
        ElseIf oSender.Name = imgBackground.Name Then
            _tmpElement.Fill = oSender.BackColor
        End If

        Me.RefreshExample()
    End Sub

    Private Sub nudSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudSize.ValueChanged
        _tmpElement.FontSize = nudSize.Value
        RefreshExample()
    End Sub

    Private Sub nudStroke_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudStroke.ValueChanged
        _tmpElement.StrokeWidth = nudStroke.Value
        RefreshExample()
    End Sub

    Private Sub imgTextAlign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles imgTextAlignLeft.Click, imgTextAlignCenter.Click, imgTextAlignRight.Click
        ' The sender is compared against each button to find out which alignment was clicked.
        If sender.Equals(imgTextAlignLeft) Then
            _tmpElement.TextAlign = TextElement.eTextAlign.Left
        ElseIf sender.Equals(imgTextAlignCenter) Then
            _tmpElement.TextAlign = TextElement.eTextAlign.Center
        ElseIf sender.Equals(imgTextAlignRight) Then
            _tmpElement.TextAlign = TextElement.eTextAlign.Right
        End If

        RefreshExample()
    End Sub

#End Region

End Class

''' <summary>
''' Lets the user pick a font and horizontal alignment for a macro text element, working on a copy
''' and showing a rendered preview. The constructor clones the given element twice: one clone stays
''' untouched for Cancel, the other is edited. Init fills the font lists in one of two modes chosen
''' by Personalization.MacroStretchFont: a flat font list, or a family list followed by a height
''' list. Each font or alignment change rewrites _tmpElement and calls UpdatPreview. On OK the size
''' is adjusted for rotation and kept no smaller than the starting size, and callers read the result
''' through getElement.
''' </summary>
Public Class DialogMacroEditor
    ''' <summary>
    ''' Kept unchanged so Cancel can restore it; both fields hold an empty TextElement when no
    ''' element is passed.
    ''' </summary>
    Private _initialElement As New TextElement("")

    Private _tmpElement As New TextElement("")
    ''' <summary>
    ''' Owned by the form: UpdatPreview replaces it and disposes the old bitmap, and FormClosing
    ''' disposes the last one.
    ''' </summary>
    Private preview As Bitmap = Nothing
    ''' <summary>
    ''' Read on every access, so each check follows the current personalization setting.
    ''' </summary>
    Private ReadOnly Property useStretchFont As Boolean
        Get
            Return Personalization.MacroStretchFont
        End Get
    End Property
    ''' <summary>
    ''' Stays 0x0 when no element is passed, so the minimum-size clamp in btnOK_Click then changes
    ''' nothing.
    ''' </summary>
    Private _initialSize As Size = New Size(0, 0)

    Public Sub New(Optional Element As TextElement = Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Element IsNot Nothing Then
            _initialElement = Element.Clone()
            _tmpElement = Element.Clone()

            _initialSize = Element.getRectangle.Size
        End If

        Init()
    End Sub

    Private Sub Init()
        If useStretchFont Then
            LoadFonts_Stretch()
        Else
            LoadFonts_TrueType()
        End If

        ' Stretch mode hides the family list and widens ddlFont into the freed space; true-type
        ' mode narrows ddlFont to a small height field beside the family list.
        If useStretchFont Then
            ddlFontGroups.Visible = False
            ddlFont.Left = 114
            ddlFont.Width = 458
        Else
            ddlFontGroups.Visible = True
            ddlFont.Left = 498
            ddlFont.Width = 74
        End If

        RefreshLanguage()
    End Sub
    Private Sub RefreshLanguage()
        DictionaryLanguage.TranslateAll(Me)
    End Sub

    Private Sub UpdatPreview()
        RefreshTextAlign()
        ' The old bitmap is disposed only after the PictureBox has been given the new one, so the
        ' control never shows a disposed image.
        Dim oldPreview As Bitmap = preview

        Using img As New SVGDocument("temp", Me.imgPreview.Size)
            ' The clone is drawn unrotated and left-aligned; for 90/270 the stored width and
            ' height are swapped back, e.g. Width 12, Height 60 gives a clone 60 wide and 12 high.
            Dim macroClone As TextElement = _tmpElement.Clone()
            macroClone.Rotation = Common.eRotation.Rotate_0
            macroClone.TextAlign = TextElement.eTextAlign.Left
            macroClone.Width = If(_tmpElement.Rotation = Common.eRotation.Rotate_0 Or _tmpElement.Rotation = Common.eRotation.Rotate_180, _tmpElement.Width, _tmpElement.Height)
            macroClone.Height = If(_tmpElement.Rotation = Common.eRotation.Rotate_0 Or _tmpElement.Rotation = Common.eRotation.Rotate_180, _tmpElement.Height, _tmpElement.Width)

            If Not useStretchFont Then
                Using g As Graphics = Me.CreateGraphics
                    ' getFont returns an empty CustomFont when the code is not found.
                    Dim font As CustomFont = getFont(macroClone.MacroFont)
                    Dim fontStyle As FontStyle = FontStyle.Regular
                    Using fnt As New Font(font.Family, font.Height, fontStyle)
                        If fontStyle = FontStyle.Bold Then
                            macroClone.StrokeWidth = 0.2
                        Else
                            macroClone.StrokeWidth = 0
                        End If
                        ' In true-type mode the preview size comes from measuring the trimmed text
                        ' in the selected family and height, not from the element's stored size.
                        macroClone.Width = g.MeasureString(_tmpElement.Value.Trim(), fnt).Width
                        macroClone.Height = g.MeasureString(_tmpElement.Value.Trim(), fnt).Height
                    End Using
                End Using
            End If

            'Modifica posizione e aggiunte
            macroClone.X = img.Width / 2 - macroClone.getRectangle.Width / 2
            ' Centres the clone, e.g. image width 200 and clone width 60 give X = 70.
            macroClone.Y = img.Height / 2 - macroClone.getRectangle.Height / 2

            img.SubElements.Add(macroClone)
            ' The bitmap is exported before the Using block disposes the document.
            preview = img.ExportBMP
        End Using

        Me.imgPreview.Image = preview
        If oldPreview IsNot Nothing Then oldPreview.Dispose()
    End Sub
    Private Sub RefreshTextAlign()
        If _tmpElement IsNot Nothing Then
            ' The selected alignment is highlighted gold; any other alignment value leaves the
            ' colours as they were.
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
    Private Sub LoadFonts_Stretch()
        ddlFont.Items.Clear()

        Dim macro As Macros.Macro = Nothing
        ' Lookup errors are swallowed, leaving macro Nothing, so every font is listed and the
        ' alignment controls keep their current visibility.
        Try
            macro = Macros.MacroManager.SearchMacro(_tmpElement.Macro)
        Catch ex As Exception

        End Try

        'Carica solo le opzioni disponibili per il macro
        If macro IsNot Nothing AndAlso macro.AvailableFonts.Count > 0 Then
            ' Keeps the order of Personalization.Fonts, restricted to the codes the macro allows.
            For Each item In Personalization.Fonts
                If macro.AvailableFonts.Contains(item.Code) Then ddlFont.Items.Add(item)
            Next
        Else 'Carica tutti i font
            For Each item In Personalization.Fonts
                ddlFont.Items.Add(item)
            Next
        End If

        If macro IsNot Nothing Then
            Label2.Visible = macro.H_Align_Enabled
            imgTextAlignLeft.Visible = macro.H_Align_Enabled
            imgTextAlignCenter.Visible = macro.H_Align_Enabled
            imgTextAlignRight.Visible = macro.H_Align_Enabled
        End If


        ' Selects the entry matching the element's MacroFont, else the first; a changed index
        ' raises ddlFont_SelectedIndexChanged, which resizes the element and refreshes the
        ' preview.
        If ddlFont.Items.Count > 0 Then
            For Each item As CustomFont In ddlFont.Items
                If item.Code = _tmpElement.MacroFont Then
                    ddlFont.SelectedIndex = ddlFont.Items.IndexOf(item)
                    Exit Sub
                End If
            Next
            ddlFont.SelectedIndex = 0
        End If
    End Sub
    Private Sub LoadFonts_TrueType()
        ddlFontGroups.Items.Clear()

        ' Each distinct family goes into the group list; the family and height of the element's
        ' current font are then shown, or the first family when none matches.
        Dim fonts As String() = getFontFamilies()
        For Each font As String In fonts
            ddlFontGroups.Items.Add(font)
        Next

        For Each item In Personalization.Fonts
            If item.Code = _tmpElement.MacroFont Then
                ddlFontGroups.Text = item.Family
                ddlFont.Text = item.Height
                Exit Sub
            End If
        Next
        ddlFontGroups.SelectedIndex = 0
    End Sub

    Private Function getFontFamilies() As String()
        Dim list As New List(Of String)
        For Each item In Personalization.Fonts
            ' Collects distinct families in first-seen order.
            If Not list.Contains(item.Family) Then list.Add(item.Family)
        Next
        Return list.ToArray
    End Function
    Private Function getFont(code As String) As CustomFont
        For Each item In Personalization.Fonts
            If item.Code = code Then Return item
        Next
        Return New CustomFont("")
    End Function
    ''' <summary>
    ''' Returns the working element itself; after Cancel this is the untouched clone.
    ''' </summary>
    Public Function getElement() As TextElement
        Return _tmpElement
    End Function

    Private Sub DialogTextEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        UpdatPreview()
    End Sub

    Private Sub DialogMacroEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If preview IsNot Nothing Then preview.Dispose()
        preview = Nothing
    End Sub

    Private Sub ddlFontGroups_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddlFontGroups.SelectedIndexChanged
        If ddlFontGroups.SelectedIndex >= 0 AndAlso Not useStretchFont Then
            Dim selectedGroup As String = ddlFontGroups.Text
            ' The current height text is kept so a family change tries to stay on the same height;
            ' a non-numeric value becomes -1 and the first entry is chosen.
            Dim selectedHeight As Integer = If(IsNumeric(ddlFont.Text), ddlFont.Text, -1)
            Dim macro As Macros.Macro = Nothing
            Try
                macro = Macros.MacroManager.SearchMacro(_tmpElement.Macro)
            Catch ex As Exception

            End Try

            ddlFont.Items.Clear()

            For Each item In Personalization.Fonts
                Dim isAvailable As Boolean = False

                ' With a macro that restricts fonts, an entry must be both allowed and of the
                ' selected family; otherwise the family alone decides.
                If macro IsNot Nothing AndAlso macro.AvailableFonts.Count > 0 Then
                    isAvailable = macro.AvailableFonts.Contains(item.Code) AndAlso item.Family = selectedGroup
                Else
                    isAvailable = item.Family = selectedGroup
                End If

                If isAvailable Then
                    item.Description = item.Height
                    ddlFont.Items.Add(item)
                End If
            Next

            ' A kept height is written back as text; otherwise the first height in the new family
            ' is selected.
            If ddlFont.Items.Count > 0 AndAlso selectedHeight > 0 Then
                ddlFont.Text = selectedHeight
            ElseIf ddlFont.Items.Count > 0 Then
                ddlFont.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub ddlFont_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddlFont.SelectedIndexChanged
        If ddlFont.SelectedIndex >= 0 Then
            Dim selectedFont As CustomFont = ddlFont.SelectedItem
            Dim macro As Macros.Macro = Macros.MacroManager.SearchMacro(_tmpElement.Macro)

            _tmpElement.FontFamily = selectedFont.Family
            _tmpElement.MacroFont = selectedFont.Code

            ' Height is the font height; length is font width times character count, or times
            ' MaxLenght for fixed macros, e.g. width 6 and "ABCD" give 24, fixed with MaxLenght 10
            ' gives 60.
            Dim font_height As Integer = selectedFont.Height
            Dim font_lenght As Integer = selectedFont.Width * _tmpElement.Value.Length

            If macro IsNot Nothing AndAlso macro.isFixed Then font_lenght = selectedFont.Width * macro.MaxLenght

            ' For 90 and 270 the element's Width and Height are stored swapped, matching the
            ' rotated box.
            Select Case _tmpElement.Rotation
                Case Common.eRotation.Rotate_0, Common.eRotation.Rotate_180
                    _tmpElement.Height = font_height
                    _tmpElement.Width = font_lenght
                Case Common.eRotation.Rotate_90, Common.eRotation.Rotate_270
                    _tmpElement.Height = font_lenght
                    _tmpElement.Width = font_height
            End Select

            UpdatPreview()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all three alignment images; the sender decides which alignment is set.
    ''' </summary>
    Private Sub imgTextAlign_Click(sender As Object, e As EventArgs) Handles imgTextAlignLeft.Click, imgTextAlignCenter.Click, imgTextAlignRight.Click
        If sender.Equals(imgTextAlignLeft) Then
            _tmpElement.TextAlign = TextElement.eTextAlign.Left
        ElseIf sender.Equals(imgTextAlignCenter) Then
            _tmpElement.TextAlign = TextElement.eTextAlign.Center
        ElseIf sender.Equals(imgTextAlignRight) Then
            _tmpElement.TextAlign = TextElement.eTextAlign.Right
        End If

        UpdatPreview()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Discards the edits by pointing the working element at the untouched clone before the
        ' dialog closes with Cancel.
        _tmpElement = _initialElement
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim size As Size = _tmpElement.getRectangle.Size

        ' For 90 and 270 the width and height written by the font handler are swapped before the
        ' clamp below.
        Select Case _tmpElement.Rotation
            Case Common.eRotation.Rotate_0, Common.eRotation.Rotate_180
                'OK

            Case Common.eRotation.Rotate_90, Common.eRotation.Rotate_270
                Dim tmp As Integer = _tmpElement.Height
                _tmpElement.Height = _tmpElement.Width
                _tmpElement.Width = tmp

        End Select

        ' The element is never smaller than its starting size; for rotated cases the comparison
        ' uses the swapped starting dimensions, e.g. a 40x10 start with Width 8 under Rotate_90
        ' raises Width to 10.
        Select Case _tmpElement.Rotation
            Case Common.eRotation.Rotate_0, Common.eRotation.Rotate_180
                If _tmpElement.Width < _initialSize.Width Then _tmpElement.Width = _initialSize.Width
                If _tmpElement.Height < _initialSize.Height Then _tmpElement.Height = _initialSize.Height

            Case Common.eRotation.Rotate_90, Common.eRotation.Rotate_270
                If _tmpElement.Width < _initialSize.Height Then _tmpElement.Width = _initialSize.Height
                If _tmpElement.Height < _initialSize.Width Then _tmpElement.Height = _initialSize.Width
        End Select


        ' Setting DialogResult closes the modal dialog and reports OK to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class

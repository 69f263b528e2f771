' A dialog for building QR code content as an ordered list of fragments, where each fragment is
' static text or a macro name. The list is shown and previewed, and the dialog returns the joined
' string and a maximum length. Every edit (add, remove, move, length change) calls RefreshQR.
' RefreshQR joins the items, swaps macro names for their default values, fits the result to the
' length, and redraws the image. The Value and MaxLen properties are only updated by OK.
Imports Gma.QrCodeNet.Encoding

Public Class DialogQRcode

    Private Const MOVE_UP As Byte = 0
    Private Const MOVE_DOWN As Byte = 1

    ''' <summary>
    ''' Stays True until a constructor finishes, so setting nudMaxLen.Value there does not refresh
    ''' the preview before the list is filled.
    ''' </summary>
    Private _loading As Boolean = True
    ''' <summary>
    ''' When True, Load hides both add panels and disables the list, so the fragments cannot be
    ''' edited.
    ''' </summary>
    Private _useMacroOblavan As Boolean = False

    Public ReadOnly Property Value As String
        Get
            Return _value
        End Get
    End Property

    Private _value As String = String.Empty
    Private _maxLen As Integer = 100
    Public ReadOnly Property MaxLen As Integer
        Get
            Return _maxLen
        End Get
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        RefreshLanguage()
        LoadMacros()
        _loading = False
    End Sub

    Public Sub New(ByRef element As TextElement)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        RefreshLanguage()
        LoadMacros()

        nudMaxLen.Value = element.MaxLenght
        ' A Macro holding only spaces counts as no macro.
        _useMacroOblavan = (element.Macro.Trim.Length > 0)

        _value = element.Value
        _maxLen = element.MaxLenght

        LoadValue()
        _loading = False
    End Sub

    Private Sub RefreshLanguage()
        DictionaryLanguage.TranslateAll(Me)
    End Sub

    Private Sub LoadMacros()
        ddlMacro.Items.Clear()
        ddlMacro.DataSource = Macros.MacroManager.getMacrosAdvanced(True, True)
        ddlMacro.ValueMember = "Code"
        ddlMacro.DisplayMember = "Description"

        If (ddlMacro.Items.Count > 0) Then
            ddlMacro.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' A throwaway TextElement splits _value into its fragments through getQRValues, and each
    ''' fragment becomes one list item.
    ''' </summary>
    Private Sub LoadValue()
        lstQRCode.Items.Clear()

        Dim elem = New TextElement("DEMO")
        elem.Value = _value

        For Each qrValue In elem.getQRValues
            lstQRCode.Items.Add(qrValue)
        Next
    End Sub

    Public Function getEncodedQR() As String
        Dim qrCode As String = String.Empty

        ' Items are joined with no separator, so "AB" followed by a macro name gives "AB" plus
        ' that name.
        For Each item As ListViewItem In lstQRCode.Items
            qrCode &= item.Text
        Next

        Return qrCode
    End Function

    Private Sub RefreshQR()
        Dim qrCode = getEncodedQR()

        ' Macro names are replaced by default values only for the preview, so the text returned
        ' through Value keeps the names.
        For Each macro In Macros.MacroManager.Macros
            qrCode = qrCode.Replace(macro.Name, macro.DefaultValue)
        Next

        'adatto la dimensione al campo
        If qrCode.Length > nudMaxLen.Value Then
            qrCode = qrCode.Substring(0, nudMaxLen.Value)
        End If

        qrCode = qrCode.PadRight(nudMaxLen.Value, " ")

        txtPreview.Text = qrCode
        txtPreview.ScrollToCaret()

        ' The old image is disposed only after the new one is assigned, so the PictureBox is never
        ' left showing a disposed image.
        Dim oldImage = imgPreview.Image
        imgPreview.Image = QRCodeUtils.Generate(qrCode, Personalization.PixelSize_QRCode)
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub

    ''' <summary>
    ''' Moving up at index 0 leaves NewIndex at -1, and moving down from the last item gives Count,
    ''' which the bounds check rejects; either way nothing moves. Otherwise the item is removed and
    ''' reinserted at the neighbouring index.
    ''' </summary>
    Private Sub MoveUsedMacro(ByVal Index As Integer, ByVal direction As Byte)
        Dim NewIndex As Integer = -1

        Select Case direction
            Case MOVE_UP
                If (Index > 0) Then NewIndex = Index - 1
            Case MOVE_DOWN
                If (Index < lstQRCode.Items.Count) Then NewIndex = Index + 1
        End Select

        If NewIndex <> -1 AndAlso NewIndex < lstQRCode.Items.Count Then
            Dim xitem = lstQRCode.Items.Item(Index)
            lstQRCode.Items.RemoveAt(Index)
            lstQRCode.Items.Insert(NewIndex, xitem)
        End If
    End Sub

    ''' <summary>
    ''' Panel visibility comes from the element's macro flag or from the Personalization settings,
    ''' and the first preview is drawn here.
    ''' </summary>
    Private Sub DialogQRcode_Load(sender As Object, e As EventArgs) Handles Me.Load

        If _useMacroOblavan Then
            pnlMacro.Visible = False
            pnlStaticText.Visible = False
            lstQRCode.Enabled = False
        Else
            pnlMacro.Visible = Personalization.UseMacro_QRCode
            pnlStaticText.Visible = Personalization.UseStaticText_QRCode

            lstQRCode.Enabled = True
        End If

        RefreshQR()
    End Sub

    Private Sub imgAddMacro_Click(sender As Object, e As EventArgs) Handles imgAddMacro.Click
        If ddlMacro.SelectedIndex > -1 Then
            ' The macro's Name is listed, not its code, because RefreshQR substitutes by name.
            Dim macro As Macros.Macro = Macros.MacroManager.SearchMacroCode(CStr(ddlMacro.SelectedValue))
            lstQRCode.Items.Add(macro.Name)

            RefreshQR()
        End If
    End Sub

    Private Sub imgAddText_Click(sender As Object, e As EventArgs) Handles imgAddText.Click
        If (txtValue.Text.Length > 0) Then
            lstQRCode.Items.Add(txtValue.Text)
            txtValue.Text = String.Empty
            RefreshQR()
        End If
    End Sub

    ''' <summary>
    ''' The Delete key reuses the remove handler.
    ''' </summary>
    Private Sub lstQRCode_KeyUp(sender As Object, e As KeyEventArgs) Handles lstQRCode.KeyUp
        If e.KeyCode = Keys.Delete Then
            btnRemove_Click(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Stores the joined fragments with macro names unreplaced, together with the spinner value,
    ''' before closing with OK.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        _value = getEncodedQR()
        _maxLen = nudMaxLen.Value
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub txtValue_KeyUp(sender As Object, e As KeyEventArgs) Handles txtValue.KeyUp
        ' Enter with non-empty text behaves like the add-text button.
        If (e.KeyCode = Keys.Return And txtValue.Text.Length > 0) Then
            imgAddText_Click(sender, Nothing)
        End If
    End Sub

    Private Sub nudMaxLen_ValueChanged(sender As Object, e As EventArgs) Handles nudMaxLen.ValueChanged
        If _loading Then Return
        RefreshQR()
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        Dim item As ListViewItem

        For Each item In lstQRCode.SelectedItems
            lstQRCode.Items.Remove(item)
        Next

        RefreshQR()
    End Sub

    ''' <summary>
    ''' One handler serves both buttons, and the sender picks the direction. Moving down goes
    ''' bottom-up, so each selected item moves before the selected item above reaches its slot.
    ''' </summary>
    Private Sub btnMoveUp_Click(sender As Object, e As EventArgs) Handles btnMoveUp.Click, btnMoveDown.Click
        Dim selectionChanged As Boolean = False
        Dim itemsMoved As New List(Of ListViewItem)

        For Each item As ListViewItem In lstQRCode.SelectedItems
            itemsMoved.Add(item)
            selectionChanged = True
        Next

        Dim direction As Byte = 255
        If sender.Equals(btnMoveUp) Then
            direction = MOVE_UP
        ElseIf sender.Equals(btnMoveDown) Then
            direction = MOVE_DOWN

            'se sto node in dowm (ovvero la x lista selezionata deve seguire l'ordine di visualizzazione)
            'in ordine inverso
            itemsMoved.Reverse()
        End If

        For Each item In itemsMoved
            Dim index = lstQRCode.Items.IndexOf(item)
            MoveUsedMacro(index, direction)
        Next

        ' Refreshes and refocuses only when at least one item was selected.
        If selectionChanged Then
            RefreshQR()
            lstQRCode.Focus()
        End If
    End Sub
End Class

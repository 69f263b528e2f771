''' <summary>
''' A user control that edits a LabelQrcode object's X, Y, cell size and text, and can append a
''' macro name to that text. The constructor that takes the object stores it and calls CaricaDati,
''' which copies its values into the controls and fills the macro list. After that, each change
''' handler writes its control's value straight back to the same object.
''' </summary>
Public Class ULabelQr
    Dim MyQrCode As LabelQrcode = Nothing
    ''' <summary>
    ''' Set to True while code fills the controls, so the value-change handlers that check it do not
    ''' write half-loaded values back.
    ''' </summary>
    Dim loading As Boolean = False

    Private Sub nudX_ValueChanged(sender As Object, e As EventArgs) Handles nudX.ValueChanged
        If loading Then Exit Sub
        MyQrCode.X = nudX.Value
    End Sub

    Private Sub nudY_ValueChanged(sender As Object, e As EventArgs) Handles nudY.ValueChanged
        If loading Then Exit Sub
        MyQrCode.Y = nudY.Value
    End Sub


    Public Sub New(ByVal _Qrcode As LabelQrcode)
        loading = True

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' When DesignMode is true, the constructor returns before storing the object, and loading
        ' stays True.
        If DesignMode Then Exit Sub
        ' Aggiungi le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        MyQrCode = _Qrcode
        Call CaricaDati()
        loading = False

    End Sub
    Public Sub New()
        MyBase.New()
        loading = True

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        loading = False
    End Sub
    Public Sub CaricaDati()
        loading = True
        nudX.Value = MyQrCode.X
        nudY.Value = MyQrCode.Y
        nudSize.Value = MyQrCode.CellSize
        txtQrCode.Text = MyQrCode.Testo

        ' The list is rebuilt first so the loop below searches the current items. If no item's
        ' Name matches the stored macro, the selection is left unchanged.
        Call CaricaMacro()
        If Not String.IsNullOrEmpty(MyQrCode.Macro) Then
            For I As Integer = 0 To cbMacro.Items.Count - 1
                If CType(cbMacro.Items(I), stMacro).Name = MyQrCode.Macro Then
                    cbMacro.SelectedIndex = I
                    Exit For
                End If
            Next
        End If
        loading = False
    End Sub
    Private Sub CaricaMacro()
        Dim _lstMacro As List(Of stMacro)
        _lstMacro = Macros
        ' The blank first entry lets the user choose no macro.
        Dim vuoto As New stMacro("", "", "")
        cbMacro.Items.Clear()
        cbMacro.Items.Add(vuoto)
        For Each _Macro As stMacro In _lstMacro
            cbMacro.Items.Add(_Macro)
        Next
    End Sub

    Private Sub sycbMacro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbMacro.KeyPress

        For I As Integer = 0 To cbMacro.Items.Count - 1
            ' Items match when their text, with "@[" removed, starts with the typed character,
            ' ignoring case. For example, the text "@[abc" matches the key "A".
            If CType(cbMacro.Items(I), stMacro).ToString.Replace("@[", "").ToLower.StartsWith(e.KeyChar.ToString.ToLower) Then
                cbMacro.SelectedItem = cbMacro.Items(I)
                Exit For
            End If
        Next

    End Sub

    Private Sub ULabelQr_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' CARICO LE LINGUE !!!!
        If LanguageInterface.ModuleLanguage.Languages IsNot Nothing Then
            LanguageInterface.ModuleLanguage.Languages.SelectedLanguage.CercaControlli(Me)
        End If
    End Sub

    Private Sub txtQrCode_TextChanged(sender As Object, e As EventArgs) Handles txtQrCode.TextChanged
        MyQrCode.Testo = txtQrCode.Text
    End Sub

    Private Sub nudSize_ValueChanged(sender As Object, e As EventArgs) Handles nudSize.ValueChanged
        If loading Then Exit Sub
        MyQrCode.CellSize = nudSize.Value
    End Sub

    Private Sub cmdAddMacro_Click(sender As Object, e As EventArgs) Handles cmdAddMacro.Click
        If cbMacro.SelectedItem Is Nothing Then Return
        ' Appending raises TextChanged, which stores the new text in the object. The blank entry's
        ' Name is "", so choosing it adds nothing.
        txtQrCode.Text += CType(cbMacro.SelectedItem, stMacro).Name
    End Sub
End Class

' Previews one label in one of three forms and runs the create, edit, delete and clone actions for
' labels kept either as XML files in a folder or as rows of a table, depending on Source. The
' three forms are a serial label drawn by a ULabelPreview, a Windows label painted into a
' PictureBox, and a serial-text label shown as monospace text in a Label. Every load path
' (LoadLabel by grid row or by name, NewLabel, EditLabel) ends in a SetLabel overload. SetLabel
' rebuilds the ClassEtichetta, re-subscribes element Changed handlers, shows exactly one of the
' three preview controls and applies the zoom. Zoom and the label's type are shared state that
' SetZoom and the paint handler read again later, so Label must not be Nothing when Zoom is
' assigned. The public actions raise CaricaLista when they finish so the host can reload its list,
' and ChangeName and ChangeModel hand the name and model labels out to the host.
Imports EncodingXML
Imports LanguageInterface.ModuleLanguage
Imports Common
Imports System.IO
Imports brother

Public Class UcLabelPreview : Inherits UserControl
    ''' <summary>
    ''' Built from the serial label's model and used by LabelSizeChanged to convert the label size
    ''' to points; while it is Nothing, that conversion is skipped.
    ''' </summary>
    Private _MyPrinterInterface As ClassPrinterInterface = Nothing
    ''' <summary>
    ''' Holds the XML of the freshly created Windows document, captured in LoadWindows after Setup
    ''' has built it.
    ''' </summary>
    Private _GetStartFileValue As String = String.Empty
    ''' <summary>
    ''' Name of the label most recently produced by CloneLabel.
    ''' </summary>
    Protected _LastInsertedKey As String = ""
    ''' <summary>
    ''' Kept in step with ComboBoxUnitMeasure, where indexes 0, 1 and 2 stand for Pixels, Inches and
    ''' Centimeters.
    ''' </summary>
    Protected _unitMeasure As UnitMeasure = UnitMeasure.Pixels
    Private ComboBoxUnitMeasure As New System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Name of the label last accepted in the edit window.
    ''' </summary>
    Private OldSelected As String = String.Empty
    Private _lblModello As New System.Windows.Forms.Label
    Public _lblNomeEtichetta As New System.Windows.Forms.Label
    Public Enum enDataType As Byte
        Name = 1
        Row = 2
    End Enum
    Public Enum enStatus As Byte
        View = 1
        Edit = 2
    End Enum
    ''' <summary>
    ''' Backing value for Status; the setter compares against it so RefreshStatus fires only on a
    ''' real change.
    ''' </summary>
    Private m_Status As enStatus
    Protected _SelectedItem As DataGridViewRow = Nothing
    ''' <summary>
    ''' The label currently previewed; it starts as an empty ClassEtichetta so SetLabel and SetZoom
    ''' have an object to read before anything is loaded.
    ''' </summary>
    Private _Label As New ClassEtichetta
    Protected _document As IDocument = Nothing
    ''' <summary>
    ''' Scale factor for all three previews; 1 shows the label at its stored size.
    ''' </summary>
    Private _Zoom As Decimal = 1

    ''' <summary>
    ''' Turns on double buffering and full-paint styles so the preview is redrawn in one pass when
    ''' it is resized or zoomed.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        Me.DoubleBuffered = True
        Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        Me.UpdateStyles()
    End Sub
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            If Environment.OSVersion.Version >= New Version(6, 1) Then
                Dim cp As CreateParams = MyBase.CreateParams
                ' Adds the Win32 WS_EX_COMPOSITED extended style, so the control and its children
                ' are painted together in one double-buffered pass, which cuts flicker while
                ' scrolling and zooming. It is applied only from version 6.1 onward.
                cp.ExStyle = cp.ExStyle Or &H2000000
                Return cp
            Else
                Return MyBase.CreateParams
            End If
        End Get
    End Property
    Public Property SerialLabel() As ULabelPreview
        Get
            Return SerialPreview
        End Get
        Set(ByVal value As ULabelPreview)
            SerialPreview = value
        End Set
    End Property
    ''' <summary>
    ''' WindowsPreview_Paint is attached with Handles, so assigning a new PictureBox here moves the
    ''' paint handler onto the new box.
    ''' </summary>
    Public Property WindowsLabel() As PictureBox
        Get
            Return WindowsPreview
        End Get
        Set(ByVal value As PictureBox)
            WindowsPreview = value
        End Set
    End Property
    Public Property TextLabel() As Label
        Get
            Return TextPreview
        End Get
        Set(ByVal value As Label)
            TextPreview = value
        End Set
    End Property
    ''' <summary>
    ''' Replacing the Label object raises ChangeModel, but SetLabel only writes .Text and then
    ''' raises ChangeModel itself.
    ''' </summary>
    Private Property lblModello() As Label
        Get
            Return _lblModello
        End Get
        Set(ByVal value As Label)
            _lblModello = value
            RaiseEvent ChangeModel(value)
        End Set
    End Property
    Public Property lblNomeEtichetta() As Label
        Get
            Return _lblNomeEtichetta
        End Get
        Set(ByVal value As Label)
            _lblNomeEtichetta = value
            RaiseEvent ChangeName(value)
        End Set
    End Property
    ''' <summary>
    ''' Fires RefreshStatus only when the value actually changes; EditLabel moves Edit then View, so
    ''' a host sees two events for each edit.
    ''' </summary>
    Public Property Status() As enStatus
        Get
            Return m_Status
        End Get
        Set(ByVal value As enStatus)
            If Not value = m_Status Then
                m_Status = value
                RaiseEvent RefreshStatus()
            End If
        End Set
    End Property
    Public Property SelectedItem() As DataGridViewRow
        Get
            Return _SelectedItem
        End Get
        Set(ByVal value As DataGridViewRow)
            _SelectedItem = value
        End Set
    End Property
    ''' <summary>
    ''' Unhooks the outgoing label's elements before swapping, then SetLabel() rebuilds the whole
    ''' preview from the new object.
    ''' </summary>
    Private Property Label() As ClassEtichetta
        Get
            Return _Label
        End Get
        Set(ByVal value As ClassEtichetta)
            If Not _Label Is Nothing Then RemoveElementHandlers()
            _Label = value
            ' Ridisegno l'etichetta
            SetLabel()
        End Set
    End Property
    Property Document() As IDocument
        Get
            Return _document
        End Get
        Set(ByVal Value As IDocument)
            _document = Value
        End Set
    End Property
    ''' <summary>
    ''' Takes effect at once through SetZoom, which reads Label.LabelType.
    ''' </summary>
    Public Property Zoom() As Decimal
        Get
            Return _Zoom
        End Get
        Set(ByVal value As Decimal)
            _Zoom = value
            SetZoom()
        End Set
    End Property

    Public Event OnStatusChanged()
    Public Event SearchItem(ByVal Value As String, ByVal Key As String)
    Public Event RefreshStatus()
    Public Event CaricaLista()
    Public Event ChangeName(ByVal lblName As Label)
    Public Event ChangeModel(ByVal lblModel As Label)

    ''' <summary>
    ''' On every paint, resizes the box to the label size times Zoom and draws the elements at the
    ''' same scale. For example, 400x300 at zoom 1.5 gives 600x450; CInt rounds halves to even, so
    ''' 401 at 0.5 gives 200.
    ''' </summary>
    Private Sub WindowsPreview_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles WindowsPreview.Paint
        WindowsLabel.Height = CInt(Label.WindowsLabel.Height * Zoom)
        WindowsLabel.Width = CInt(Label.WindowsLabel.Width * Zoom)
        GeneraEtichettaWindows(Me, e, Label.WindowsLabel.Elements, Nothing, False, Zoom)
    End Sub
    Public Sub LoadLabelWithData(ETI_NOME As String)
        LoadLabel(ETI_NOME)
    End Sub
    ''' <summary>
    ''' ClearFields first swaps in an empty 100x100 label through the Label property, which also
    ''' redraws it; LoadFields then replaces it with the row's stored content.
    ''' </summary>
    Public Sub LoadLabel(ByVal SelItem As DataGridViewRow)
        ' Imposto la DataGridView secondaria
        ' e svuoto i Fields
        SelectedItem = SelItem
        ClearFields()

        ' Carico l'Etichetta
        LoadFields(SelItem)
    End Sub
    ''' <summary>
    ''' A DBNull ETI_CONTENUTO leaves an empty byte array, which is still handed to SetLabel and so
    ''' to DeSerialize.
    ''' </summary>
    Private Sub LoadFields(ByVal SelectedItem As DataGridViewRow)
        If SelectedItem Is Nothing Then Exit Sub

        Dim bContent() As Byte = {}
        If Not IsDBNull(SelectedItem.DataBoundItem("ETI_CONTENUTO")) Then
            bContent = SelectedItem.DataBoundItem("ETI_CONTENUTO")
        End If

        SetLabel(bContent)
    End Sub
    ''' <summary>
    ''' Assigning the property, rather than the field, triggers the Label setter and so a full
    ''' SetLabel() redraw.
    ''' </summary>
    Public Sub LoadLabel(ByVal ETI_NOME As String)
        ' Carico l'Etichetta
        Me.Label = GetLabelFromName(ETI_NOME)
    End Sub
    ''' <summary>
    ''' Gives the serialized bytes of the current label; CloneLabel writes these bytes to the new
    ''' file or row.
    ''' </summary>
    Public Function GetLabel() As Byte()
        If Me.Label Is Nothing Then Return Nothing
        Return Me.Label.Serialize
    End Function

    ''' <summary>
    ''' Takes the preview's handler off every element of the label it holds.
    ''' </summary>
    Private Sub RemoveElementHandlers()
        ' Covers the same five element lists that SetLabel subscribes, so a replaced label no
        ' longer triggers redraws of this preview.
        For Each ElemLine As LabelLine In Label.LabelLineList
            RemoveHandler ElemLine.Changed, AddressOf ElementChanged
        Next
        For Each ElemText As LabelText In Label.LabelTextList
            RemoveHandler ElemText.Changed, AddressOf ElementChanged
        Next
        For Each ElemBarcode As LabelBarcode In Label.LabelBarcodeList
            RemoveHandler ElemBarcode.Changed, AddressOf ElementChanged
        Next
        For Each ElemImage As LabelImage In Label.LabelImageList
            RemoveHandler ElemImage.Changed, AddressOf ElementChanged
        Next
        For Each ElemQr As LabelQrcode In Label.LabelQrList
            RemoveHandler ElemQr.Changed, AddressOf ElementChanged
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the preview from serialized bytes and returns an empty string on success. On
    ''' failure it shows a message box and returns that box's result as a string. A current Label is
    ''' required only so its handlers can be removed before it is discarded.
    ''' </summary>
    Public Overloads Function SetLabel(ByVal bContent() As Byte) As String
        Try
            If Not Me.Label Is Nothing Then
                RemoveElementHandlers()
            Else
                Return MsgBox("Label Not set !", MsgBoxStyle.OkOnly)
            End If

            ' Creo la Label
            _Label = ClassEtichetta.DeSerialize(bContent)

            ' Each branch makes its own preview control visible and hides the other two.
            Select Case Me.Label.LabelType
                Case ClassEtichetta.enLabelType.Serial
                    ' Only serial labels get element handlers, because ElementChanged redraws
                    ' SerialLabel alone.
                    If Not Me.Label Is Nothing Then
                        For Each ElemLine As LabelLine In Label.LabelLineList
                            AddHandler ElemLine.Changed, AddressOf ElementChanged
                        Next
                        For Each ElemText As LabelText In Label.LabelTextList
                            AddHandler ElemText.Changed, AddressOf ElementChanged
                        Next
                        For Each ElemBarcode As LabelBarcode In Label.LabelBarcodeList
                            AddHandler ElemBarcode.Changed, AddressOf ElementChanged
                        Next
                        For Each ElemImage As LabelImage In Label.LabelImageList
                            AddHandler ElemImage.Changed, AddressOf ElementChanged
                        Next
                        For Each ElemQr As LabelQrcode In Label.LabelQrList
                            AddHandler ElemQr.Changed, AddressOf ElementChanged
                        Next
                    End If

                    ' Creo il PrinterInterface per ottenere le giuste dimensioni
                    _MyPrinterInterface = New ClassPrinterInterface(Label.Model)
                    lblModello.Text = Label.LabelType.ToString & " - " & Label.Model.ToString

                    ' "Obbligo" il ridisegno della Label
                    ' (andando a "null" la selezione)
                    SerialLabel.SelectedElement = Nothing
                    SerialLabel.Redraw(Label)

                    ' Imposto le misure
                    SerialLabel.Width = Label.Width
                    SerialLabel.Height = Label.Height
                    ' Converts the label's Width and Height into points for the chosen model and
                    ' gives them to the serial preview.
                    LabelSizeChanged()
                    SerialLabel.Visible = True
                    TextLabel.Visible = False
                    WindowsLabel.Visible = False
                Case ClassEtichetta.enLabelType.Windows
                    lblModello.Text = Label.LabelType.ToString

                    ' The box takes the unscaled size here; WindowsPreview_Paint applies Zoom on
                    ' each repaint.
                    WindowsLabel.Width = Label.WindowsLabel.Width
                    WindowsLabel.Height = Label.WindowsLabel.Height

                    ' Setup creates the Document that LoadWindows reads, so it has to run first.
                    Setup()
                    SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or _
                             ControlStyles.OptimizedDoubleBuffer, True)
                    LoadWindows()
                    SerialLabel.Visible = False
                    TextLabel.Visible = False
                    WindowsLabel.Visible = True
                Case ClassEtichetta.enLabelType.SerialText
                    lblModello.Text = Label.LabelType.ToString

                    ' Visualizzo la Label
                    TextLabel.Text = System.Text.Encoding.UTF8.GetChars(Label.SerialText)
                    SerialLabel.Visible = False
                    TextLabel.Visible = True
                    WindowsLabel.Visible = False
                Case Else
                    ' An unknown type is caught below and reported, leaving the name label and
                    ' events untouched.
                    Throw New Exception("No Label Selected")
            End Select

            ' Runs after the branch so the scale applies to the control that was just made
            ' visible.
            SetZoom()
            lblNomeEtichetta.Text = Label.Name
            RaiseEvent ChangeName(lblNomeEtichetta)
            RaiseEvent ChangeModel(lblModello)
        Catch ex As Exception
            Return MsgBox(ex.Message)
        End Try
        Return String.Empty
    End Function
    ''' <summary>
    ''' Same flow as the byte overload, but it uses the label already in _Label; the Label setter
    ''' calls it. Removing handlers before adding them again means redrawing the same label twice
    ''' still leaves one subscription per element, so each Changed causes one redraw and not two.
    ''' </summary>
    Public Overloads Function SetLabel() As String
        Try
            If Not Me.Label Is Nothing Then
                RemoveElementHandlers()
            Else
                Return MsgBox("Label Not set !", MsgBoxStyle.OkOnly)
            End If

            Select Case Me.Label.LabelType
                Case ClassEtichetta.enLabelType.Serial
                    If Not Me.Label Is Nothing Then
                        For Each ElemLine As LabelLine In Label.LabelLineList
                            AddHandler ElemLine.Changed, AddressOf ElementChanged
                        Next
                        For Each ElemText As LabelText In Label.LabelTextList
                            AddHandler ElemText.Changed, AddressOf ElementChanged
                        Next
                        For Each ElemBarcode As LabelBarcode In Label.LabelBarcodeList
                            AddHandler ElemBarcode.Changed, AddressOf ElementChanged
                        Next
                        For Each ElemImage As LabelImage In Label.LabelImageList
                            AddHandler ElemImage.Changed, AddressOf ElementChanged
                        Next
                        For Each ElemQr As LabelQrcode In Label.LabelQrList
                            AddHandler ElemQr.Changed, AddressOf ElementChanged
                        Next
                    End If

                    ' Creo il PrinterInterface per ottenere le giuste dimensioni
                    _MyPrinterInterface = New ClassPrinterInterface(Label.Model)
                    lblModello.Text = Label.LabelType.ToString & " - " & Label.Model.ToString

                    ' "Obbligo" il ridisegno della Label
                    ' (andando a "null" la selezione)
                    SerialLabel.SelectedElement = Nothing
                    SerialLabel.Redraw(Label)

                    ' Imposto le misure
                    SerialLabel.Width = Label.Width
                    SerialLabel.Height = Label.Height
                    LabelSizeChanged()
                    SerialLabel.Visible = True
                    TextLabel.Visible = False
                    WindowsLabel.Visible = False
                Case ClassEtichetta.enLabelType.Windows
                    lblModello.Text = Label.LabelType.ToString

                    WindowsLabel.Width = Label.WindowsLabel.Width
                    WindowsLabel.Height = Label.WindowsLabel.Height

                    Setup()
                    SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or _
                             ControlStyles.OptimizedDoubleBuffer, True)
                    LoadWindows()
                    SerialLabel.Visible = False
                    TextLabel.Visible = False
                    WindowsLabel.Visible = True
                Case ClassEtichetta.enLabelType.SerialText
                    lblModello.Text = Label.LabelType.ToString

                    ' Visualizzo la Label
                    TextLabel.Text = System.Text.Encoding.UTF8.GetChars(Label.SerialText)
                    SerialLabel.Visible = False
                    TextLabel.Visible = True
                    WindowsLabel.Visible = False
                Case Else
                    Throw New Exception("No Label Selected")
            End Select

            SetZoom()
            lblNomeEtichetta.Text = Label.Name
            RaiseEvent ChangeName(lblNomeEtichetta)
            RaiseEvent ChangeModel(lblModello)
        Catch ex As Exception
            Return MsgBox(ex.Message)
        End Try
        Return String.Empty
    End Function
    ''' <summary>
    ''' Applies Zoom to whichever preview matches the label type.
    ''' </summary>
    Sub SetZoom()
        Select Case Label.LabelType
            Case ClassEtichetta.enLabelType.Serial
                SerialLabel.Scala = Zoom
                ' Reassigning LabelHeight and LabelWidth to themselves runs their setters again
                ' after Scala has changed.
                SerialLabel.LabelHeight = SerialLabel.LabelHeight
                SerialLabel.LabelWidth = SerialLabel.LabelWidth
                SerialLabel.Redraw(Label)

            Case ClassEtichetta.enLabelType.Windows
                ' Refresh raises Paint, where the new Zoom resizes the box.
                WindowsLabel.Refresh()

            Case ClassEtichetta.enLabelType.SerialText
                ' Font size is 20 points times zoom, so zoom 0.75 gives 15 points; Zoom must be
                ' positive for the Font constructor to accept the size.
                Dim dFontSize As Decimal = Zoom * 20
                TextLabel.Font = New Font("Courier New", CSng(dFontSize), FontStyle.Regular)
                TextLabel.Dock = DockStyle.Fill
        End Select
    End Sub
    ''' <summary>
    ''' Returns DefaultName if no label has it, otherwise the first free DefaultName-1,
    ''' DefaultName-2 and so on. If "NewLabel" and "NewLabel-1" exist, it returns "NewLabel-2". For
    ''' a Source that is neither File nor DB, DefaultName comes back unchanged.
    ''' </summary>
    Public Function GenerateName(ByVal DefaultName As String) As String
        Dim sName As String = DefaultName
        Dim i As Integer = -1
        Select Case Source
            Case enSource.File
                Do
                    i = i + 1
                    If i = 0 Then
                        sName = DefaultName
                    Else
                        sName = DefaultName.ToString.Trim & "-" & i.ToString.Trim
                    End If
                Loop Until Not System.IO.File.Exists(SourceDir & "\" & sName & ".XML")
            Case enSource.DB
                Dim SearchResult As New DataTable, sSQL As String = string.Format("SELECT TOP 1 ETI_NOME FROM ETICHETTE WHERE ETI_NOME = {0}",sName )
                Do
                    i = i + 1
                    If i = 0 Then
                        sName = DefaultName
                    Else
                        sName = DefaultName.ToString.Trim & "-" & i.ToString.Trim
                    End If
                    ' Quotes in the name are doubled inside the literal, so a name containing an
                    ' apostrophe still forms one string.
                    sSQL = string.Format("SELECT TOP 1 ETI_NOME FROM ETICHETTE WHERE ETI_NOME = '{0}'", sName.Replace("'", "''"))
                    SearchResult = Dm.ExecuteQuery(sSQL)
                    ' A Nothing result is treated as an empty table, which counts as "name free"
                    ' and ends the loop.
                    If SearchResult Is Nothing Then SearchResult = New DataTable
                Loop Until SearchResult.Rows.Count = 0
        End Select
        Return sName
    End Function
    ''' <summary>
    ''' A missing row, or a row with Index below zero (not placed in a grid), keeps the current
    ''' label and only shows its name. Any other row is reloaded from its ETI_CONTENUTO bytes.
    ''' </summary>
    Private Sub LoadFields()
        If SelectedItem Is Nothing Then
            ' Visualizzo la label caricata dal file
            ' e ne imposto le proprietà
            If Not Label Is Nothing Then
                lblNomeEtichetta.Text = Label.Name
            End If
        ElseIf SelectedItem.Index < 0 Then
            ' Visualizzo la label caricata dal file
            ' e ne imposto le proprietà
            If Not Label Is Nothing Then
                lblNomeEtichetta.Text = Label.Name
            End If
        Else

            Dim bContent() As Byte = New Byte() {}

            If Not SelectedItem Is Nothing Then
                If Not SelectedItem.DataBoundItem Is Nothing Then
                    If Not IsDBNull(SelectedItem.DataBoundItem("ETI_CONTENUTO")) Then
                        bContent = SelectedItem.DataBoundItem("ETI_CONTENUTO")
                    End If
                End If
            End If

            SetLabel(bContent)

            ' Visualizzo la label caricata dal DB
            ' e ne imposto le proprietà
            If Not Label Is Nothing Then
                lblNomeEtichetta.Text = Label.Name
            End If
        End If
    End Sub

    ''' <summary>
    ''' Goes through the Label property so the old handlers are removed and an empty label is drawn;
    ''' the 100x100 size is then set on that object without another redraw.
    ''' </summary>
    Private Sub ClearFields()
        lblNomeEtichetta.Text = ""
        Me.Label = New ClassEtichetta
        Me.Label.Width = 100
        Me.Label.Height = 100
    End Sub

    ''' <summary>
    ''' Any element change on a serial label redraws the whole serial preview.
    ''' </summary>
    Private Sub ElementChanged(ByVal sender As Object, ByVal e As EventArgs)
        SerialLabel.Redraw(Label)
    End Sub
    ''' <summary>
    ''' Translates the control's captions when a language is selected, syncs the unit combo, and
    ''' stores the starting XML of the document Setup created.
    ''' </summary>
    Private Sub LoadWindows()
        If Not LanguageInterface.ModuleLanguage.Languages Is Nothing AndAlso Not LanguageInterface.ModuleLanguage.Languages.SelectedLanguage Is Nothing Then LanguageInterface.ModuleLanguage.Languages.SelectedLanguage.CercaControlli(Me)
        ' Carico le Unità di misura
        SetUnitMeasure()

        _GetStartFileValue = _document.GetXMLValue
    End Sub
    ''' <summary>
    ''' Called from Setup after _document is created, so the serial preview takes the document's
    ''' size.
    ''' </summary>
    Private Sub ResizePictureBox()
        SerialLabel.Width = IIf(Not _document Is Nothing, _document.Width, 500)
        SerialLabel.Height = IIf(Not _document Is Nothing, _document.Height, 400)
        RefreshPictures()
    End Sub
    Private Sub RefreshPictures()
        SerialLabel.Refresh()
    End Sub

#Region "SetUnitMeasures"
    ''' <summary>
    ''' Does nothing while the combo has no items, which keeps SelectedIndex in range.
    ''' </summary>
    Private Sub SetUnitMeasure()
        If ComboBoxUnitMeasure.Items.Count > 0 Then
            Select Case _unitMeasure
                Case UnitMeasure.Pixels
                    ComboBoxUnitMeasure.SelectedIndex = 0
                Case UnitMeasure.Inches
                    ComboBoxUnitMeasure.SelectedIndex = 1
                Case UnitMeasure.Centimeters
                    ComboBoxUnitMeasure.SelectedIndex = 2
            End Select
        End If
    End Sub
    ''' <summary>
    ''' An index outside 0 to 2, such as -1 for no selection, leaves _unitMeasure as it was.
    ''' </summary>
    Private Sub GetUnitMeasure()
        Select Case ComboBoxUnitMeasure.SelectedIndex
            Case 0 : _unitMeasure = UnitMeasure.Pixels
            Case 1 : _unitMeasure = UnitMeasure.Inches
            Case 2 : _unitMeasure = UnitMeasure.Centimeters
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Replaces any previous Windows document with an empty one each time a Windows label is shown.
    ''' </summary>
    Private Sub Setup()
        _document = New Document
        _document.Elements = New Elements()

        ResizePictureBox()
        SetUnitMeasure()
    End Sub
    ''' <summary>
    ''' The size in points depends on the printer model, which is why the serial branch of SetLabel
    ''' builds _MyPrinterInterface first.
    ''' </summary>
    Private Sub LabelSizeChanged()
        If Not _MyPrinterInterface Is Nothing Then
            SerialLabel.LabelWidth = _MyPrinterInterface.GetPointsSize(New Size(Label.Width, Label.Height)).Width
            SerialLabel.LabelHeight = _MyPrinterInterface.GetPointsSize(New Size(Label.Width, Label.Height)).Height
        End If
    End Sub

#Region "Item Control"

    ''' <summary>
    ''' Opens the editor only if creation was not cancelled; CaricaLista is raised in both cases.
    ''' </summary>
    Public Sub NewLabel()
        Dim Cancel As Boolean = False
        ' Chiamo la routine di creazione della Label
        NewLabel(Cancel)

        ' Se non ho dato l'etichetta come cancellabile
        If Not Cancel Then
            ' Apro la finestra di modifica
            EditLabel(True, True)
        End If


        RaiseEvent CaricaLista()
    End Sub
    ''' <summary>
    ''' Asks for the type and name, and for serial labels also the model. On cancel, Cancel is set
    ''' to True and the method returns before the editor opens.
    ''' </summary>
    Private Sub NewLabel(ByRef Cancel As Boolean)
        ClearFields()
        Using AskType As New frmAskType(lblNomeEtichetta.Text)
            ' Aggiungo il nome di default
            AskType.txtLabName.Text = GenerateName("NewLabel")
            If AskType.ShowDialog = DialogResult.Abort Then
                Cancel = True
                Exit Sub
            Else
                _Label.LabelType = AskType.TipoEtichetta
                _Label.Name = AskType.LabName
            End If
        End Using

        If _Label.LabelType = ClassEtichetta.enLabelType.Serial Then
            _Label.LabelType = ClassEtichetta.enLabelType.Serial
            ' Chiedo il modello su cui si basa l'etichetta
            Using AskModel As New frmAskModel()
                If AskModel.ShowDialog() = DialogResult.OK Then
                    _Label.Model = AskModel.SelectedModel
                    ' Imposto le misure
                    _Label.Width = 50
                    _Label.Height = 50

                    ' Round-trips through Serialize so the preview is built exactly as for a
                    ' stored label; SetLabel replaces _Label with the deserialized copy.
                    SetLabel(_Label.Serialize)

                    If Not LanguageInterface.ModuleLanguage.Languages Is Nothing AndAlso Not LanguageInterface.ModuleLanguage.Languages.SelectedLanguage Is Nothing Then
                        lblModello.Text = LanguageInterface.ModuleLanguage.Languages.SelectedLanguage.GetValue("PRI014", "Modello: ") & Me._Label.LabelType & " - " & _Label.Model.ToString
                    Else
                        lblModello.Text = "Modello: " & Me._Label.LabelType & " - " & _Label.Model.ToString
                    End If

                    _MyPrinterInterface = New ClassPrinterInterface(_Label.Model)
                Else
                    Cancel = True
                End If
            End Using
        Else
            If Not LanguageInterface.ModuleLanguage.Languages Is Nothing AndAlso Not LanguageInterface.ModuleLanguage.Languages.SelectedLanguage Is Nothing Then
                lblModello.Text = LanguageInterface.ModuleLanguage.Languages.SelectedLanguage.GetValue("PRI014", "Modello: ") & Me._Label.LabelType
            Else
                lblModello.Text = "Modello: " & _Label.LabelType
            End If

        End If
        ' Clearing SelectedItem makes LoadFields only show the new label's name. After a cancel,
        ' SelectedItem is kept, so LoadFields reloads the selected row and the preview returns to
        ' it.
        If Not Cancel Then SelectedItem = Nothing
        LoadFields()
    End Sub
    ''' <summary>
    ''' Needs a selected row. Cancel is False here, so it is passed to EditLabel as
    ''' FocusOnName=False.
    ''' </summary>
    Public Sub Edit()
        If SelectedItem Is Nothing Then Exit Sub
        Dim Cancel As Boolean = False
        ' Chiamo la routine di modifica della Label
        If Not Cancel Then EditLabel(Cancel, False)

        RaiseEvent CaricaLista()
    End Sub
    ''' <summary>
    ''' Status is Edit while the dialog is open and View afterwards, whether or not the edit is
    ''' accepted. Windows labels also pass their document to the dialog.
    ''' </summary>
    Private Sub EditLabel(ByVal FocusOnName As Boolean, ByVal IsNew As Boolean)
        ' Imposto lo stato a "Edit"
        Status = enStatus.Edit

        Using EditWin As New frmEditEtichetteNew(FocusOnName, _Label)
            If IsNew Then EditWin.IsNew = True
            Select Case _Label.LabelType
                Case ClassEtichetta.enLabelType.Serial

                Case ClassEtichetta.enLabelType.SerialText

                Case ClassEtichetta.enLabelType.Windows
                    EditWin.LabelDocument = _Label.WindowsLabel
            End Select
            EditWin.Text = _Label.Name & " - EDIT"
            If EditWin.ShowDialog = DialogResult.OK Then
                ' This assigns the Label property, so SetLabel() redraws the preview for the
                ' edited label.
                Me.Label = EditWin.Label
                OldSelected = EditWin.Label.Name
            End If
            Status = enStatus.View
        End Using
        ' Runs after the dialog whatever the outcome or label type, sizing the serial preview to
        ' the current label.
        SerialLabel.Width = _Label.Width
        SerialLabel.Height = _Label.Height
        SerialLabel.Invalidate()
    End Sub
    ''' <summary>
    ''' CaricaLista is raised even when the user declines the deletion.
    ''' </summary>
    Public Sub Delete()
        If SelectedItem Is Nothing Then Exit Sub
        Dim Cancel As Boolean = False
        DeleteLabel(Cancel)
        If Not Cancel Then
        End If

        RaiseEvent CaricaLista()
    End Sub
    ''' <summary>
    ''' The confirmation text comes from language entry PRI091, with %LBLNAME% replaced by the row's
    ''' name. A file is deleted only if it exists; a DB label is removed by name. The preview itself
    ''' is not cleared.
    ''' </summary>
    Private Sub DeleteLabel(ByRef Cancel As Boolean)
        If SelectedItem Is Nothing Then Exit Sub

        Dim sName As String = SelectedItem.DataBoundItem("ETI_NOME").ToString

        Dim sMsg As String = LanguageInterface.ModuleLanguage.Languages.GetValue("PRI091", "Eliminare l'etichetta") & " %LBLNAME%?"
        sMsg = sMsg.Replace("%LBLNAME%", sName)

        If MsgBox(sMsg, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            Select Case Source
                Case enSource.File
                    If System.IO.File.Exists(SourceDir & "\" & sName & ".XML") Then
                        System.IO.File.Delete(SourceDir & "\" & sName & ".XML")
                    End If

                Case enSource.DB
                    Dim sSQL As String
                    ' Quotes in the name are doubled so the literal stays intact.
                    sSQL = "DELETE FROM ETICHETTE WHERE ETI_NOME='" & sName.Replace("'", "''") & "'"
                    Dm.ExecuteCommand(sSQL)
            End Select

        End If

        ' Imposto lo stato a "View"
        Status = enStatus.View
    End Sub
#End Region


    Public Sub Clone()
        Dim Cancel As Boolean = False
        CloneLabel(Cancel)
        If Not Cancel Then
        End If

        RaiseEvent CaricaLista()
    End Sub
    ''' <summary>
    ''' Repeats the name dialog until the user enters a non-empty name that no existing label has,
    ''' or cancels. The check trims and ignores case, so "box_clone" is rejected when "BOX_CLONE"
    ''' exists. The current Label is renamed in place and its bytes are stored under the new name.
    ''' The previewed label therefore has to be the selected row's label.
    ''' </summary>
    Private Sub CloneLabel(ByRef Cancel As Boolean)
        If SelectedItem Is Nothing Then Exit Sub

        Dim sName As String = SelectedItem.DataBoundItem("ETI_NOME").ToString
        Dim sNewName As String = String.Empty

        Dim isValid As Boolean = True
        Dim _CloneWin As frmAskCloneName
        ' isValid means "keep asking"; it becomes False only after a clone has been written.
        Do While isValid
            _CloneWin = New frmAskCloneName
            _CloneWin.SelectedName = sName.Trim & "_CLONE"
            If _CloneWin.ShowDialog = DialogResult.OK Then
                sNewName = _CloneWin.SelectedName.Trim

                If sNewName.Length > 0 Then
                    Dim found As Boolean = False
                    For Each sValue As String In GetLabelNames()
                        If sValue.Trim.ToUpper = sNewName.ToUpper Then
                            found = True
                            Exit For
                        End If
                    Next
                    If Not found Then
                        ' Imposto il nuovo Name come LabelName
                        Label.Name = sNewName
                        Select Case Source
                            Case enSource.File
                                ' Se è la clonazione di un'etichetta
                                ' allora copio l'etichetta esistente
                                ' nel file col nuovo nome
                                System.IO.File.WriteAllBytes(SourceDir & "\" & sNewName & ".XML", GetLabel())

                            Case enSource.DB
                                If Not SelectedItem Is Nothing Then
                                    ' The row is inserted with its name first, and the content is
                                    ' then set through the @Contenuto parameter.
                                    Dim sTmpSQL As String = "INSERT INTO ETICHETTE(ETI_NOME) VALUES('" & sNewName.Replace("'", "''") & "')"
                                    Dm.ExecuteCommand(sTmpSQL)
                                    sTmpSQL = "UPDATE ETICHETTE SET ETI_CONTENUTO=@Contenuto WHERE ETI_NOME='" & sNewName.Replace("'", "''") & "'"
                                    Dm.ExecuteCommand(sTmpSQL, "@Contenuto", GetLabel)
                                End If

                        End Select

                        ' Imposto lo stato a "View"
                        Status = enStatus.View
                        ' Lets the host find and select the new row by its ETI_NOME.
                        RaiseEvent SearchItem(sNewName, "ETI_NOME")
                        _LastInsertedKey = sNewName

                        isValid = False
                    Else
                        MsgBox("Nome etichetta già presente.")
                    End If
                Else
                    MsgBox("Nome non valido.")
                End If
            Else
                ' The dialog is disposed before leaving on cancel, because the disposal at the end
                ' of the loop is skipped.
                _CloneWin.Dispose()
                Exit Sub
            End If
            _CloneWin.Dispose()
            _CloneWin = Nothing
        Loop
    End Sub

End Class

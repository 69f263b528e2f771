' A user control that lets the user pick one AI entry from a combo box, set its parameter with a
' numeric spinner or a text box, and ask its host to delete or reorder it, or drag it elsewhere.
' The constructor fills the combo from a list. Each selection change matches the chosen text back
' to that list, stores the entry in MyAI, chooses which input is shown and refreshes Parametro.
' Every handler here ends by raising Updating so the host can refresh. Dragging starts from the
' title label or the control surface once the left button moves past a small threshold.
Imports Common

Public Class UcAI

#Region "Variabili locali alla user Control"

    ''' <summary>
    ''' Replaced by the list passed to the constructor; the selection handler searches it to turn
    ''' the combo text back into an AI.
    ''' </summary>
    Private AI_List As New List(Of AI)
    Public MyAI As AI
    ''' <summary>
    ''' Set by whichever of the text box or spinner handlers ran last, as a string.
    ''' </summary>
    Public Parametro As String
    ''' <summary>
    ''' True only when the selected entry's name has no Y and its combo text contains "TEXT|TEXT".
    ''' </summary>
    Public IsTesto As Boolean = False
#End Region

#Region "Proprietà della User Control"

    ''' <summary>
    ''' Wraps the title label, which the selection handler overwrites with MyAI.Name.
    ''' </summary>
    Public Property MyAI_Name() As String
        Get
            Return lblTitolo.Text
        End Get
        Set(ByVal value As String)
            lblTitolo.Text = value
        End Set
    End Property

#End Region

#Region "Costruttori"

    Public Sub New(ByVal AIList As List(Of AI))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ' Carichiamo le AI nel Combo 
        CaricaAI(AIList)
        ' Drag is enabled by default for every instance.
        AllowDrag = True
    End Sub

#End Region

#Region "Metodi privati"

    Private Sub CaricaAI(ByVal AILIST As List(Of AI))
        Me.AI_List = AILIST
        For Each OneAI As AI In AILIST
            ' Each item is name padded to 4, "|", description padded to 90, "|", max length padded
            ' to 2, e.g. name "01", description "GTIN", max 14 gives "01  |GTIN" plus 86 spaces
            ' and "|14". PadRight never truncates, so longer values widen their column. This text
            ' is also the key the selection handler matches on.
            Me.sycbAISelector.Items.Add(OneAI.Name.ToString.PadRight(4, " "c) & "|" & OneAI.Description.ToString.PadRight(90, " "c) & "|" & OneAI.MaxLength.ToString.PadRight(2, " "c))
        Next
    End Sub

#End Region

#Region "Eventi della User Control"

    Private Sub ddlAISelector_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sycbAISelector.SelectedValueChanged
        txtCampoTesto.Visible = False
        IsTesto = False
        For Each OneAI As AI In AI_List
            ' Rebuilds the item text exactly as it was loaded; any change to the format must be
            ' made in both places.
            If sycbAISelector.SelectedItem = OneAI.Name.ToString.PadRight(4, " "c) & "|" & OneAI.Description.ToString.PadRight(90, " "c) & "|" & OneAI.MaxLength.ToString.PadRight(2, " "c) Then
                ' A name containing Y in either case shows the spinner.
                If OneAI.Name.ToString.ToUpper.Contains("Y") Then ' Dobbiamo vedere se è una AI con dimensione
                    nudDec.Visible = True
                    Label1.Visible = True
                    txtCampoTesto.Visible = False
                    IsTesto = False
                Else
                    ' Matches, e.g., a name of "Text" followed by a description starting with
                    ' "Text".
                    If sycbAISelector.SelectedItem.ToString.ToUpper.Contains("TEXT|TEXT") Then
                        nudDec.Value = 0
                        nudDec.Visible = False
                        Label1.Visible = False
                        txtCampoTesto.Visible = True
                        IsTesto = True
                    Else
                        nudDec.Value = 0
                        nudDec.Visible = False
                        Label1.Visible = False
                        txtCampoTesto.Visible = False
                        IsTesto = False
                    End If
                End If
                MyAI = OneAI
                ' Calls both handlers directly so Parametro follows the new state; the spinner
                ' runs second, so its value is the one kept.
                txtCampoTesto_TextChanged(Nothing, New System.EventArgs)
                nudDec_ValueChanged(Nothing, New System.EventArgs)
                RaiseEvent Updating(Me)
                Exit For
            Else
                ' Runs for each entry visited before the match; Exit For stops the loop at the
                ' match.
                nudDec.Visible = False
                Label1.Visible = False
            End If
        Next
        lblTitolo.Text = MyAI.Name
        RaiseEvent Updating(Me)
    End Sub

    Private Sub txtCampoTesto_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCampoTesto.TextChanged
        ' Cambaimo la Parametro dell'Action!
        Parametro = txtCampoTesto.Text
        RaiseEvent Updating(Me)
    End Sub

    Private Sub nudDec_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudDec.ValueChanged
        Parametro = nudDec.Value.ToString
        RaiseEvent Updating(Me)
    End Sub

    ''' <summary>
    ''' Delete is raised before Updating so the host can remove this instance first.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' Lanciamo l'evento per la cancellazione dell'elemento
        RaiseEvent Delete(Me)
        ' Dobbiamo anche aggiornare la griglia ma non cancellare semplicemente l'oggetto
        RaiseEvent Updating(Me)
    End Sub

    ''' <summary>
    ''' "+" means move up one position.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        ' Chiamiamo l'evento per lo spostamento della AI in su di 1 posizione
        RaiseEvent Sorting(Me, "+"c)
        ' Dobbiamo anche aggiornare la griglia ma non cancellare semplicemente l'oggetto
        RaiseEvent Updating(Me)

    End Sub

    ''' <summary>
    ''' "-" means move down one position.
    ''' </summary>
    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        ' Chiamiamo l'evento per lo spostamento della AI verso il basso di 1 posizione
        RaiseEvent Sorting(Me, "-"c)
        ' Dobbiamo anche aggiornare la griglia ma non cancellare semplicemente l'oggetto
        RaiseEvent Updating(Me)

    End Sub

#End Region

#Region "Metodi del Drag&Drop"

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

#End Region

#Region "Metodi custom per Drag&Drop - usata quando questa UserControl è inserita in un'altra"
    Private _IsDragging As Boolean = False
    ''' <summary>
    ''' Compared with the squared distance, so 40 is about 6.3 pixels.
    ''' </summary>
    Private _DDradius As Integer = 40

    Private _mX As Integer = 0
    Private _mY As Integer = 0

    ''' <summary>
    ''' Mirrors the overrides below for presses on the title label, whose coordinates are relative
    ''' to the label.
    ''' </summary>
    Private Sub _MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblTitolo.MouseDown
        Me.Focus()
        MyBase.OnMouseDown(e)
        _mX = e.X
        _mY = e.Y
        _IsDragging = False
    End Sub

    Private Sub _MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblTitolo.MouseMove
        If _IsDragging = False Then
            If e.Button = Windows.Forms.MouseButtons.Left And _DDradius > 0 And _AllowDrag Then
                Dim x As Integer = _mX - e.X
                Dim y As Integer = _mY - e.Y
                ' Moving 5 and 4 pixels gives 25+16=41, which starts a drag; 4 and 4 gives 32,
                ' which does not.
                If x * x + y * y > _DDradius Then
                    ' Passes this control as the drag data, so a drop target receives the UcAI
                    ' instance itself.
                    Me.DoDragDrop(Me, DragDropEffects.All)
                    ' Blocks further drag starts until the next mouse down or up clears the flag.
                    _IsDragging = True
                    Exit Sub
                End If
            End If
            MyBase.OnMouseMove(e)
        End If
    End Sub

    Private Sub _MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblTitolo.MouseUp
        _IsDragging = False
        MyBase.OnMouseUp(e)
    End Sub

    ''' <summary>
    ''' Handles presses on the control surface outside the label.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        Me.Focus()
        MyBase.OnMouseDown(e)
        _mX = e.X
        _mY = e.Y
        _IsDragging = False
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        If _IsDragging = False Then
            If e.Button = Windows.Forms.MouseButtons.Left And _DDradius > 0 And Me.AllowDrag Then
                Dim x As Integer = _mX - e.X
                Dim y As Integer = _mY - e.Y
                If x * x + y * y > _DDradius Then
                    Me.DoDragDrop(Me, DragDropEffects.All)
                    _IsDragging = True
                    Exit Sub
                End If
            End If
            MyBase.OnMouseMove(e)
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        _IsDragging = False
        MyBase.OnMouseUp(e)
    End Sub

    Private _AllowDrag As Boolean
    Public Property AllowDrag() As Boolean
        Get
            Return _AllowDrag
        End Get
        Set(ByVal value As Boolean)
            _AllowDrag = value
        End Set
    End Property
#End Region

#Region "Custom Events"
    Public Event Delete(ByVal Sender As UcAI)
    Public Event Updating(ByVal Sender As UcAI)
    ''' <summary>
    ''' The order argument is "+" for up or "-" for down.
    ''' </summary>
    Public Event Sorting(ByVal sender As UcAI, ByVal order As Char)
#End Region

End Class

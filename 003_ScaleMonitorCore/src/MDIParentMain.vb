''' <summary>
''' The main window: an MDI container titled with the program's name, asking the password when the
''' settings protect the program, with the program's screens in its menu.
''' </summary>
Public Class MDIParentMain
    Inherits Form

    ''' <summary> True: the Windows service is to be started again when the window closes. </summary>
    Public FLAG_StartService As Boolean = False
    ''' <summary> True once the start-up password is refused: the window then closes without asking the closing password. </summary>
    Private _Refused As Boolean = False

    Friend ReadOnly MenuMain As New MenuStrip With {.Name = "MenuMain"}
    Friend ReadOnly mnuLabelNew As New ToolStripMenuItem(MultiLanguage("0553", "Nuova etichetta")) With {.Name = "mnuLabelNew"}
    Friend ReadOnly mnuLabelOpen As New ToolStripMenuItem(MultiLanguage("0554", "Apri etichetta")) With {.Name = "mnuLabelOpen"}
    Friend ReadOnly mnuPreferences As New ToolStripMenuItem(MultiLanguage("0555", "Preferenze")) With {.Name = "mnuPreferences"}
    Friend ReadOnly mnuAbout As New ToolStripMenuItem("Info") With {.Name = "mnuAbout"}
    Friend ReadOnly mnuExit As New ToolStripMenuItem(MultiLanguage("0556", "Esci")) With {.Name = "mnuExit"}
    Friend ReadOnly mnuWizard As New ToolStripMenuItem("Wizard") With {.Name = "mnuWizard"}
    ''' <summary> The running activities, one row each with its last reading. </summary>
    Friend ReadOnly lvActivities As New ListView With {.Name = "lvActivities", .Dock = DockStyle.Bottom, .Height = 160, .View = View.Details, .FullRowSelect = True}
    Public ReadOnly Activities As New List(Of ClassActivity)
    Private WithEvents Scales As New CommunicationInterface.ClassScales

    Public Sub New()
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Text = ModuleCustomization.NomeProgramma
        If ModuleCustomization.Icon IsNot Nothing Then Me.Icon = ModuleCustomization.Icon
        Me.Size = New Size(1024, 700)
        Me.StartPosition = FormStartPosition.CenterScreen
        Dim mnuFile As New ToolStripMenuItem(MultiLanguage("0557", "File"))
        mnuFile.DropDownItems.AddRange({mnuWizard, mnuPreferences, New ToolStripSeparator(), mnuExit})
        Dim mnuLabels As New ToolStripMenuItem(MultiLanguage("0558", "Etichette"))
        mnuLabels.DropDownItems.AddRange({mnuLabelNew, mnuLabelOpen})
        Dim mnuHelp As New ToolStripMenuItem("?")
        mnuHelp.DropDownItems.Add(mnuAbout)
        MenuMain.Items.AddRange({mnuFile, mnuLabels, mnuHelp})
        Me.MainMenuStrip = MenuMain
        Me.Controls.Add(MenuMain)
        lvActivities.Columns.Add("Scale", 200)
        lvActivities.Columns.Add("Reading", 600)
        lvActivities.Columns.Add("State", 200)
        Me.Controls.Add(lvActivities)
        AddHandler mnuWizard.Click, AddressOf mnuWizard_Click
        AddHandler mnuLabelNew.Click, Sub() OpenLabelEditor(New SVGEditor.FormEditor())
        AddHandler mnuLabelOpen.Click, AddressOf mnuLabelOpen_Click
        AddHandler mnuPreferences.Click, AddressOf mnuPreferences_Click
        AddHandler mnuAbout.Click, AddressOf mnuAbout_Click
        AddHandler mnuExit.Click, Sub() Me.Close()
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        If Not Common.askPassword() Then
            _Refused = True
            Me.Close()
        ElseIf Settings.AutostartScaleConnection Then
            For Each a As ClassActivity In ClassActivity.LoadAll()
                StartActivity(a)
            Next
        End If
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        For Each a As ClassActivity In Activities
            a.StopActivity()
        Next
        MyBase.OnFormClosed(e)
    End Sub

    ''' <summary> Runs the activity, unless the licence's scales (Common.MaxScales) are all in use. </summary>
    Public Function StartActivity(ByVal a As ClassActivity) As Boolean
        If Activities.Count >= Common.MaxScales Then
            MsgBox(String.Format("{0}: {1}", a.Name, MultiLanguage("0559", "numero massimo di bilance raggiunto")), MsgBoxStyle.Exclamation, ModuleCustomization.NomeProgramma)
            Return False
        End If
        Scales.Add(a.ActivityScale)
        Dim item As ListViewItem = lvActivities.Items.Add(a.Name)
        item.SubItems.AddRange({String.Empty, String.Empty})
        AddHandler a.GotReading, Sub(sender As ClassActivity, row As String()) Me.BeginInvoke(Sub() item.SubItems(1).Text = String.Join(" ", row))
        Activities.Add(a)
        If Not a.Start() Then item.SubItems(1).Text = "Not connected"
        Return True
    End Function

    ''' <summary> Shows the state of an activity's scale in the activity's row. </summary>
    Private Sub ShowState(ByVal scale As CommunicationInterface.ClassScale, ByVal state As String)
        Dim i As Integer = Activities.FindIndex(Function(a) a.ActivityScale Is scale)
        If i < 0 Then Exit Sub
        Dim show As Action = Sub() lvActivities.Items(i).SubItems(2).Text = state
        If InvokeRequired Then BeginInvoke(show) Else show()
    End Sub

    Private Sub Scales_GotConnection(ByVal Scale As CommunicationInterface.ClassScale) Handles Scales.GotConnection
        ShowState(Scale, MultiLanguage("0560", "Connessa"))
    End Sub

    Private Sub Scales_GotDisconnection(ByVal Scale As CommunicationInterface.ClassScale) Handles Scales.GotDisconnection
        ShowState(Scale, MultiLanguage("0561", "Disconnessa"))
    End Sub

    Private Sub Scales_GotTimeout(ByVal Scale As CommunicationInterface.ClassScale, ByVal command As String) Handles Scales.GotTimeout
        ShowState(Scale, MultiLanguage("0562", "Nessuna risposta entro il tempo") & " (" & command & ")")
    End Sub

    Private Sub Scales_GotConnectionError(ByVal Scale As CommunicationInterface.ClassScale, ByVal ErrorMessage As String) Handles Scales.GotConnectionError
        ShowState(Scale, MultiLanguage("0563", "Errore di connessione") & ": " & ErrorMessage)
    End Sub

    Private Sub Scales_GotDisconnectionError(ByVal Scale As CommunicationInterface.ClassScale, ByVal ErrorMessage As String) Handles Scales.GotDisconnectionError
        ShowState(Scale, MultiLanguage("0564", "Errore di disconnessione") & ": " & ErrorMessage)
    End Sub

    Private Sub Scales_GotNoAnswer(ByVal Scale As CommunicationInterface.ClassScale) Handles Scales.GotNoAnswer
        ShowState(Scale, MultiLanguage("0565", "Risposta non valida"))
    End Sub

    ''' <summary> A good reading shows the scale connected again; without a driver the driver's state stays. </summary>
    Private Sub Scales_GotScaleData(ByVal Item As CommunicationInterface.ClassScale, ByVal CommandName As String, ByVal Value As String, ByVal XMLValueArray() As String, ByVal Parser As CommunicationInterface.ClassParser) Handles Scales.GotScaleData
        If Parser IsNot Nothing Then ShowState(Item, MultiLanguage("0560", "Connessa"))
    End Sub

    Private Sub Scales_GotParser(ByVal Scale As CommunicationInterface.ClassScale) Handles Scales.GotParser
        ShowState(Scale, MultiLanguage("0566", "Driver caricato"))
    End Sub

    Private Sub Scales_GotParserError(ByVal Scale As CommunicationInterface.ClassScale) Handles Scales.GotParserError
        ShowState(Scale, MultiLanguage("0297", "Nessun driver compatibile trovato!"))
    End Sub

    ''' <summary> The set-up wizard: a new activity for a new scale, saved and started on OK. </summary>
    Private Sub mnuWizard_Click(sender As Object, e As EventArgs)
        Dim a As New ClassActivity
        Dim usedPorts As List(Of String) = Activities.Where(Function(x) x.ActivityScale.CommunicationMode = CommunicationInterface.ClassScale.ComunicationMode.UseCOM).Select(Function(x) x.ActivityScale.COM_Port).ToList()
        Using f As New FormWizard(a, New CommunicationInterface.ClassScale, usedPorts)
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        If StartActivity(a) Then a.Save()
    End Sub

    ''' <summary> The request keys of the activities that read from the PC by keys. </summary>
    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        For Each a As ClassActivity In Activities
            If a.KeyPressed(e.KeyData) Then e.Handled = True
        Next
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        If Not _Refused AndAlso Common.Settings.PasswordChiusura AndAlso e.CloseReason = CloseReason.UserClosing AndAlso Not Common.askPassword() Then e.Cancel = True
        MyBase.OnFormClosing(e)
    End Sub

    ''' <summary> The SVG label editor, on a label of Settings.LabelFolder. </summary>
    Friend Sub OpenLabelEditor(editor As SVGEditor.FormEditor)
        editor.WindowState = FormWindowState.Normal
        editor.Show(Me)
    End Sub

    ''' <summary> Chooses one of the labels (Common.getLabels) and opens it in the editor. </summary>
    Private Sub mnuLabelOpen_Click(sender As Object, e As EventArgs)
        Dim labels As String() = Common.getLabels()
        Using chooser As New Form With {.Text = mnuLabelOpen.Text, .ClientSize = New Size(360, 300), .StartPosition = FormStartPosition.CenterParent}
            Dim list As New ListBox With {.Name = "lstLabels", .Dock = DockStyle.Fill}
            list.Items.AddRange(labels.Select(Function(l) IO.Path.GetFileName(l)).ToArray())
            Dim btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            chooser.Controls.AddRange({list, btnOK})
            chooser.AcceptButton = btnOK
            If chooser.ShowDialog(Me) = DialogResult.OK AndAlso list.SelectedIndex >= 0 Then
                OpenLabelEditor(New SVGEditor.FormEditor(labels(list.SelectedIndex)))
            End If
        End Using
    End Sub

    Private Sub mnuPreferences_Click(sender As Object, e As EventArgs)
        Using f As New FormPreferenze(FormPreferenze.ePreferenceSettings.General)
            f.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuAbout_Click(sender As Object, e As EventArgs)
        Using f As New ClassLicense.FormAboutBox()
            f.ShowDialog(Me)
        End Using
    End Sub

End Class

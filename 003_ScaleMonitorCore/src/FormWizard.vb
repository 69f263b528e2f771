' Walks the user through four panels (language, scale connection, operating mode, and
' saving/printing) and writes the results into the ClassActivity and ClassScale handed to the
' constructor. _wizardStep selects the visible panel through CaricaPannello. On the language,
' scale and saving steps, Next first commits that step's choices, then advances. The scale step
' cannot be passed until a scale name exists, which the connection test, the offline button or the
' advanced configuration form sets, together with the port fields that AssegnaBilancia later
' copies into the scale. Whether a driver parser was found (_SoloLavoroBilancia) decides whether
' the operating step still allows PC-driven requests.
Imports System.IO.Ports
Imports CommunicationInterface
Imports SelraVio
Imports LanguageInterface.ModuleLanguage

Partial Public Class FormWizard
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents rdbTCPIP As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCOM As System.Windows.Forms.RadioButton
    Friend WithEvents txtPorta As System.Windows.Forms.TextBox
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents ddlCOM As System.Windows.Forms.ComboBox
    Friend WithEvents ddlCOMBitStop As System.Windows.Forms.ComboBox
    Friend WithEvents ddlCOMBitDato As System.Windows.Forms.ComboBox
    Friend WithEvents ddlCOMParita As System.Windows.Forms.ComboBox
    Friend WithEvents ddlCOMBaudrade As System.Windows.Forms.ComboBox
    Friend WithEvents rdbFunzionamentoPC As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFunzionamentoBilancia As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSalvataggioFile As System.Windows.Forms.CheckBox
    Friend WithEvents ddlTipoFileSalvataggio As System.Windows.Forms.ComboBox
    Friend WithEvents lblPathFile As System.Windows.Forms.Label
    Friend WithEvents rdbSalvataggioFileSelezionato As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSalvataggioFileAutomatico As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents pnlFunzionamentoDaPc As PanelOptimized
    Friend WithEvents rdbTempoPC As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkGiornalieroTempo As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents rdbTastiPC As System.Windows.Forms.RadioButton
    Friend WithEvents groupTastiPC As System.Windows.Forms.GroupBox
    Friend WithEvents ddlTastiRichiesta2 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlTastiRichiesta As System.Windows.Forms.ComboBox
    Friend WithEvents lblDaBilancia As System.Windows.Forms.Label
    Friend WithEvents lblSeparatore As System.Windows.Forms.Label
    Friend WithEvents ddlSeparatore As System.Windows.Forms.ComboBox
    Friend WithEvents chk485 As System.Windows.Forms.CheckBox
    Friend WithEvents txt485 As System.Windows.Forms.TextBox
    Friend WithEvents chkSalvataggioFileSeparati As System.Windows.Forms.CheckBox
    Friend WithEvents chkStampa As System.Windows.Forms.CheckBox
    Friend WithEvents gbStampa As System.Windows.Forms.GroupBox
    Friend WithEvents gbStampaFile As System.Windows.Forms.GroupBox
    Friend WithEvents chkStampaFile As System.Windows.Forms.CheckBox
    Friend WithEvents chkMultilineTerminator As System.Windows.Forms.CheckBox
    Friend WithEvents txtMultilineTerminator As System.Windows.Forms.TextBox
    Friend WithEvents pnlTop As PanelOptimized
    Friend WithEvents dtpInizioGiorno As System.Windows.Forms.DateTimePicker
    Friend WithEvents groupTimer As System.Windows.Forms.GroupBox
    Friend WithEvents dtpFineGiorno As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnFile_USB As System.Windows.Forms.Button
    Friend WithEvents lblFile_USB As System.Windows.Forms.Label
    Friend WithEvents chkFile_USB As System.Windows.Forms.CheckBox

#Region "Enumerativi"
    ''' <summary>
    ''' SalvaAttivita stores Ascolto when the scale-driven option is checked and Richiesta
    ''' otherwise.
    ''' </summary>
    Enum eFunzionamento
        Richiesta
        Ascolto
        Totalizzazione
    End Enum
    ''' <summary>
    ''' The declaration order is the step order: Next adds 1, Back subtracts 1, and CaricaPannello
    ''' shows the value plus 1 as the step number.
    ''' </summary>
    Enum eWizard
        Lingua
        Bilancia
        Funzionamento
        Salvataggio
    End Enum
    Private _wizardStep As eWizard
#End Region

#Region "Variabili"
    ''''''''''''''''''''''Varibili''''''''''''''''''''''''

    Private _pathSalvataggioFile As String

    ''' <summary>
    ''' True when the scale answered but no matching parser was usable, or the offline path was
    ''' taken; it forces listen-only operation and disables the parser in AssegnaBilancia.
    ''' </summary>
    Private _SoloLavoroBilancia As Boolean
    ''' <summary>
    ''' Only one of these two is True at a time; AssegnaBilancia checks UsaTCP alone, so any state
    ''' other than TCP is saved as COM.
    ''' </summary>
    Private UsaCom As Boolean
    Private UsaTCP As Boolean

    ''' <summary>
    ''' These port settings are captured only on a successful connection test or by the offline
    ''' button, not while the user edits the combo boxes.
    ''' </summary>
    Private COM As String
    Private BAUDRATE As Integer
    Private PARITA As Parity
    Private DATABIT As Integer
    Private STOPBIT As StopBits

    Private INDIRIZZOIP As String
    Private PORTAIP As Integer

    Private Activity As ClassActivity

    ''' <summary>
    ''' The third comma-separated field of the VER reply; it also names the parser file,
    ''' "&lt;type&gt;.xml".
    ''' </summary>
    Private _tipoBilancia As String
    Private _nomeBilancia As String

    Private _scale As ClassScale
    ''' <summary>
    ''' COM ports already in use by other scales; the test rejects them unless RS-485 addressing is
    ''' on, since then several scales can share one port.
    ''' </summary>
    Private _ComScalesConnectedList As List(Of String)
#End Region

#Region "Button dei Form"
    ''' <summary>
    ''' Opens the chosen port, asks the scale to identify itself with VER, and then sends RALL,
    ''' whose reply length must equal the first command length of the parser for that scale type. On
    ''' success it stores the port settings and enables Next. Every path except the catch ends at
    ''' ___FINE, which disconnects the port.
    ''' </summary>
    Private Sub btnTestConnessione_Click(sender As System.Object, e As System.EventArgs) Handles btnTestConnessione.Click

        Dim p As InterfacePort = Nothing
        ' The COM interface is built from the combo box texts, and the parity comes from the
        ' selected Parity item.
        If rdbCOM.Checked Then
            p = New ClassCOMCommunication(ddlCOM.Text, ddlCOMBaudrade.Text, ddlCOMParita.SelectedItem, ddlCOMBitDato.Text, ddlCOMBitStop.Text)
            UsaCom = True
            UsaTCP = False
            If Not chk485.Checked Then
                For Each s As String In _ComScalesConnectedList
                    ' A port taken by another scale skips the whole test and goes straight to the
                    ' "no scale found" message.
                    If s = ddlCOM.Text Then GoTo ___NONTROVATA

                Next
            End If
        End If
        If rdbTCPIP.Checked Then
            ' Both IP and port must be non-empty, and the port text must be a valid Integer.
            Dim portaTest As Integer
            If txtIP.Text <> "" And Integer.TryParse(txtPorta.Text, portaTest) Then
                INDIRIZZOIP = txtIP.Text
                PORTAIP = txtPorta.Text
                p = New ClassTCPCommunication(txtIP.Text, txtPorta.Text, False, Nothing, Nothing)
                UsaCom = False
                UsaTCP = True
            Else
                MsgBox(MultiLanguage("0344", "Inserire l'indirizzo IP e la Porta corretti!"), MsgBoxStyle.Exclamation, ModuleCustomization.NomeProgramma)
                Exit Sub
            End If
        End If

        Me.Cursor = Cursors.WaitCursor


        Try
        ' Any exception from here on resets the cursor, disconnects and is rethrown to the caller
        ' by the Catch below.
        p.Connect("")
        Dim reply As String = String.Empty
        ' With RS-485 on and an address typed, the address is prefixed to the command so only that
        ' scale answers.
        If chk485.Checked And Not String.IsNullOrEmpty(txt485.Text) Then
            reply = TestaPorta(p, txt485.Text)
        Else
            reply = TestaPorta(p, "")
        End If
        ' A reply such as "ABCVER,1.0,T1" splits into three fields. A reply with any other field
        ' count skips this block, falls past End Try and reaches the "no scale found" path.
        Dim str() As String = reply.Split(",")
        If str.Length = 3 Then
            If str.Length >= 3 Then
                ' The first field must end with VER, and firmware and type must both be non-empty.
                ' From the example above, _tipoBilancia becomes "T1" and the parser file looked
                ' for is "T1.xml".
                If Not String.IsNullOrEmpty(reply) And str(0).EndsWith("VER") Then
                    If str(1) <> "" And str(2) <> "" Then
                        Me.Cursor = Cursors.Default

                        _tipoBilancia = str(2).Trim
                        reply = String.Empty
                        If p.CommunicationStatus = ClassScale.CommunicationStatus.Connected Then
                            'trova che driver usare

                            p.Write(IIf(chk485.Checked, txt485.Text, "") & "RALL" & vbCrLf)

                            ' Polls up to four times at 100 ms, so the wait is at most about 400
                            ' ms, and stops as soon as a full line ending in CR LF has arrived.
                            For i = 1 To 4
                                System.Threading.Thread.Sleep(100)
                                reply = reply & p.Read()
                                If reply.EndsWith(vbCrLf) Then
                                    Exit For
                                End If
                            Next
                            If Not String.IsNullOrEmpty(reply) Then
                                If reply.EndsWith(vbCrLf) Then
                                    reply = reply.Substring(0, reply.Length - 2)
                                End If
                                ' With RS-485 the first two characters of the reply are dropped
                                ' before its length is compared with the parser's command length.
                                If chk485.Checked AndAlso reply.Length >= 2 Then
                                    reply = reply.Substring(2)
                                End If
                                Dim ok As Boolean = False
                                If ControllaParser() = True Then
                                    Dim Parser As ClassParser = ClassParser.LoadExpertMode(_tipoBilancia & ".xml")
                                    ' Only the first command in the parser's list is checked, and
                                    ' only by length, not by content.
                                    If reply.Length = Parser.CommandsList(0).CommandLenght Then
                                        ok = True
                                        Label14.Image = My.Resources.finish
                                        Label14.Text = MultiLanguage("0320", "Bilancia Trovata") & " : " & _tipoBilancia
                                        _SoloLavoroBilancia = False
                                        btnNext.Enabled = True
                                        ' The COM combo values are stored even for a TCP test;
                                        ' AssegnaBilancia ignores them when UsaTCP is set.
                                        COM = ddlCOM.SelectedItem
                                        BAUDRATE = ddlCOMBaudrade.SelectedItem
                                        PARITA = ddlCOMParita.SelectedItem
                                        DATABIT = ddlCOMBitDato.SelectedItem
                                        STOPBIT = ddlCOMBitStop.SelectedItem
                                        _nomeBilancia = _tipoBilancia
                                    End If
                                End If
                                ' Reached both when no parser could be found or downloaded and
                                ' when the RALL reply length does not match. The user may then
                                ' accept listen-only operation.
                                If Not ok Then
                                    If MsgBox(String.Format("{0}{1}{2} : {3}{1}{4}", MultiLanguage("0297", "Nessun driver compatibile trovato!"), vbNewLine,
                                                            MultiLanguage("0320", "Bilancia Trovata"), _tipoBilancia,
                                                            MultiLanguage("0299", "Vuoi continuare lavorando solo da Bilancia?")), MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, ModuleCustomization.NomeProgramma) = MsgBoxResult.Yes Then
                                        _SoloLavoroBilancia = True
                                        Label14.Image = My.Resources.warning
                                        Label14.Text = MultiLanguage("0320", "Bilancia Trovata") & " : " & _tipoBilancia
                                        btnNext.Enabled = True
                                        _nomeBilancia = _tipoBilancia
                                    End If
                                End If
                            Else
                                ' An empty RALL reply leaves Next unchanged and does not offer
                                ' listen-only mode.
                                MsgBox(MultiLanguage("0298", "Errore Driver!"), MsgBoxStyle.Critical, ModuleCustomization.NomeProgramma)
                                _SoloLavoroBilancia = False
                            End If
                        End If
                    End If
                End If
            End If
            ' Skips the failure block so that only the disconnect at ___FINE runs.
            GoTo ___FINE
        End If
        Catch
            Me.Cursor = Cursors.Default
            p.Disconnect("")
            Throw
        End Try

' Reached by the busy-port jump and by a VER reply that did not split into three fields. It clears
' the result label and disables Next.
___NONTROVATA:
        Me.Cursor = Cursors.Default
        Label14.Image = Nothing
        MsgBox(MultiLanguage("0321", "Nessuna Bilancia Trovata"), MsgBoxStyle.Exclamation, ModuleCustomization.NomeProgramma)
        Label14.Text = ""
        btnNext.Enabled = False

___FINE:
        p.Disconnect("")
    End Sub

    ''' <summary>
    ''' An OK result jumps straight to the operating step, so AssegnaBilancia, which Next runs on
    ''' the scale step, is not executed for a configuration made here.
    ''' </summary>
    Private Sub btnAdvance_Click(sender As System.Object, e As System.EventArgs) Handles btnAdvance.Click

        Using f As New FormConfiguration
            AddHandler f.ConfigurationComplited, AddressOf ConfigurationComplited
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                _wizardStep = eWizard.Funzionamento
            End If
        End Using
        CaricaPannello()

    End Sub

    ''' <summary>
    ''' Raised by FormConfiguration. The scale's settings are loaded from
    ''' Configuration\ComConfig\Scales\&lt;name&gt;.xml under APP_PATH, so the name must match that
    ''' file.
    ''' </summary>
    Private Sub ConfigurationComplited(sender As FormConfiguration)
        ' Clearing the type leaves no connection-test type behind once a configured scale replaces
        ' it.
        _tipoBilancia = ""
        AssegnaNomeBilancia(sender)
        _scale.LoadScaleConfiguration(APP_PATH & "\Configuration\ComConfig\Scales\" & _nomeBilancia & ".xml")
        Activity.ActivityScale = _scale
    End Sub

#End Region

#Region "Checked"
    ''' <summary>
    ''' Checking PC-driven operation also selects key-triggered requests by default, which runs
    ''' rdbTastiPC_CheckedChanged and fills the key combos.
    ''' </summary>
    Private Sub rdbFunzionamentoPC_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbFunzionamentoPC.CheckedChanged
        If rdbFunzionamentoPC.Checked Then
            pnlFunzionamentoDaPc.Enabled = True
            rdbTastiPC.Checked = True
        Else
            pnlFunzionamentoDaPc.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Separator and multiline options only apply when the scale sends data by itself.
    ''' </summary>
    Private Sub rdbFunzionamentoBilancia_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbFunzionamentoBilancia.CheckedChanged
        lblDaBilancia.Enabled = rdbFunzionamentoBilancia.Checked
        lblSeparatore.Enabled = rdbFunzionamentoBilancia.Checked
        ddlSeparatore.Enabled = rdbFunzionamentoBilancia.Checked
        chkMultilineTerminator.Enabled = rdbFunzionamentoBilancia.Checked
        If rdbFunzionamentoBilancia.Checked Then
            ' Default separator is a comma. Leaving scale mode resets it to index 0, which
            ' SalvaAttivita saves as no separator.
            If ddlSeparatore.Text = "" Then ddlSeparatore.Text = ","
            txtMultilineTerminator.Enabled = chkMultilineTerminator.Checked
        Else
            ddlSeparatore.SelectedIndex = 0
            txtMultilineTerminator.Enabled = False
        End If
    End Sub

    Private Sub rdbTempoPC_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbTempoPC.CheckedChanged
        groupTimer.Enabled = rdbTempoPC.Checked
    End Sub

    Private Sub chkUseMultilineTerminator_CheckedChanged(sender As Object, e As EventArgs) Handles chkMultilineTerminator.CheckedChanged
        txtMultilineTerminator.Enabled = chkMultilineTerminator.Checked
    End Sub

#End Region

#Region "Ddl"
    ''' <summary>
    ''' Owner-drawn list that prints each separator and, right-aligned in grey, its character code.
    ''' Indexes 0, 1 and 2 mean none, tab and space, the same mapping SalvaAttivita uses.
    ''' </summary>
    Private Sub ddlSeparatore_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ddlSeparatore.DrawItem

        Dim c = ddlSeparatore.SelectedIndex = e.Index

        e.DrawBackground()
        If e.Index >= 0 Then

            Using br As New SolidBrush(e.ForeColor)
                e.Graphics.DrawString(ddlSeparatore.Items(e.Index).ToString(), ddlSeparatore.Font,
                                      br, e.Bounds.X + 2, e.Bounds.Y + 2)
            End Using

            Dim h As String = String.Empty

            Select Case e.Index
                Case 0
                    h = String.Empty
                Case 1
                    h = "0x09"
                Case 2
                    h = "0x20"
                Case Else
                    ' Other items show the hex code of their first character; "," for example is
                    ' drawn as 0x2C.
                    h = "0x" & Hex(Asc(ddlSeparatore.Items(e.Index)))
            End Select
            Using fnt As New Font("Consolas", 8)
                e.Graphics.DrawString(h, fnt, System.Drawing.Brushes.Silver, e.Bounds.Right - e.Graphics.MeasureString(h, fnt).Width, e.Bounds.Y + 2)
            End Using
        End If
    End Sub

#End Region

#Region "Timer & Group box del timer"
    Private Sub rdbTastiPC_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbTastiPC.CheckedChanged
        groupTastiPC.Enabled = rdbTastiPC.Checked
        ' Forces a selection so that SalvaAttivita never saves an empty key or modifier.
        If ddlTastiRichiesta.SelectedIndex < 0 Then ddlTastiRichiesta.SelectedIndex = 0
        If ddlTastiRichiesta2.SelectedIndex < 0 Then ddlTastiRichiesta2.SelectedIndex = 0
    End Sub

    Private Sub rdbTempoRichiesta_CheckedChanged(sender As System.Object, e As System.EventArgs)
        groupTimer.Enabled = rdbTempoPC.Checked
    End Sub

    ''' <summary>
    ''' The sender must be a MaskedTextBox. Text that IsDate rejects is cleared instead of
    ''' cancelling the validation.
    ''' </summary>
    Private Sub TempoGiornaliero_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
        Dim m As MaskedTextBox = sender
        Dim s As String = m.Text
        If OrarioValido(s) = False Then
            m.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' IsDate accepts time-only text such as "08:30" as well as full dates.
    ''' </summary>
    Private Function OrarioValido(str As String) As Boolean
        If IsDate(str) Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub chkGiornalieroTempo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkGiornalieroTempo.CheckedChanged
        Label11.Enabled = chkGiornalieroTempo.Checked
        Label12.Enabled = chkGiornalieroTempo.Checked
        dtpInizioGiorno.Enabled = chkGiornalieroTempo.Checked
        dtpFineGiorno.Enabled = chkGiornalieroTempo.Checked
    End Sub

#End Region

#Region "File di salvataggio"
    ''' <summary>
    ''' Turning saving on selects automatic naming, which builds the default daily file in the Data
    ''' folder.
    ''' </summary>
    Private Sub chkSalvataggioFile_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSalvataggioFile.CheckedChanged
        If chkSalvataggioFile.Checked Then
            GroupBox3.Enabled = True

            rdbSalvataggioFileAutomatico.Checked = True
        Else
            GroupBox3.Enabled = False

            rdbSalvataggioFileAutomatico.Checked = False
            lblPathFile.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Automatic naming always starts from APP_PATH\Data, creating it if needed, and replaces any
    ''' path chosen earlier.
    ''' </summary>
    Private Sub rdbSalvataggioFileAutomatico_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbSalvataggioFileAutomatico.CheckedChanged
        If rdbSalvataggioFileAutomatico.Checked Then
            Label9.Enabled = True
            chkSalvataggioFileSeparati.Enabled = True
            If Not IO.Directory.Exists(APP_PATH & "\Data") Then
                IO.Directory.CreateDirectory(APP_PATH & "\Data")
            End If
            SetFileSalvataggio(APP_PATH & "\Data")
        Else
            Label9.Enabled = False
            chkSalvataggioFileSeparati.Enabled = False
        End If
    End Sub

    Private Sub ddlTipoFileSalvataggio_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ddlTipoFileSalvataggio.SelectedIndexChanged
        If _pathSalvataggioFile <> "" Then
            ' Swaps the last three characters of the path for the first three letters of the type,
            ' lower-cased. For example, "C:\x\log.txt" with a "CSV…" entry becomes "C:\x\log.csv".
            ' This assumes a three-letter extension.
            _pathSalvataggioFile = _pathSalvataggioFile.Substring(0, _pathSalvataggioFile.Length - 3) & ddlTipoFileSalvataggio.Text.Substring(0, 3).ToLower
            lblPathFile.Text = _pathSalvataggioFile
        Else
            lblPathFile.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' In selected mode the user picks a file whose filter follows the file type. In automatic mode
    ''' the user picks a folder, which SetFileSalvataggio turns into that folder's daily file.
    ''' </summary>
    Private Sub btnSelezionaPathSalvataggio_Click(sender As System.Object, e As System.EventArgs) Handles btnSelezionaPathSalvataggio.Click
        If rdbSalvataggioFileSelezionato.Checked Then
            Dim dlg As New SaveFileDialog
            Dim str As String = ""
            If ddlTipoFileSalvataggio.Text.StartsWith("TXT") Then
                str = "Text File |*.txt"
            Else
                str = "Csv File |*.csv"
            End If
            dlg.Filter = str
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                SetFileSalvataggio(dlg.FileName)
            End If
        End If

        If rdbSalvataggioFileAutomatico.Checked Then
            Dim dlg As New FolderBrowserDialog
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                SetFileSalvataggio(dlg.SelectedPath)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Any change of the separate-files option resets the path to the default daily file in the
    ''' Data folder.
    ''' </summary>
    Private Sub chkSalvataggioFileSeparati_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSalvataggioFileSeparati.CheckedChanged
        If Not IO.Directory.Exists(APP_PATH & "\Data") Then
            IO.Directory.CreateDirectory(APP_PATH & "\Data")
        End If
        SetFileSalvataggio(APP_PATH & "\Data")
    End Sub

    Private Sub chkStampa_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkStampa.CheckedChanged
        gbStampa.Enabled = chkStampa.Checked
    End Sub

    Private Sub chkStampaFile_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkStampaFile.CheckedChanged
        gbStampaFile.Enabled = chkStampaFile.Checked
    End Sub

    Private Sub btnFile_USB_Click(sender As System.Object, e As System.EventArgs) Handles btnFile_USB.Click
        ' The dialog opens on the folder and base name of the current USB file. Its two filters
        ' only differ in extension.
        Using dlg As New SaveFileDialog
            dlg.Filter = "USB File|*.txt|USB File|*.csv"
            dlg.InitialDirectory = IO.Path.GetDirectoryName(lblFile_USB.Text)
            dlg.FileName = IO.Path.GetFileNameWithoutExtension(lblFile_USB.Text)
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                lblFile_USB.Text = dlg.FileName
            End If
        End Using
    End Sub

    Private Sub chkFile_USB_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkFile_USB.CheckedChanged
        btnFile_USB.Enabled = chkFile_USB.Checked
        lblFile_USB.Enabled = chkFile_USB.Checked
    End Sub

#End Region

    Private Sub pnlTop_Paint(sender As Object, e As PaintEventArgs) Handles pnlTop.Paint
        Using br As New Drawing2D.LinearGradientBrush(pnlTop.ClientRectangle, Color.FromArgb(0, 110, 165), Color.DodgerBlue, Drawing2D.LinearGradientMode.Vertical)
            e.Graphics.FillRectangle(br, pnlTop.ClientRectangle)
        End Using
    End Sub

    ''' <summary>
    ''' Accepts the typed connection without testing it, names the scale "New Scale" and marks it
    ''' listen-only. Next is then run directly, so the current step's commit action runs as if the
    ''' user had pressed it.
    ''' </summary>
    Private Sub btnOffline_Click(sender As System.Object, e As System.EventArgs) Handles btnOffline.Click
        _nomeBilancia = "New Scale"
        If rdbCOM.Checked Then
            COM = ddlCOM.SelectedItem
            BAUDRATE = ddlCOMBaudrade.SelectedItem
            PARITA = ddlCOMParita.SelectedItem
            DATABIT = ddlCOMBitDato.SelectedItem
            STOPBIT = ddlCOMBitStop.SelectedItem
            UsaCom = True
            UsaTCP = False
        ElseIf rdbTCPIP.Checked Then
            INDIRIZZOIP = txtIP.Text
            ' Val turns a non-numeric port into 0 instead of throwing.
            PORTAIP = Val(txtPorta.Text)
            UsaCom = False
            UsaTCP = True
        End If
        _SoloLavoroBilancia = True
        btnNext_Click(sender, Nothing)

    End Sub

#Region "Costruttore e passi"
    ''' <summary>
    ''' The wizard fills Activity and its scale; ports of ComScalesConnectedList are taken by other scales.
    ''' </summary>
    Public Sub New(ByVal Activity As ClassActivity, ByVal Scale As ClassScale, ByVal ComScalesConnectedList As List(Of String))
        InitializeComponent()
        ' The wizard writes its results into these caller-owned objects. The caller reads them
        ' after an OK dialog result.
        Me.Activity = Activity
        _scale = Scale
        _ComScalesConnectedList = ComScalesConnectedList
    End Sub

    Private Sub FormWizard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Languages IsNot Nothing Then
            For Each l As LanguageInterface.CLanguage In Languages.List
                ddlLingua.Items.Add(l.Name)
            Next
            ' The stored setting is 1-based. For example, "3" with two languages gives Min(3, 2) -
            ' 1 = 1, the last entry, while "0" or an empty setting gives -1, no selection.
            ddlLingua.SelectedIndex = Math.Min(CInt(Val(Settings.SelectedLanguage)), ddlLingua.Items.Count) - 1
            Languages.SelectedLanguage.CercaControlli(Me)
        End If
        ' Ports come from the system at load time; a port plugged in later needs the wizard to be
        ' reopened.
        ddlCOM.Items.AddRange(SerialPort.GetPortNames())
        ddlCOMBaudrade.Items.AddRange(New Object() {1200, 2400, 4800, 9600, 19200, 38400, 57600, 115200})
        ddlCOMParita.Items.AddRange(New Object() {Parity.None, Parity.Odd, Parity.Even, Parity.Mark, Parity.Space})
        ddlCOMBitDato.Items.AddRange(New Object() {7, 8})
        ddlCOMBitStop.Items.AddRange(New Object() {1, 2})
        If ddlCOM.Items.Count > 0 Then ddlCOM.SelectedIndex = 0
        ' Defaults are 9600 baud, no parity, 8 data bits and 1 stop bit.
        ddlCOMBaudrade.SelectedItem = 9600
        ddlCOMParita.SelectedIndex = 0
        ddlCOMBitDato.SelectedItem = 8
        ddlCOMBitStop.SelectedIndex = 0
        For Each printer As String In Drawing.Printing.PrinterSettings.InstalledPrinters
            ddlStampanti.Items.Add(printer)
            cmbStampantiFile.Items.Add(printer)
        Next
        For Each label As String In Common.getLabels()
            ddlEtichette.Items.Add(IO.Path.GetFileName(label))
        Next
        ' Field names are zero-padded, DATA01 up to MAXIMUM_COLUMNS, and one of them is chosen as
        ' the print field.
        For ii = 1 To MAXIMUM_COLUMNS
            cmbCampi.Items.Add("DATA" & ii.ToString("00"))
        Next
        ddlTipoFileSalvataggio.SelectedIndex = 0
        ddlSeparatore.SelectedIndex = 0
        rdbTastiPC.Checked = True
        _wizardStep = eWizard.Lingua
        CaricaPannello()
    End Sub

    ''' <summary> Shows the panel of the current step. </summary>
    Private Sub CaricaPannello()
        ' Exactly one panel is visible. The advanced-configuration button only appears on the
        ' scale step.
        pnlLingua.Visible = _wizardStep = eWizard.Lingua
        pnlBilancia.Visible = _wizardStep = eWizard.Bilancia
        pnlFunzionamento.Visible = _wizardStep = eWizard.Funzionamento
        pnlSalvataggio.Visible = _wizardStep = eWizard.Salvataggio
        btnAdvance.Visible = _wizardStep = eWizard.Bilancia
        lblTitle.Text = _wizardStep.ToString()
        ' With four steps, Funzionamento (value 2) is shown as "Step 3/4".
        lblStep.Text = String.Format("Step {0}/{1}", CInt(_wizardStep) + 1, [Enum].GetValues(GetType(eWizard)).Length)
        btnBack.Enabled = _wizardStep > eWizard.Lingua
        ' Next stays disabled on the scale step until a scale name exists; on the other steps it
        ' is always enabled.
        btnNext.Enabled = _wizardStep <> eWizard.Bilancia OrElse Not String.IsNullOrEmpty(_nomeBilancia)
        If _wizardStep = eWizard.Funzionamento Then
            ' Without a driver the program can only listen to what the scale sends.
            rdbFunzionamentoPC.Enabled = Not _SoloLavoroBilancia
            If _SoloLavoroBilancia Then rdbFunzionamentoBilancia.Checked = True
        End If
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        If _wizardStep > eWizard.Lingua Then _wizardStep -= 1
        CaricaPannello()
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        ' Only the language, scale and saving steps have work to do before moving on; the
        ' operating step simply advances.
        Select Case _wizardStep
            Case eWizard.Lingua
                ' The language is saved and reloaded only when the selection differs from the
                ' stored 1-based setting, then the form's texts are translated again.
                If ddlLingua.SelectedIndex >= 0 AndAlso CStr(ddlLingua.SelectedIndex + 1) <> Settings.SelectedLanguage Then
                    Settings.SelectedLanguage = CStr(ddlLingua.SelectedIndex + 1)
                    SaveSettings()
                    InitializeLanguages(FILE_LANGUAGE, ddlLingua.SelectedIndex + 1)
                    Languages.SelectedLanguage.CercaControlli(Me)
                End If
            Case eWizard.Bilancia
                AssegnaBilancia()
            Case eWizard.Salvataggio
                SalvaAttivita()
                Me.DialogResult = DialogResult.OK
                Me.Close()
                ' Exit Sub keeps the step from being incremented past the last value after the
                ' form has closed.
                Exit Sub
        End Select
        _wizardStep += 1
        CaricaPannello()
    End Sub

    ''' <summary> The scale chosen on the Bilancia step, into _scale. </summary>
    Private Sub AssegnaBilancia()
        _scale.Description = _nomeBilancia
        ' An RS-485 address is stored only when the option is checked; otherwise it is empty.
        _scale.Address485 = If(chk485.Checked, txt485.Text, String.Empty)
        If UsaTCP Then
            _scale.CommunicationMode = ClassScale.ComunicationMode.UseTCP
            _scale.Socket_IPAddress = INDIRIZZOIP
            _scale.Socket_TCPPort = CStr(PORTAIP)
        Else
            _scale.CommunicationMode = ClassScale.ComunicationMode.UseCOM
            _scale.COM_Port = COM
            _scale.COM_Baudrate = BAUDRATE
            _scale.COM_Parity = PARITA
            _scale.COM_Databits = DATABIT
            _scale.COM_StopBits = STOPBIT
        End If
        ' A listen-only scale gets no parser file and expert mode off. Otherwise the parser is the
        ' one found for the VER type.
        _scale.ExpertMode = Not _SoloLavoroBilancia
        _scale.ParserXMLFile = If(_SoloLavoroBilancia, String.Empty, _tipoBilancia & ".xml")
    End Sub

    ''' <summary> The choices of the last two steps, into Activity. </summary>
    Private Sub SalvaAttivita()
        With Activity
            .Name = _nomeBilancia
            ' Anything other than the scale-driven option is saved as PC request mode.
            .Funzionamento = If(rdbFunzionamentoBilancia.Checked, eFunzionamento.Ascolto, eFunzionamento.Richiesta)
            .RequestByKeys = rdbTastiPC.Checked
            .KeyModifier = ddlTastiRichiesta.Text
            .Key = ddlTastiRichiesta2.Text
            .PID = chkPID.Checked
            ' The interval is always stored in milliseconds. For example, 2 minutes becomes 120000
            ' and 5 seconds becomes 5000.
            If rdbMillisecondiTempo.Checked Then
                .TimerInterval = CInt(nboxMillisecondi.Value)
            ElseIf rdbMinutiTempo.Checked Then
                .TimerInterval = CInt(nboxMinuti.Value) * 60000
            Else
                .TimerInterval = CInt(nboxSecondi.Value) * 1000
            End If
            .DailyWindow = chkGiornalieroTempo.Checked
            .DayStart = dtpInizioGiorno.Value.ToString("HH:mm:ss")
            .DayEnd = dtpFineGiorno.Value.ToString("HH:mm:ss")
            ' Indexes 0, 1 and 2 map to none, tab and space, matching the hex labels drawn in
            ' ddlSeparatore_DrawItem. Any other index stores the item text.
            Select Case ddlSeparatore.SelectedIndex
                Case 0 : .Separator = String.Empty
                Case 1 : .Separator = vbTab
                Case 2 : .Separator = " "
                Case Else : .Separator = ddlSeparatore.Text
            End Select
            .MultilineTerminator = If(chkMultilineTerminator.Checked, txtMultilineTerminator.Text, String.Empty)
            .SaveToFile = chkSalvataggioFile.Checked
            ' Only the first three letters of the file type are kept, for example "CSV".
            .FileType = ddlTipoFileSalvataggio.Text.Substring(0, 3)
            .AutomaticFileName = rdbSalvataggioFileAutomatico.Checked
            .SaveFilePath = _pathSalvataggioFile
            .SeparateFiles = chkSalvataggioFileSeparati.Checked
            .TimeInFileName = chkSalvataggioFileAutomatico_Orario.Checked
            .UsbFile = If(chkFile_USB.Checked, lblFile_USB.Text, String.Empty)
            .DeletePrinterFile = chkDeletePrinter.Checked
            .SaveToDatabase = chkDbSave.Checked
            .Print = chkStampa.Checked
            .Label = ddlEtichette.Text
            .Printer = ddlStampanti.Text
            .PrintFromScale = chkStampaFile.Checked
            .FilePrinter = cmbStampantiFile.Text
            .PrintField = cmbCampi.Text
            .ActivityScale = _scale
            ' The scale is told to only listen whenever the activity runs in scale-driven mode.
            _scale.OnlyListen = .Funzionamento = eFunzionamento.Ascolto
        End With
    End Sub

    ''' <summary> Sends the identify command (VER, after the RS-485 address) and returns the "…VER,firmware,type" reply. </summary>
    Private Function TestaPorta(ByVal p As InterfacePort, ByVal addr485 As String) As String
        Dim ret As String = String.Empty
        ' A port that did not connect returns an empty string, which the caller's split then
        ' rejects.
        If p.CommunicationStatus <> ClassScale.CommunicationStatus.Connected Then Return ret
        p.Write(addr485 & "VER" & vbCrLf)
        For k = 1 To 4
            System.Threading.Thread.Sleep(100)
            ret &= p.Read()
            If ret.EndsWith(vbCrLf) Then Exit For
        Next
        ' Trailing CR and LF are removed, so "VER,1,T" plus CR LF comes back as "VER,1,T".
        Return ret.TrimEnd(vbCr(0), vbLf(0))
    End Function

    ''' <summary> True when the driver of _tipoBilancia is in the parser folder, downloading it when missing. </summary>
    Private Function ControllaParser() As Boolean
        Dim name As String = _tipoBilancia & ".xml"
        ' A local copy wins. Otherwise the name is matched case-insensitively against the
        ' downloader's list and downloaded; any exception is logged and counts as no driver.
        If IO.File.Exists(FOLDER_PARSERs & "\" & name) Then Return True
        Try
            Dim found As String = FormParserDownloader.GetAvailableParsers().Find(Function(x) x.ToUpper = name.ToUpper)
            If found Is Nothing Then Return False
            FormParserDownloader.DownloadParser(found)
            Return True
        Catch ex As Exception
            CommunicationInterface.LOG_FILE.FileLog(ex)
            Return False
        End Try
    End Function

    Private Sub AssegnaNomeBilancia(ByVal f As FormConfiguration)
        _nomeBilancia = f.ScaleName
    End Sub

    ''' <summary> The file the readings go to; for a folder, its daily AAAA-MM-GG file. </summary>
    Private Sub SetFileSalvataggio(ByVal path As String)
        ' A folder becomes "<folder>\yyyy-MM-dd.<ext>", named for today with the extension from
        ' the file type, and any trailing slash is removed first. A file path is kept as given.
        If IO.Directory.Exists(path) Then
            path = path.TrimEnd("\"c, "/"c) & "\" & Now.ToString("yyyy-MM-dd") & "." & ddlTipoFileSalvataggio.Text.Substring(0, 3).ToLower
        End If
        _pathSalvataggioFile = path
        lblPathFile.Text = path
    End Sub

    Private Sub btnRicercaManuale_Click(sender As Object, e As EventArgs) Handles btnRicercaManuale.Click
        ' Manual search only unlocks the connection fields, choosing COM when neither mode is set.
        GroupBox1.Enabled = True
        If Not rdbCOM.Checked AndAlso Not rdbTCPIP.Checked Then rdbCOM.Checked = True
    End Sub

    Private Sub btnRicercaAutomatica_Click(sender As Object, e As EventArgs) Handles btnRicercaAutomatica.Click
        ' Closing the search dialog without a device leaves the form unchanged and runs no test.
        Using f As New FormAutomaticSearch(_scale)
            f.ShowDialog(Me)
            Dim d As UCDeviceItem.sInfo = f.GetSelectedDevice
            If d Is Nothing Then Exit Sub
            GroupBox1.Enabled = True
            If d.Type = UCDeviceItem.eDeviceType.COM Then
                rdbCOM.Checked = True
                ddlCOM.Text = d.COM
                ddlCOMBaudrade.SelectedItem = d.Baudrate
                ' The parity is cast to the Parity enum so that it matches the Parity items added
                ' to the combo box.
                ddlCOMParita.SelectedItem = CType(d.Parita, Parity)
                ddlCOMBitDato.SelectedItem = d.DataBit
                ddlCOMBitStop.SelectedItem = d.StopBit
            Else
                rdbTCPIP.Checked = True
                txtIP.Text = d.IP
                txtPorta.Text = d.TCPPort
            End If
        End Using
        ' The found device is tested at once through the same path as the test button.
        btnTestConnessione_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Handles both radio buttons and enables only the controls of the checked transport.
    ''' </summary>
    Private Sub rdbCOM_CheckedChanged(sender As Object, e As EventArgs) Handles rdbCOM.CheckedChanged, rdbTCPIP.CheckedChanged
        For Each c As Control In New Control() {ddlCOM, ddlCOMBaudrade, ddlCOMParita, ddlCOMBitDato, ddlCOMBitStop, Label1, Label2, Label3, Label4, Label5}
            c.Enabled = rdbCOM.Checked
        Next
        For Each c As Control In New Control() {txtIP, txtPorta, lblIP, lblPorta}
            c.Enabled = rdbTCPIP.Checked
        Next
    End Sub

    Private Sub chk485_CheckedChanged(sender As Object, e As EventArgs) Handles chk485.CheckedChanged
        txt485.Enabled = chk485.Checked
    End Sub
#End Region

End Class

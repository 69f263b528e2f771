' Lets the user choose and edit how the program talks to a scale: over a serial port, TCP or UDP.
' The settings cover framing prefixes and suffixes, the code page, a local listening socket and an
' expert-mode parser. The constructor first fills every choice list through LoadData. After that,
' the three mode radio buttons run one shared switch that sets _Mode and moves the COM and TCP
' panels through UpdateControls. Reload copies the current property values back into the controls.
' Because setting Checked from code raises no Click event, it calls the click handlers itself
' after setting each radio button. The auto-detect button opens a search dialog on a shared
' ClassScale, copies the chosen device into the fields, raises AutoFound and then calls
' ReloadScale.
Imports System.Collections.Generic
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Common
Imports System.IO.Ports
Imports CommunicationInterface.ClassScale

Partial Public Class UCCommunication
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' InitializeComponent must run first because LoadData fills and selects items in the
    ''' designer-created controls; the configuration path is stored only afterwards, and LoadData
    ''' does not read it.
    ''' </summary>
    Public Sub New(ConfigurationPath As String)
        InitializeComponent()
        LoadData()
        _SerializableConfigurationFilePath = ConfigurationPath
    End Sub

    ''' <summary>
    ''' Keyboard placement and size pairs, grouped by the text box they belong to; several groups
    ''' share identical values, for example the TCP address and TCP port locations are both (48,
    ''' 254).
    ''' </summary>
    Private TXT_TCP_IP_KEYBOARD_LOCATION As New Point(48, 254)
    Private TXT_TCP_PORT_KEYBOARD_LOCATION As New Point(48, 254)
    Private TXT_TCP_KEYBOARD_SIZE As New Size(598, 285)

    Private TXT_485_KEYBOARD_LOCATION As New Point(30, 209)
    Private TXT_TIMER_KEYBOARD_LOCATION As New Point(30, 209)

    Private TXT_PARSERFILE_KEYBOARD_LOCATION As New Point(40, 16)
    Private TXT_COMMUNICATION_COMMAND_KEYBOARD_LOCATION As New Point(40, 16)
    Private TXT_COMMAND_TIMEOUT_KEYBOARD_LOCATION As New Point(40, 16)
    Private TXT_COMMAND_LENGHT_KEYBOARD_LOCATION As New Point(40, 16)

    Private TXT_485_KEYBOARD_SIZE As New Size(633, 327)
    Private TXT_TIMER_KEYBOARD_SIZE As New Size(633, 327)

    Private TXT_PARSERFILE_KEYBOARD_SIZE As New Size(601, 261)
    Private TXT_COMMUNICATION_COMMAND_KEYBOARD_SIZE As New Size(601, 261)
    Private TXT_COMMAND_TIMEOUT_KEYBOARD_SIZE As New Size(601, 261)
    Private TXT_COMMAND_LENGHT_KEYBOARD_SIZE As New Size(601, 261)

    Private _ShowKeyboardOnScreen As Boolean = False


    ''' <summary>
    ''' Reload shows an empty address as "-1" in TextBox485, and auto-detect also writes "-1" for a
    ''' serial device.
    ''' </summary>
    Private _Address485 As String = String.Empty

    ''' <summary>
    ''' Reload compares the suffix and prefix settings against literal control strings (vbCrLf,
    ''' vbCr, vbLf, Chr(2), Chr(27)) and not against the names shown in the combo boxes.
    ''' </summary>
    Private _SendingSuffix As String = String.Empty

    Private _ReceivingSuffix As String = String.Empty

    Private _SendingPrefix As String = String.Empty
    Private _ReceivingPrefix As String = String.Empty
    ''' <summary>
    ''' Reload converts the timer interval with CDec into NumericUpDownTimer, so 150 appears as 150.
    ''' </summary>
    Private _TimerInterval As Integer = 150
    Private _OnlyListen As Boolean = False
    ''' <summary>
    ''' -1 matches the value of the "Auto" item that LoadData puts in ComboBoxCodePage.
    ''' </summary>
    Private _CodePage As Integer = -1
    Private _Port As String = String.Empty
    Private _UseAPI As Boolean = False
    Private _IPAddress As String = String.Empty
    Private _TCPPort As String = String.Empty
    Private _ProxyAddress As String = String.Empty
    Private _ProxyPort As String = String.Empty
    ''' <summary>
    ''' Listener defaults are the loopback address, port 65001 and a pending-connection queue of 1;
    ''' Reload copies them into the socket-server controls.
    ''' </summary>
    Private _LocalIPAddress As String = "127.0.0.1"
    Private _LocalTCPPort As Integer = 65001
    Private _MaxPendingConnectionQueue As Integer = 1
    Private _UseListener As Boolean = False
    Private _ExpertMode As Boolean = False
    Private _ParserXMLFile As String = String.Empty
    Private _CommunicationCommand As String = String.Empty
    Private _CommunicationCommandLenght As String = String.Empty
    Private _CommunicationCommandTimeout As String = String.Empty
    Private _ConnectionTimeout As Integer = 100
    Private _Checksum As Boolean = False
    Private _UseKeepAliveCommand As Boolean = False
    Private _EnableLog As Boolean = False
    Private _IsTouchScreen As Boolean = False
    ''' <summary>
    ''' All three radio handlers share the same Select Case True body. Select Case True runs the
    ''' first branch whose condition is True, so the mode always follows whichever radio is checked,
    ''' whichever button was clicked. The API check box is cleared every time and stays visible only
    ''' for COM. UDP reuses the TCP panel. Unlike the TCP and UDP handlers, this one leaves
    ''' CheckBox1.Enabled unchanged, so after LoadData it stays disabled in COM mode.
    ''' </summary>
    Private Sub RadioButtonCOM_Click(sender As Object, e As EventArgs) Handles RadioButtonCOM.Click
        Select Case True
            Case RadioButtonCOM.Checked
                _Mode = ClassScale.ComunicationMode.UseCOM
                CheckBoxAPI.CheckState = CheckState.Unchecked
                CheckBoxAPI.Enabled = True
                CheckBoxAPI.Visible = True
                UpdateControls(PanelCOM, True)
                UpdateControls(PanelTCP, False)
            Case RadioButtonTCP.Checked
                _Mode = ClassScale.ComunicationMode.UseTCP
                CheckBoxAPI.CheckState = CheckState.Unchecked
                CheckBoxAPI.Enabled = False
                CheckBoxAPI.Visible = False
                UpdateControls(PanelCOM, False)
                UpdateControls(PanelTCP, True)
            Case RadioButtonUDP.Checked
                _Mode = ClassScale.ComunicationMode.UseUDP
                CheckBoxAPI.CheckState = CheckState.Unchecked
                CheckBoxAPI.Enabled = False
                CheckBoxAPI.Visible = False
                UpdateControls(PanelCOM, False)
                UpdateControls(PanelTCP, True)
        End Select
        ' Any mode change clears the proxy choice and disables its fields, so Reload must restore
        ' the proxy settings after calling a radio handler and not before.
        CheckBox1.CheckState = CheckState.Unchecked
        Label9.Enabled = False
        Label10.Enabled = False
        TextBoxProxyAddress.Enabled = False
        TextBoxProxyPort.Enabled = False
    End Sub
    ''' <summary>
    ''' Same switch as RadioButtonCOM_Click; it also enables the proxy check box, which LoadData
    ''' starts disabled.
    ''' </summary>
    Private Sub RadioButtonTCP_Click(sender As Object, e As EventArgs) Handles RadioButtonTCP.Click
        Select Case True
            Case RadioButtonCOM.Checked
                _Mode = ClassScale.ComunicationMode.UseCOM
                CheckBoxAPI.CheckState = CheckState.Unchecked
                CheckBoxAPI.Enabled = True
                CheckBoxAPI.Visible = True
                UpdateControls(PanelCOM, True)
                UpdateControls(PanelTCP, False)
            Case RadioButtonTCP.Checked
                _Mode = ClassScale.ComunicationMode.UseTCP
                CheckBoxAPI.CheckState = CheckState.Unchecked
                CheckBoxAPI.Enabled = False
                CheckBoxAPI.Visible = False
                UpdateControls(PanelCOM, False)
                UpdateControls(PanelTCP, True)
            Case RadioButtonUDP.Checked
                _Mode = ClassScale.ComunicationMode.UseUDP
                CheckBoxAPI.CheckState = CheckState.Unchecked
                CheckBoxAPI.Enabled = False
                CheckBoxAPI.Visible = False
                UpdateControls(PanelCOM, False)
                UpdateControls(PanelTCP, True)
        End Select
        CheckBox1.Enabled = True
        CheckBox1.CheckState = CheckState.Unchecked
        Label9.Enabled = False
        Label10.Enabled = False
        TextBoxProxyAddress.Enabled = False
        TextBoxProxyPort.Enabled = False
    End Sub
    ''' <summary>
    ''' Same switch as the TCP handler, with the proxy check box enabled again.
    ''' </summary>
    Private Sub RadioButtonUDP_Click(sender As Object, e As EventArgs) Handles RadioButtonUDP.Click
        Select Case True
            Case RadioButtonCOM.Checked
                _Mode = ClassScale.ComunicationMode.UseCOM
                CheckBoxAPI.CheckState = CheckState.Unchecked
                CheckBoxAPI.Enabled = True
                CheckBoxAPI.Visible = True
                UpdateControls(PanelCOM, True)
                UpdateControls(PanelTCP, False)
            Case RadioButtonTCP.Checked
                _Mode = ClassScale.ComunicationMode.UseTCP
                CheckBoxAPI.CheckState = CheckState.Unchecked
                CheckBoxAPI.Enabled = False
                CheckBoxAPI.Visible = False
                UpdateControls(PanelCOM, False)
                UpdateControls(PanelTCP, True)
            Case RadioButtonUDP.Checked
                _Mode = ClassScale.ComunicationMode.UseUDP
                CheckBoxAPI.CheckState = CheckState.Unchecked
                CheckBoxAPI.Enabled = False
                CheckBoxAPI.Visible = False
                UpdateControls(PanelCOM, False)
                UpdateControls(PanelTCP, True)
        End Select
        CheckBox1.Enabled = True
        CheckBox1.CheckState = CheckState.Unchecked
        Label9.Enabled = False
        Label10.Enabled = False
        TextBoxProxyAddress.Enabled = False
        TextBoxProxyPort.Enabled = False
    End Sub

    ''' <summary>
    ''' Enables the proxy labels and text boxes only while CheckBox1 is checked. Reload calls this
    ''' directly after setting Checked in code, because that raises no Click event.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked Then
            Label9.Enabled = True
            Label10.Enabled = True
            TextBoxProxyAddress.Enabled = True
            TextBoxProxyPort.Enabled = True
        Else
            Label9.Enabled = False
            Label10.Enabled = False
            TextBoxProxyAddress.Enabled = False
            TextBoxProxyPort.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The expert-mode check box state is passed along so the test follows the mode currently
    ''' shown, not the saved one.
    ''' </summary>
    Private Sub ButtonTest_Click(sender As Object, e As EventArgs) Handles ButtonTest.Click
        TestCommunication(CheckBoxExpertMode.Checked)
    End Sub

    ''' <summary>
    ''' Shows the listener address, port and queue controls only while the socket server is enabled;
    ''' LoadData repeats these assignments because setting Checked to an unchanged value raises no
    ''' event.
    ''' </summary>
    Private Sub CheckBoxEnableSocketServer_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBoxEnableSocketServer.CheckStateChanged
        Label19.Visible = CheckBoxEnableSocketServer.Checked
        Label20.Visible = CheckBoxEnableSocketServer.Checked
        LabelMaxConnection.Visible = CheckBoxEnableSocketServer.Checked
        ComboBoxAddressList.Visible = CheckBoxEnableSocketServer.Checked
        NumericUpDown1.Visible = CheckBoxEnableSocketServer.Checked
        NumericUpDownConnections.Visible = CheckBoxEnableSocketServer.Checked
    End Sub

    ''' <summary>
    ''' The top-level window is hidden while the search dialog is open and shown again at the end.
    ''' The outer Try swallows any failure so that the final line still makes the window visible.
    ''' </summary>
    Private Sub ButtonAutoDetect_Click(sender As Object, e As EventArgs) Handles ButtonAutoDetect.Click
        Me.TopLevelControl.Visible = False
        Try
            ' The ClassScale is created on first use only and kept in _Scale, so later searches
            ' reuse the same instance.
            If (_Scale Is Nothing) Then
                _Scale = New ClassScale()
            End If
            Dim frm As New FormAutomaticSearch(_Scale)
            If (frm.ShowDialog() = DialogResult.OK) Then
                Dim sd As UCDeviceItem.sInfo
                sd = frm.GetSelectedDevice
                Try
                    Select Case sd.Type
                        ' Setting Checked does not raise Click, so the handler is called by hand
                        ' to switch panels before the port fields are filled. The parity, data and
                        ' stop values are written as text into the combo boxes.
                        Case (UCDeviceItem.eDeviceType.COM)
                            RadioButtonCOM.Checked = True
                            RadioButtonCOM_Click(Me, New EventArgs())
                            ComboBoxPorts.Text = sd.COM
                            ComboBoxBaud.Text = CStr(sd.Baudrate)
                            ComboBoxParity.Text = CStr(sd.Parita)
                            ComboBoxData.Text = CStr(sd.DataBit)
                            ComboBoxStop.Text = CStr(sd.StopBit)
                            TextBox485.Text = "-1"
                        ' An Ethernet device always selects TCP, never UDP, and only the address
                        ' and port are copied.
                        Case (UCDeviceItem.eDeviceType.Ehternet)
                            RadioButtonTCP.Checked = True
                            RadioButtonTCP_Click(Me, New EventArgs())
                            TextBoxAddress.Text = sd.IP
                            TextBoxPort.Text = sd.TCPPort
                    End Select
                    ' Runs for any device type, including one that matched neither case; an error
                    ' here or in ReloadScale is shown in a message box and the dialog is still
                    ' disposed.
                    RaiseEvent AutoFound(sd.Description)
                    ReloadScale()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception

        End Try
        Me.TopLevelControl.Visible = True
    End Sub

    ''' <summary>
    ''' Fills every choice list with its default selection. Serial port enumeration and host address
    ''' lookup are each wrapped so that a failure leaves an empty list instead of stopping the load.
    ''' The Finally blocks select the first entry only when at least one exists.
    ''' </summary>
    Private Sub LoadData()
        Dim ipas As IPAddress = Nothing
        TableLayoutPanel3.Enabled = False
        RadioButtonCOM.Checked = True
        ComboBoxPorts.Items.Clear()
        Try
            For Each p In My.Computer.Ports.SerialPortNames
                ComboBoxPorts.Items.Add(p)
            Next
        Catch ex As Exception

        Finally
            If (ComboBoxPorts.Items.Count > 0) Then
                ComboBoxPorts.SelectedIndex = 0
            End If
        End Try

        ComboBoxParity.Items.Clear()
        ' Parity items are enum values, not strings, which is why Reload selects them with an
        ' Enum.Parse result.
        ComboBoxParity.Items.Add(System.IO.Ports.Parity.Even)
        ComboBoxParity.Items.Add(System.IO.Ports.Parity.Mark)
        ComboBoxParity.Items.Add(System.IO.Ports.Parity.None)
        ComboBoxParity.Items.Add(System.IO.Ports.Parity.Odd)
        ComboBoxParity.Items.Add(System.IO.Ports.Parity.Space)
        ComboBoxParity.SelectedItem = System.IO.Ports.Parity.None

        ComboBoxBaud.Items.Clear()
        ' Baud rates are stored as strings, so Reload selects them with Baudrate.ToString(); for
        ' example, 9600 becomes "9600".
        ComboBoxBaud.Items.Add("1200")
        ComboBoxBaud.Items.Add("2400")
        ComboBoxBaud.Items.Add("4800")
        ComboBoxBaud.Items.Add("9600")
        ComboBoxBaud.Items.Add("19200")
        ComboBoxBaud.Items.Add("38400")
        ComboBoxBaud.Items.Add("57600")
        ComboBoxBaud.Items.Add("115200")
        ComboBoxBaud.SelectedItem = "9600"

        ComboBoxData.Items.Clear()
        ComboBoxData.Items.Add("7")
        ComboBoxData.Items.Add("8")
        ComboBoxData.SelectedItem = "8"

        ComboBoxStop.Items.Clear()
        ComboBoxStop.Items.Add("1")
        ComboBoxStop.Items.Add("2")
        ComboBoxStop.SelectedItem = "1"

        CheckBox1.CheckState = CheckState.Unchecked
        CheckBox1.Enabled = False

        ' Suffix lists have no blank entry, while the prefix lists below start with "" to mean no
        ' prefix.
        ComboBoxTSuffix.Items.Clear()
        ComboBoxTSuffix.Items.Add("CRLF")
        ComboBoxTSuffix.Items.Add("CR")
        ComboBoxTSuffix.Items.Add("LF")
        ComboBoxTSuffix.Items.Add("STX")
        ComboBoxTSuffix.Items.Add("ESC")
        ComboBoxTSuffix.SelectedItem = "CRLF"

        ComboBoxRSuffix.Items.Clear()
        ComboBoxRSuffix.Items.Add("CRLF")
        ComboBoxRSuffix.Items.Add("CR")
        ComboBoxRSuffix.Items.Add("LF")
        ComboBoxRSuffix.Items.Add("STX")
        ComboBoxRSuffix.Items.Add("ESC")
        ComboBoxRSuffix.SelectedItem = "CRLF"

        ComboBoxTPrefix.Items.Clear()
        ComboBoxTPrefix.Items.Add("")
        ComboBoxTPrefix.Items.Add("CRLF")
        ComboBoxTPrefix.Items.Add("CR")
        ComboBoxTPrefix.Items.Add("LF")
        ComboBoxTPrefix.Items.Add("STX")
        ComboBoxTPrefix.Items.Add("ESC")
        ComboBoxTPrefix.SelectedItem = ""

        ComboBoxRPrefix.Items.Clear()
        ComboBoxRPrefix.Items.Add("")
        ComboBoxRPrefix.Items.Add("CRLF")
        ComboBoxRPrefix.Items.Add("CR")
        ComboBoxRPrefix.Items.Add("LF")
        ComboBoxRPrefix.Items.Add("STX")
        ComboBoxRPrefix.Items.Add("ESC")
        ComboBoxRPrefix.SelectedItem = ""
        ' Each item pairs a Windows code page number with its label; -1 is "Auto". ValueMember and
        ' DisplayMember are set before DataSource so that SelectedValue returns the number.
        Dim items As New List(Of Common.ComboBoxItem)

        items.Add(New Common.ComboBoxItem(-1, "Auto"))
        items.Add(New Common.ComboBoxItem(1251, "1251 Cyrillic"))
        items.Add(New Common.ComboBoxItem(1252, "1252 West European Latin"))
        items.Add(New Common.ComboBoxItem(1253, "1253 Greek"))
        items.Add(New Common.ComboBoxItem(1258, "1258 Vietnamese"))

        ComboBoxCodePage.ValueMember = "Value"
        ComboBoxCodePage.DisplayMember = "Text"
        ComboBoxCodePage.DataSource = items
        CheckBoxEnableSocketServer.Checked = False
        Label19.Visible = CheckBoxEnableSocketServer.Checked
        Label20.Visible = CheckBoxEnableSocketServer.Checked
        LabelMaxConnection.Visible = CheckBoxEnableSocketServer.Checked
        ComboBoxAddressList.Visible = CheckBoxEnableSocketServer.Checked
        NumericUpDown1.Visible = CheckBoxEnableSocketServer.Checked
        NumericUpDownConnections.Visible = CheckBoxEnableSocketServer.Checked
        ComboBoxAddressList.Items.Clear()
        Try

            ' Only IPv4 (InterNetwork) addresses from the host's own name lookup are offered, as
            ' IPAddress objects. The full list is kept in _LocalIPAddressList.
            _LocalIPAddressList = Dns.GetHostAddresses(Dns.GetHostName())
            For Each ipas In _LocalIPAddressList
                Try
                    If (ipas.AddressFamily = AddressFamily.InterNetwork) Then
                        ComboBoxAddressList.Items.Add(ipas)
                    End If
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception


        Finally
            If (ComboBoxAddressList.Items.Count > 0) Then
                ComboBoxAddressList.SelectedIndex = 0
            End If
            ipas = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' The whole body shares one Try with an empty Catch, so the first failing assignment silently
    ''' skips every control after it. Order matters: each radio handler clears the proxy box, so the
    ''' proxy values are set after it. CheckBox1_Click then syncs the proxy fields with the restored
    ''' Checked state.
    ''' </summary>
    Public Sub Reload()
        Try


            Select Case CommunicationMode
                Case ClassScale.ComunicationMode.UseCOM
                    RadioButtonUDP.Checked = False
                    RadioButtonTCP.Checked = False
                    RadioButtonCOM.Checked = True
                    RadioButtonCOM_Click(Me, New EventArgs())
                    ComboBoxPorts.SelectedItem = Port.ToString()
                    ' Parsing the Parity text back into the enum yields a value equal to one of
                    ' the enum items that LoadData added.
                    ComboBoxParity.SelectedItem = [Enum].Parse(GetType(System.IO.Ports.Parity), Parity.ToString())
                    ComboBoxBaud.SelectedItem = Baudrate.ToString()
                    ComboBoxData.SelectedItem = Databits.ToString()
                    ComboBoxStop.SelectedItem = Stopbit.ToString()
                    CheckBoxAPI.Checked = UseKernelAPI
                Case ClassScale.ComunicationMode.UseTCP
                    RadioButtonUDP.Checked = False
                    RadioButtonTCP.Checked = True
                    RadioButtonCOM.Checked = False
                    RadioButtonTCP_Click(Me, New EventArgs())
                    TextBoxAddress.Text = IPAddress
                    TextBoxPort.Text = TCPPort
                    CheckBox1.Checked = UseProxy
                    CheckBox1_Click(Me, New EventArgs())
                    TextBoxProxyAddress.Text = ProxyAddress
                    TextBoxProxyPort.Text = ProxyPort
                Case ClassScale.ComunicationMode.UseUDP
                    RadioButtonUDP.Checked = True
                    RadioButtonTCP.Checked = False
                    RadioButtonCOM.Checked = False
                    RadioButtonUDP_Click(Me, New EventArgs())
                    TextBoxAddress.Text = IPAddress
                    TextBoxPort.Text = TCPPort
                    CheckBox1.Checked = UseProxy
                    CheckBox1_Click(Me, New EventArgs())
                    TextBoxProxyAddress.Text = ProxyAddress
                    TextBoxProxyPort.Text = ProxyPort
            End Select
            ' NumericUpDown rejects values outside its Minimum and Maximum with an exception,
            ' which lands in the shared Catch and skips the remaining fields.
            NumericUpDownTimer.Value = CDec(TimerInterval)
            NumericUpDownConnectionTimeout.Value = ConnectionTimeout
            ' An empty _Address485 field shows "-1"; otherwise the Address485 property is
            ' displayed.
            If (_Address485 = "") Then
                TextBox485.Text = "-1"
            Else
                TextBox485.Text = Address485
            End If
            ' Maps the literal suffix back to its list name, so Chr(2) shows "STX" and Chr(27)
            ' shows "ESC". Any other value, including an empty string, falls back to "CRLF".
            Select Case SendingSuffix
                Case vbCrLf
                    ComboBoxTSuffix.Text = "CRLF"
                Case vbCr
                    ComboBoxTSuffix.Text = "CR"
                Case vbLf
                    ComboBoxTSuffix.Text = "LF"
                Case Chr(2)
                    ComboBoxTSuffix.Text = "STX"
                Case Chr(27)
                    ComboBoxTSuffix.Text = "ESC"
                Case Else
                    ComboBoxTSuffix.Text = "CRLF"
            End Select

            Select Case ReceivingSuffix
                Case vbCrLf
                    ComboBoxRSuffix.Text = "CRLF"
                Case vbCr
                    ComboBoxRSuffix.Text = "CR"
                Case vbLf
                    ComboBoxRSuffix.Text = "LF"
                Case Chr(2)
                    ComboBoxRSuffix.Text = "STX"
                Case Chr(27)
                    ComboBoxRSuffix.Text = "ESC"
                Case Else
                    ComboBoxRSuffix.Text = "CRLF"
            End Select
            ' Unlike the suffixes, an unrecognized or empty prefix shows the blank "" entry.
            Select Case SendingPrefix
                Case vbCrLf
                    ComboBoxTPrefix.Text = "CRLF"
                Case vbCr
                    ComboBoxTPrefix.Text = "CR"
                Case vbLf
                    ComboBoxTPrefix.Text = "LF"
                Case Chr(2)
                    ComboBoxTPrefix.Text = "STX"
                Case Chr(27)
                    ComboBoxTPrefix.Text = "ESC"
                Case Else
                    ComboBoxTPrefix.Text = ""
            End Select

            Select Case ReceivingPrefix
                Case vbCrLf
                    ComboBoxRPrefix.Text = "CRLF"
                Case vbCr
                    ComboBoxRPrefix.Text = "CR"
                Case vbLf
                    ComboBoxRPrefix.Text = "LF"
                Case Chr(2)
                    ComboBoxRPrefix.Text = "STX"
                Case Chr(27)
                    ComboBoxRPrefix.Text = "ESC"
                Case Else
                    ComboBoxRPrefix.Text = ""
            End Select

            ' The list holds IPAddress objects from LoadData, so the selection only changes when
            ' ListenerLocalIPAddress compares equal to one of them.
            ComboBoxAddressList.SelectedItem = ListenerLocalIPAddress
            NumericUpDown1.Value = ListenerLocalTCPPort
            NumericUpDownConnections.Value = ListenerMaxPendingConnectionQueue
            ' Changing Checked here raises CheckStateChanged, which updates the visibility of the
            ' listener controls.
            CheckBoxEnableSocketServer.Checked = ListenerUseListener
            CheckBoxlistenMode.Checked = OnlyListen
            chkKeepAliveCommand.Checked = UseKeepAliveCommand
            CheckBoxExpertMode.Checked = ExpertMode
            ' The parser file and command are shown only in expert mode; otherwise both boxes are
            ' cleared.
            If (ExpertMode) Then
                TextBoxParserFile.Text = ParserXMLFile
                TextBoxCommunicationCommand.Text = CommunicationCommand
            Else
                TextBoxParserFile.Text = ""
                TextBoxCommunicationCommand.Text = ""
            End If
            CheckBoxEnableLog.Checked = EnableLog
            ' Selection works through the Value member set in LoadData, so a CodePage of -1
            ' selects "Auto" and 1252 selects the West European entry.
            ComboBoxCodePage.SelectedValue = CodePage
        Catch ex As Exception

        End Try
    End Sub
End Class

' Moves scale communication settings between a ClassScale object and this control's widgets,
' checks them, and tests a connection with them. ReloadScale copies _Scale into the controls.
' GetParameters reads the controls back into private fields, and ValidateSettings calls it only
' after every check passes. UpdateValues then writes those values into _MyScale, which becomes the
' same object as _Scale. Terminators and prefixes are stored as control characters but shown as
' the names CRLF, CR, LF, STX or ESC. In the 485 address box, "-1" means no RS-485 address.
Imports System.IO.Ports
Imports System.Net
Imports System.Net.Sockets
Imports CommunicationInterface.ClassScale

Partial Public Class UCCommunication
	Inherits System.Windows.Forms.UserControl


#Region "Helpers"

	''' <summary>
	''' Metodo di caricamento dei parametri di comunicazione sulla GUI
	''' </summary>
	''' <remarks>
	''' A seconda della modalita di connessione: Seriale, TCP o UDP vengono caricati i relativi parametri.
	''' </remarks>
	Public Sub ReloadScale()
' Any exception, such as _Scale being Nothing or a value outside a NumericUpDown's
' Minimum/Maximum, is swallowed by the empty Catch. The remaining controls then keep whatever they
' showed before.
Try

		Select Case _Scale.CommunicationMode
			Case ComunicationMode.UseCOM
				Me.RadioButtonUDP.Checked = False
				Me.RadioButtonTCP.Checked = False
				Me.RadioButtonCOM.Checked = True
				' Setting Checked in code does not raise Click, so the handler is called directly
				' to apply the COM-mode layout.
				RadioButtonCOM_Click(Me, New System.EventArgs)

				' The stored values are matched against the combo items by their string form.
				ComboBoxPorts.SelectedItem = _Scale.COM_Port.ToString
				ComboBoxParity.SelectedItem = _Scale.COM_Parity.ToString
				ComboBoxBaud.SelectedItem = _Scale.COM_Baudrate.ToString
				ComboBoxData.SelectedItem = _Scale.COM_Databits.ToString
				ComboBoxStop.SelectedItem = _Scale.COM_StopBits.ToString
				CheckBoxAPI.Checked = _Scale.UseKernelAPI

			Case ComunicationMode.UseTCP
				Me.RadioButtonUDP.Checked = False
				Me.RadioButtonTCP.Checked = True
				Me.RadioButtonCOM.Checked = False

				' TCP and UDP load the same socket fields. UDP also reads its port from
				' Socket_TCPPort.
				RadioButtonTCP_Click(Me, New System.EventArgs)
				TextBoxAddress.Text = _Scale.Socket_IPAddress
				TextBoxPort.Text = _Scale.Socket_TCPPort
				CheckBox1.Checked = _Scale.Socket_UseProxy
				TextBoxProxyAddress.Text = _Scale.Socket_ProxyAddress
				TextBoxProxyPort.Text = _Scale.Socket_ProxyPort

			Case ComunicationMode.UseUDP
				Me.RadioButtonUDP.Checked = True
				Me.RadioButtonTCP.Checked = False
				Me.RadioButtonCOM.Checked = False
				RadioButtonUDP_Click(Me, New System.EventArgs)
				TextBoxAddress.Text = _Scale.Socket_IPAddress
				TextBoxPort.Text = _Scale.Socket_TCPPort
				CheckBox1.Checked = _Scale.Socket_UseProxy
				TextBoxProxyAddress.Text = _Scale.Socket_ProxyAddress
				TextBoxProxyPort.Text = _Scale.Socket_ProxyPort
		End Select

		NumericUpDownTimer.Value = _Scale.TimerScaleInterval

		' An empty stored address is shown as the "-1" sentinel that the other methods here treat
		' as no RS-485 address.
		If _Scale.Address485 = "" Then
			TextBox485.Text = "-1"
		Else
			TextBox485.Text = _Scale.Address485
		End If

		' Only the five known sequences get a name. Any other terminator, such as Chr(3), is
		' displayed as CRLF, so saving again through GetParameters stores vbCrLf in its place.
		Select Case _Scale.CommandTerminator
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

		Select Case _Scale.ReceivingSuffix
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

		'Prefisso Comando
		Select Case _Scale.CommandPrefix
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
				' Prefixes fall back to empty text, not CRLF, which GetParameters maps back to an
				' empty prefix.
				ComboBoxTPrefix.Text = ""
		End Select

		Select Case _Scale.ReceivingPrefix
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

		' Val reads the leading number of the stored text. "250ms" gives 250, and non-numeric text
		' gives 0.
		NumericUpDownCommunicationCommandTimeout.Value = CDec(Val(_Scale.CommunicationCommandTimeout))
		NumericUpDownConnectionTimeout.Value = _Scale.ConnectionTimeout

		ComboBoxAddressList.Text = _Scale.ListenerIPAddress
		NumericUpDown1.Value = _Scale.ListenerTCPPort
		NumericUpDownConnections.Value = _Scale.ListenerPendingConnectionQueueLenght
		CheckBoxEnableSocketServer.Checked = _Scale.ListenerUseListener
		CheckBoxlistenMode.Checked = _Scale.OnlyListen
		chkKeepAliveCommand.Checked = _Scale.UseKeepAliveCommand

		CheckBoxExpertMode.Checked = _Scale.ExpertMode
		' Outside expert mode the expert fields are blanked, so stored expert values are not
		' shown.
		If _Scale.ExpertMode Then
			TextBoxParserFile.Text = _Scale.ParserXMLFile
			TextBoxCommunicationCommand.Text = _Scale.CommunicationCommand
			NumericUpDownCommandLenght.Text = _Scale.CommunicationCommandLenght
		Else
			TextBoxParserFile.Text = ""
			TextBoxCommunicationCommand.Text = ""
			NumericUpDownCommandLenght.Value = "0"
		End If

		CheckBoxEnableLog.Checked = _Scale.EnableLog
		CheckBoxCheckSum.Checked = _Scale.Checksum

		ComboBoxCodePage.SelectedValue = _Scale.CodePage
Catch ex As Exception

End Try
	End Sub


	''' <summary>
	''' Metodo che aggiorna lo stato dei controlli contenuti in un elemento panel
	''' </summary>
	''' <param name="ControlPanel">Elemneto Panel da ricercare</param>
	''' <param name="Mode">Se cambiare lo stato attivo dei controlli contenuital suo interno</param>
	''' <remarks>Il metodo è abilitato alla ricerca ricerstiva dei controlli interni al panel padre</remarks>
	Private Sub UpdateControls(ByVal ControlPanel As Panel, ByVal Mode As Boolean)
		' Mode True brings the panel to the front and enables its children. False sends it back
		' and disables them. Only two levels are touched: direct children, plus the children of
		' any TableLayoutPanel that is a direct child.
		If ControlPanel IsNot Nothing Then
			If Mode Then
				ControlPanel.BringToFront()
			Else
				ControlPanel.SendToBack()
			End If

			For Each ctrl As Control In ControlPanel.Controls
				If ctrl IsNot Nothing Then
					If TypeOf ctrl Is TableLayoutPanel Then
						For Each ctrl2 As Control In ctrl.Controls
							If ctrl2 IsNot Nothing Then
								ctrl2.Enabled = Mode
							End If
						Next
					End If
					ctrl.Enabled = Mode
				End If
			Next
		End If
	End Sub

	''' <summary>
	''' Metodo che verifica la correttezza dei parametri inseriti
	''' </summary>
	''' <returns></returns>
	''' <remarks>
	''' Verifica la correttezza dei seguenti parametri principali: Indirizzo URI e numeri di porta di comunicazione
	''' (TCP/UDP) Porte e Baudrate (serial)
	''' </remarks>
	Private Function ValidateSettings() As Boolean
		' Returns False at the first failing check. The mode tested is _Mode, not the radio
		' buttons.
		Dim ret As Boolean = True

		'verifica parametri TCP
		If _Mode = ComunicationMode.UseTCP Or _
		   _Mode = ComunicationMode.UseUDP Then

			Try
				If TextBoxPort.Text.Length = 0 Then
					Return False
				Else
					' The assignment converts the text to Integer. Text such as "80a" throws, and
					' the Catch turns that into False.
					Dim PortNumber As Integer = TextBoxPort.Text
				End If
			Catch ex As Exception
				ret = False
				Return ret
			End Try

			Try
				If TextBoxAddress.Text.Length = 0 Then
					Return False
				Else
					Dim C As Char
					For Each C In TextBoxAddress.Text
						If ((Asc(C) >= 48 And Asc(C) <= 57) Or Asc(C) = 46) = False Then
							Return False
						End If
					Next
				End If

				' The proxy fields are checked only when UseProxy is True. The proxy port goes
				' through the same Integer conversion, and an exception there returns False.
				If UseProxy Then
					If TextBoxProxyPort.Text.Length = 0 Then
						Return False
					End If

					If TextBoxProxyAddress.Text.Length = 0 Then
						Return False
					Else
						Dim ProxyPortNumber As Integer = TextBoxProxyPort.Text
						Dim C As Char
						For Each C In TextBoxProxyAddress.Text
							If ((Asc(C) >= 48 And Asc(C) <= 57) Or Asc(C) = 46) = False Then
								Return False
							End If
						Next
					End If
				End If

			Catch ex As Exception
				ret = False
				Return ret
			End Try
		End If

		'verifica parametri Seriale
		If TextBox485.Text.Length > 0 Then
			' An empty box or "-1" skips the check. Any other text must convert to Integer.
			If TextBox485.Text <> "-1" Then
				Try
					Dim addreess485 As Integer = TextBox485.Text
				Catch ex As Exception
					ret = False
					Return ret
				End Try
			End If
		End If

		' Expert mode needs a parser file, with blanks trimmed, and a command. The command is not
		' trimmed, so spaces alone pass.
		If CheckBoxExpertMode.Checked Then
			If TextBoxParserFile.Text.Trim = "" Then
				Return False
			End If

			If TextBoxCommunicationCommand.Text = "" Then
				Return False
			End If
		End If

		' Reached only when every check passed, so the private fields are refreshed only from
		' valid input.
		GetParameters()

		Return (ret)
End Function

''' <summary>
''' Metodo di caricamento dei parametri di comunicazione sulle variabili private della User Control
''' </summary>
''' <remarks></remarks>
Public Sub GetParameters()

	' SelectedItem is Nothing when no item is selected, and that Nothing is copied as is.
	_Port = ComboBoxPorts.SelectedItem
	_Parity = ComboBoxParity.SelectedItem
	_Baudrate = ComboBoxBaud.SelectedItem
	_Databits = ComboBoxData.SelectedItem
	_Stopbits = ComboBoxStop.SelectedItem
	_IPAddress = TextBoxAddress.Text
	_TCPPort = TextBoxPort.Text
	_UseAPI = CheckBoxAPI.Checked
	If CheckBox1.Checked Then
		_UseProxy = True
	Else
		_UseProxy = False
	End If
	_ProxyAddress = TextBoxProxyAddress.Text
	_ProxyPort = TextBoxProxyPort.Text
	' Real addresses are padded to two digits: "5" becomes "05", while "123" stays "123". Blank or
	' "-1" stores an empty address.
	If Not TextBox485.Text.Trim = "" AndAlso Not TextBox485.Text = "-1" Then
		_Address485 = TextBox485.Text.PadLeft(2, "0")
	Else
		_Address485 = ""
	End If

	' This reverses the mapping in ReloadScale. Unknown or empty text gives CRLF for suffixes and
	' an empty string for prefixes.
	Select Case ComboBoxTSuffix.Text
		Case "CRLF"
			_SendingSuffix = vbCrLf
		Case "CR"
			_SendingSuffix = vbCr
		Case "LF"
			_SendingSuffix = vbLf
		Case "STX"
			_SendingSuffix = Chr(2)
		Case "ESC"
			_SendingSuffix = Chr(27)
		Case Else
			_SendingSuffix = vbCrLf
	End Select

	Select Case ComboBoxRSuffix.Text
		Case "CRLF"
			_ReceivingSuffix = vbCrLf
		Case "CR"
			_ReceivingSuffix = vbCr
		Case "LF"
			_ReceivingSuffix = vbLf
		Case "STX"
			_ReceivingSuffix = Chr(2)
		Case "ESC"
			_ReceivingSuffix = Chr(27)
		Case Else
			_ReceivingSuffix = vbCrLf
	End Select

	Select Case ComboBoxTPrefix.Text
		Case "CRLF"
			_SendingPrefix = vbCrLf
		Case "CR"
			_SendingPrefix = vbCr
		Case "LF"
			_SendingPrefix = vbLf
		Case "STX"
			_SendingPrefix = Chr(2)
		Case "ESC"
			_SendingPrefix = Chr(27)
		Case Else
			_SendingPrefix = ""
	End Select

	Select Case ComboBoxRPrefix.Text
		Case "CRLF"
			_ReceivingPrefix = vbCrLf
		Case "CR"
			_ReceivingPrefix = vbCr
		Case "LF"
			_ReceivingPrefix = vbLf
		Case "STX"
			_ReceivingPrefix = Chr(2)
		Case "ESC"
			_ReceivingPrefix = Chr(27)
		Case Else
			_ReceivingPrefix = ""
	End Select

	Try
		' The text is compared as a number. Zero, negative or non-numeric text, where the
		' non-numeric case throws into the Catch, selects the default: 200 when is485() is True,
		' otherwise 500.
		If NumericUpDownCommunicationCommandTimeout.Text > 0 Then
			_CommunicationCommandTimeout = NumericUpDownCommunicationCommandTimeout.Text
		Else
			If is485() Then
				_CommunicationCommandTimeout = 200
			Else
				_CommunicationCommandTimeout = 500
			End If
		End If
	Catch ex As Exception
		If is485() Then
			_CommunicationCommandTimeout = 200
		Else
			_CommunicationCommandTimeout = 500
		End If
	End Try
	' A zero timer or connection timeout falls back to 150.
	If NumericUpDownTimer.Value > 0 Then
		_TimerInterval = Convert.ToInt32(NumericUpDownTimer.Value)
	Else
		_TimerInterval = 150
	End If

	If NumericUpDownConnectionTimeout.Value > 0 Then
		_ConnectionTimeout = Convert.ToInt32(NumericUpDownConnectionTimeout.Value)
	Else
		_ConnectionTimeout = 150
	End If

	' Only a selected item overwrites the address. ReloadScale sets Text, so a typed value that
	' matches no list item leaves the previous _LocalIPAddress.
	If ComboBoxAddressList.SelectedItem IsNot Nothing Then
		_LocalIPAddress = ComboBoxAddressList.SelectedItem.ToString
	End If

	If IsNumeric(NumericUpDown1.Value) Then
		_LocalTCPPort = NumericUpDown1.Value
	End If
	If IsNumeric(NumericUpDownConnections.Value) Then
		_MaxPendingConnectionQueue = NumericUpDownConnections.Value
	End If

	_UseListener = CheckBoxEnableSocketServer.Checked

	_ExpertMode = CheckBoxExpertMode.Checked
	_ParserXMLFile = TextBoxParserFile.Text()
	_CommunicationCommand = TextBoxCommunicationCommand.Text() ''set return command used
	' The reply length is kept as the control's text.
	_CommunicationCommandLenght = NumericUpDownCommandLenght.Text ''length of return command
	_Checksum = CheckBoxCheckSum.Checked
	_UseKeepAliveCommand = chkKeepAliveCommand.Checked
	_EnableLog = CheckBoxEnableLog.Checked

	If ComboBoxCodePage.SelectedValue IsNot Nothing Then
		_CodePage = ComboBoxCodePage.SelectedValue
	End If
End Sub

''' <summary>
''' Metodo che carica i valori ricercati nella liste BindigList MyScale
''' </summary>
''' <remarks></remarks>
Private Sub UpdateValues()
	Select CommunicationMode
		' Only the fields of the active transport are written. The other transport's values stay
		' as they were in _Scale.
		Case ComunicationMode.UseCOM
			_Scale.COM_Baudrate = Baudrate
			_Scale.COM_Port = Port
			_Scale.COM_Databits = Databits
			_Scale.COM_Parity = Parity
			_Scale.COM_StopBits = Stopbit
		Case ComunicationMode.UseTCP, ComunicationMode.UseUDP
			_Scale.Socket_IPAddress = IPAddress
			_Scale.Socket_TCPPort = TCPPort
			_Scale.Socket_ProxyAddress = ProxyAddress
			_Scale.Socket_ProxyPort = ProxyPort
			_Scale.Socket_UseProxy = UseProxy
	End Select
	' ClassScale is compared with Is Nothing elsewhere, so it is a reference type. After this line
	' every write below changes _Scale as well.
	_MyScale = _Scale
	_MyScale.CommunicationMode = CommunicationMode
	_MyScale.Address485 = Address485
	_MyScale.CommandTerminator = SendingSuffix
	_MyScale.ReceivingSuffix = ReceivingSuffix
	_MyScale.TimerInterval = TimerInterval
	_MyScale.ConnectionTimeout = ConnectionTimeout

	_MyScale.ExpertMode = ExpertMode
	' With expert mode off, the expert fields other than the command timeout are cleared rather than kept.
	If ExpertMode Then
		_MyScale.ParserXMLFile = ParserXMLFile
		_MyScale.CommunicationCommand = CommunicationCommand
		_MyScale.CommunicationCommandLenght = CommunicationCommandLenght
		_MyScale.CommunicationCommandTimeout = CommunicationCommandTimeout
	Else
		_MyScale.ParserXMLFile = ""
		_MyScale.CommunicationCommand = ""
		_MyScale.CommunicationCommandLenght = ""
		_MyScale.CommunicationCommandTimeout = CommunicationCommandTimeout
	End If

	_MyScale.EnableLog = EnableLog
	_MyScale.CodePage = CodePage
	_MyScale.CommandPrefix = SendingPrefix
	_MyScale.ReceivingPrefix = ReceivingPrefix
	_MyScale.ListenerIPAddress = ListenerLocalIPAddress
	_MyScale.ListenerTCPPort = ListenerLocalTCPPort
	_MyScale.ListenerPendingConnectionQueueLenght = ListenerMaxPendingConnectionQueue
	_MyScale.ListenerUseListener = ListenerUseListener
	_MyScale.OnlyListen = OnlyListen
	_MyScale.UseKeepAliveCommand = UseKeepAliveCommand
	_MyScale.Checksum = Checksum
	_MyScale.UseKernelAPI = UseKernelAPI
End Sub

''' <summary>
''' Metodo di creazione della stringa di test di connessione
''' </summary>
''' <param name="Advanced">modalita avanzata</param>
''' <param name="ReceivingTerminator">sintassi del terminatore dei dati ricevuti</param>
''' <param name="CommandToTest">default 'VER' : codice da inviare </param>
''' <returns>sintassi della stringa del comando</returns>
''' <remarks></remarks>
Private Function FormatCommandToTest(ByVal Advanced As Boolean, ByRef ReceivingTerminator As String, Optional ByVal CommandToTest As String = "VER") As String
	' Builds the address, then the command, then the terminator. With "05", "VER" and a CR suffix
	' the result is "05VER" & vbCr. Blank address text adds no prefix.
	Dim stTestCommand As String = String.Empty

		If TextBox485.Text <> "-1" Then
			stTestCommand = TextBox485.Text
		Else
			stTestCommand = ""
		End If
	If Advanced Then
		stTestCommand = stTestCommand & TextBoxCommunicationCommand.Text
	Else
		stTestCommand = stTestCommand & CommandToTest
	End If
	' ESC, or no selection, appends no terminator.
	If ComboBoxTSuffix.SelectedItem IsNot Nothing Then
		Select Case ComboBoxTSuffix.SelectedItem
			Case "CRLF"
				stTestCommand = stTestCommand & vbCrLf
			Case "LF"
				stTestCommand = stTestCommand & vbLf
			Case "CR"
				stTestCommand = stTestCommand & vbCr
			Case "STX"
				stTestCommand = stTestCommand & Chr(2)
		End Select
	End If

	' ReceivingTerminator is ByRef and is appended to, not replaced. The caller must pass an empty
	' string to get only the terminator.
	If ComboBoxRSuffix.SelectedItem IsNot Nothing Then
		Select Case ComboBoxRSuffix.SelectedItem
			Case "CRLF"
				ReceivingTerminator = ReceivingTerminator & vbCrLf
			Case "LF"
				ReceivingTerminator = ReceivingTerminator & vbLf
			Case "CR"
				ReceivingTerminator = ReceivingTerminator & vbCr
			Case "STX"
				ReceivingTerminator = ReceivingTerminator & Chr(2)
		End Select
	End If

	Return (stTestCommand)
End Function
	''' <summary>
	''' Metodo di test della connessione della bilancia
	''' </summary>
	''' <param name="Advanced"></param>
	''' <remarks>
	''' il metodo inizializza la connessione identificatp come parametro di GotSuccessEvent o GotInsuccessEvent 
	''' un risultato positivo/negativo nella sequenza di check dell'endpoint di comunicazione
	''' </remarks>
	Private Sub TestCommunication(ByVal Advanced As Boolean)
		Dim emulaBoxResult As String = String.Empty

		Dim add As Integer = -1
		' Any address that parses to 0 or more ends the test, so "05" (5) is refused. "-1" or
		' non-numeric text continues.
		If Integer.TryParse(TextBox485.Text, add) Then
			If add > -1 Then
				MsgBox("Not Available for 485 Address", MsgBoxStyle.Exclamation)
				Return
			End If
		End If

		Try
			' Makes sure _MyScale exists, creating a new ClassScale when _Scale is also Nothing.
			If _MyScale Is Nothing Then
				If _Scale Is Nothing Then
					_Scale = New ClassScale
				End If
				_MyScale = _Scale
			End If
			' Refreshes the private fields that the TCP and UDP constructors below read.
			GetParameters()

			If _CommunicationInterface IsNot Nothing Then
				_CommunicationInterface = Nothing
			End If

			' Select Case True takes the first checked radio button. With none checked, no
			' interface is created and neither event is raised.
			Select Case True
				Case RadioButtonCOM.Checked
					' The COM interface is built from the combo texts directly, not from the
					' fields just filled by GetParameters.
					_CommunicationInterface = New ClassCOMCommunication(ComboBoxPorts.Text, _
																			ComboBoxBaud.Text, _
														CType(ComboBoxParity.SelectedItem, IO.Ports.Parity), _
																			ComboBoxData.Text, _
														CType(ComboBoxStop.Text, IO.Ports.StopBits))
				Case RadioButtonTCP.Checked
					_CommunicationInterface = New ClassTCPCommunication(_IPAddress, _
																		_TCPPort, _
																		_UseProxy, _
																		_ProxyAddress, _
																		_ProxyPort)
					' Only the TCP interface receives the connection timeout.
					_CommunicationInterface.ConnectionTimeOut = ConnectionTimeout
				Case RadioButtonUDP.Checked
					_CommunicationInterface = New ClassUDPCommunication(_IPAddress, _TCPPort)
			End Select

			If _CommunicationInterface IsNot Nothing Then
				' Connect fills emulaBoxResult with its message, and that message is passed to
				' GotInsuccess on failure.
				If _CommunicationInterface.Connect(emulaBoxResult) Then
					RaiseEvent GotSuccess()
				Else
					RaiseEvent GotInsuccess(emulaBoxResult)
				End If
			End If
		Catch ex As Exception
			' Exceptions are reported through the same GotInsuccess event, carrying the exception
			' message.
			RaiseEvent GotInsuccess(ex.Message)
		Finally
			' Whatever the outcome, an interface left Connected is disconnected so the test holds
			' no connection open. A failed disconnect is only written to Debug output, and
			' exceptions from it are swallowed.
			If _CommunicationInterface IsNot Nothing Then
				If _CommunicationInterface.CommunicationStatus = CommunicationStatus.Connected Then
					Dim test As String = String.Empty
					Try
						If Not _CommunicationInterface.Disconnect(test) Then
							Debug.WriteLine(test)
						End If
					Catch ex As Exception

					End Try
				End If
			End If
		End Try

	End Sub

#End Region

End Class

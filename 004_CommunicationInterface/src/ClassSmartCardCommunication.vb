Imports System.IO.Ports
Imports System.Text
''' <summary>
''' Talks to the first reader found and returns the card's memory as text once per insertion. After
''' that, Read returns an empty string until the card is removed and a card is connected again.
''' </summary>
Public Class ClassSmartCardCommunication
	Implements InterfaceReader

#Region " Private members "

	''' <summary>
	''' Reader connection status.
	''' </summary>
	Private _Status As ClassScale.CommunicationStatus = ClassScale.CommunicationStatus.Disconnected

	Private mCard As SmartCard

	''' <summary>
	''' Last string received from reader.
	''' </summary>
	Private _Last_Rx As String = String.Empty

	''' <summary>
	''' Can read card.
	''' </summary>
	Private _CanGo As Boolean = True

#End Region

#Region " Public members "
	''' <summary>
	''' Reader connection status.
	''' </summary>
	Public ReadOnly Property CommunicationStatus() As ClassScale.CommunicationStatus _
	Implements InterfaceReader.CommunicationStatus
		Get
			Return _Status
		End Get
	End Property

#End Region

#Region " Public events "

	''' <summary>
	''' Event fired when connected to a reader.
	''' </summary>
	Public Event GotConnection(ByVal _Reader As InterfaceReader) Implements InterfaceReader.GotConnection

	''' <summary>
	''' Event fired when [cant connect]
	''' </summary>
	Public Event GotConnectionError(ByVal _Reader As InterfaceReader, ByVal _ErrMsg As String) _
	Implements InterfaceReader.GotConnectionError

	''' <summary>
	''' Event fired when the program reads data from the source.
	''' </summary>
	Public Event GotData(ByVal _Reader As InterfaceReader, ByVal BytesReaded() As Byte) Implements InterfaceReader.GotData

	''' <summary>
	''' Event fired when disconnected from a reader.
	''' </summary>
	Public Event GotDisconnection(ByVal _Reader As InterfaceReader) Implements InterfaceReader.GotDisconnection

#End Region

#Region " Public methods "
	''' <summary>
	''' Connects to the reader.
	''' </summary>
	''' <returns>Ok/Error</returns>
	Public Function Connect(ByRef _ErrMsg As String) As Boolean Implements InterfaceReader.Connect
		Dim _Connected As Boolean = False

		If SmartCard.InitializeReaders() Then

			If SmartCard.iNumReaders > 0 Then
				' Always the first reader, index 0, even when more readers are found.
				mCard = New SmartCard(0)
				_Status = ClassScale.CommunicationStatus.Connected
				_Connected = True
			End If

		End If

		If (_Connected) Then
			RaiseEvent GotConnection(Me)
		Else
			' Raised when InitializeReaders fails or no reader is found; _ErrMsg is passed on
			' exactly as the caller supplied it.
			RaiseEvent GotConnectionError(Me, _ErrMsg)
		End If

		Return _Connected
	End Function

	''' <summary>
	''' Disconnects from the reader.
	''' </summary>
	''' <returns>Ok/Error</returns>
	Public Function Disconnect(ByRef _ErrMsg As String) As Boolean Implements InterfaceReader.Disconnect
		' Stays True, so Disconnect always returns True and raises GotDisconnection, even when
		' nothing was connected.
		Dim _Ret As Boolean = True

		If (_Status = ClassScale.CommunicationStatus.Connected) Then

			If mCard IsNot Nothing Then
				If mCard.Connected Then
					mCard.DisconnectCard()
				End If
			End If

			_Status = ClassScale.CommunicationStatus.Disconnected
		End If

		If (_Ret) Then
			RaiseEvent GotDisconnection(Me)
		End If

		Return _Ret
	End Function

	''' <summary>
	''' Read from reader.
	''' </summary>
	Public Function Read() As String Implements InterfaceReader.Read

		' _CanGo is set to False only after a successful read, which needs mCard to exist. It is
		' reset only when CheckConnection reports no card, so a card left inserted is never read
		' twice.
		If Not _CanGo Then
			If Not mCard.CheckConnection() Then
				_CanGo = True
			End If
		End If

		Dim res As String = String.Empty

		If (_Status = ClassScale.CommunicationStatus.Connected And _CanGo) Then

			If mCard.CheckConnection() Then
				If mCard.Connected Then
					_CanGo = False
					' ASCII decoding turns every byte above 127 into "?".
					res = System.Text.Encoding.ASCII.GetString(mCard.MainMemory)
				End If
			Else
				' This call still returns an empty string; the card connected here is read on a
				' later call.
				mCard.ConnectCard(0)
			End If

		End If

		Return res

	End Function

#End Region

End Class

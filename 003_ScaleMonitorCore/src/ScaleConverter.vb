''' <summary>
''' Builds a communication device from a configured scale, choosing serial, TCP client or TCP server
''' transmission parameters from its communication mode and encoding its command terminator.
''' </summary>
Public Module ScaleConverter
    ''' <summary>
    ''' A Nothing scale yields an unnamed device created without transmission parameters.
    ''' </summary>
    Public Function ConvertToDevice(scale As CommunicationInterface.ClassScale) As Communication.Device
        Dim out As New Communication.Device("")

        If scale IsNot Nothing Then
            'preparo i parametri della trasmissione a sec del communication mode
            Dim tParams As Communication.Transmission.TransmissionParams = Nothing
            ' A mode not listed here leaves the parameters Nothing when the device is created.
            Select Case scale.CommunicationMode
                Case CommunicationInterface.ClassScale.ComunicationMode.ASTM_SERIAL_PORT

                    tParams = New Communication.Transmission.TransmissionParams(scale.COM_Port, scale.COM_Baudrate, scale.COM_Parity, scale.COM_Databits, scale.COM_StopBits)
                Case CommunicationInterface.ClassScale.ComunicationMode.ASTM_SOCKET_CLIENT
                    tParams = New Communication.Transmission.TransmissionParams(scale.Socket_IPAddress, Convert.ToInt32(scale.Socket_TCPPort), Communication.Enums.eTransmissionType.TCPClient)
                Case CommunicationInterface.ClassScale.ComunicationMode.ASTM_SOCKET_SERVER
                    tParams = New Communication.Transmission.TransmissionParams(scale.Socket_IPAddress, Convert.ToInt32(scale.Socket_TCPPort), Communication.Enums.eTransmissionType.TCPServer)
            End Select

            out = New Communication.Device("", tParams)
            ' The terminator text is converted to bytes with code page 850.
            out.Transmission.Terminator = System.Text.Encoding.GetEncoding(850).GetBytes(scale.CommandTerminator)
        End If

        Return out
    End Function

End Module

/*
 * Plain set of public fields describing one connection, grouped for serial, network and named pipe
 * transports, with Type saying which group applies. Each constructor sets Type and only the fields
 * of its own group. Every other field keeps its initializer, so the serial defaults are 9600 baud,
 * 8 data bits, no parity and one stop bit.
 */
using System;

using Communication;
using System.Net;
using System.IO.Ports;


namespace Communication.Transmission
{
    public class TransmissionParams
    {
        /// <summary>
        /// Stays Unknown unless a constructor or the caller sets it; the parameterless constructor
        /// leaves it that way.
        /// </summary>
        public Communication.Enums.eTransmissionType Type = Communication.Enums.eTransmissionType.Unknown;
        //SERIAL
        public string COM_Port = string.Empty;
        public int COM_Baudrate = 9600;
        public Parity COM_Parity = Parity.None;
        public int COM_Databits = 8;
        public StopBits COM_Stopbits = StopBits.One;

        /// <summary>
        /// No constructor sets this; callers assign it directly.
        /// </summary>
        public bool USB_Serial = false;

        //TCPIP
        public IPAddress Network_Address = IPAddress.None;
        public int Network_Port = 0;
        public bool Network_Server = false;
        /// <summary>
        /// Defaults to 8192 bytes, and no constructor changes it.
        /// </summary>
        public int Network_Send_PacketSize = 8192;


        //PIPE
        public string PIPE_Name = string.Empty;
        public bool PIPE_Server = false;



        public TransmissionParams()
        {
        }
        public TransmissionParams(string serialPort)
        {
            this.Type = Enums.eTransmissionType.Serial_COM;
            this.COM_Port = serialPort;
        }
        public TransmissionParams(string serialPort, int baudrate)
        {
            this.Type = Enums.eTransmissionType.Serial_COM;
            this.COM_Port = serialPort;
            this.COM_Baudrate = baudrate;
        }
        public TransmissionParams(string serialPort, int baudrate, Parity parity, int databits, StopBits stopbits)
        {
            this.Type = Enums.eTransmissionType.Serial_COM;
            this.COM_Port = serialPort;
            this.COM_Baudrate = baudrate;
            this.COM_Parity = parity;
            this.COM_Databits = databits;
            this.COM_Stopbits = stopbits;
        }

        /// <summary>
        /// The caller chooses the type. IPAddress.Parse throws FormatException for text that is not
        /// an IP address, and Network_Server stays false.
        /// </summary>
        public TransmissionParams(string ipAddress, int port, Enums.eTransmissionType type)
        {
            this.Type = type;
            this.Network_Address = IPAddress.Parse(ipAddress);
            this.Network_Port = port;
        }
        /// <summary>
        /// Always sets the type to UDP, and udpServer goes to Network_Server.
        /// </summary>
        public TransmissionParams(string ipAddress, int port, bool udpServer)
        {
            this.Type = Enums.eTransmissionType.UDP;
            this.Network_Address = IPAddress.Parse(ipAddress);
            this.Network_Port = port;
            this.Network_Server = udpServer;
        }

        /// <summary>
        /// Sets up a named pipe connection, with serverMode stored in PIPE_Server.
        /// </summary>
        public TransmissionParams(string pipeName, bool serverMode)
        {
            this.Type = Enums.eTransmissionType.PIPE;
            this.PIPE_Name = pipeName;
            this.PIPE_Server = serverMode;
        }
    }
}

Imports System.IO.Ports

''' <summary>
''' A serial port chosen by its number (COMn on Windows, /dev/ttyS(n-1) elsewhere), read in blocks
''' into InputStream. ClassAPISerialPort drives it.
''' </summary>
Public Class ClassAPIRS232

    Public Enum DataParity
        Parity_None = IO.Ports.Parity.None
        Parity_Odd = IO.Ports.Parity.Odd
        Parity_Even = IO.Ports.Parity.Even
        Parity_Mark = IO.Ports.Parity.Mark
        Parity_Space = IO.Ports.Parity.Space
    End Enum

    Public Enum DataStopBit
        StopBit_1 = IO.Ports.StopBits.One
        StopBit_2 = IO.Ports.StopBits.Two
    End Enum

    Private _Serial As SerialPort = Nothing

    Public Property Port As Integer = 1
    Public Property BaudRate As Integer = 9600
    Public Property DataBit As Integer = 8
    Public Property Parity As DataParity = DataParity.Parity_None
    Public Property StopBit As DataStopBit = DataStopBit.StopBit_1
    Public Property BufferSize As Integer = 512
    ''' <summary> Read timeout in ms. </summary>
    Public Property Timeout As Integer = 500

    ''' <summary> The bytes of the last Read. </summary>
    Public ReadOnly Property InputStream As Byte() = New Byte() {}

    Public ReadOnly Property Description As String
        Get
            Return String.Format("{0} {1},{2},{3},{4}", PortName, BaudRate, Parity, DataBit, StopBit)
        End Get
    End Property

    Public ReadOnly Property IsOpen As Boolean
        Get
            Return _Serial IsNot Nothing AndAlso _Serial.IsOpen
        End Get
    End Property

    Private ReadOnly Property PortName As String
        Get
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then Return "COM" & Port
            Return "/dev/ttyS" & (Port - 1)
        End Get
    End Property

    Public Sub Open()
        _Serial = New SerialPort(PortName, BaudRate, CType(Parity, IO.Ports.Parity), DataBit, CType(StopBit, StopBits))
        _Serial.ReadBufferSize = Math.Max(BufferSize, 4096)
        _Serial.Open()
    End Sub

    Public Sub Close()
        If _Serial IsNot Nothing Then _Serial.Close()
        _Serial = Nothing
    End Sub

    Public Sub SetBaudRate(value As Integer)
        BaudRate = value
        If IsOpen Then _Serial.BaudRate = value
    End Sub

    ''' <summary> Reads what arrives within Timeout, at most count bytes, into InputStream; returns how many. </summary>
    Public Function Read(count As Integer) As Integer
        Dim buffer(count - 1) As Byte
        Dim n As Integer = 0
        Try
            _Serial.ReadTimeout = Timeout
            n = _Serial.Read(buffer, 0, count)
        Catch ex As TimeoutException
            n = 0
        End Try
        ReDim Preserve buffer(Math.Max(n, 0) - 1)
        _InputStream = buffer
        Return n
    End Function

    Public Sub Write(data As Byte())
        _Serial.WriteTimeout = Timeout
        _Serial.Write(data, 0, data.Length)
    End Sub

End Class

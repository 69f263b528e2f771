Imports System.IO.Ports

Partial Public Class UCCommunication

#Region "Settings"

    Public Property CommunicationMode() As ClassScale.ComunicationMode
        Get
            Return _Mode
        End Get
        Set(ByVal value As ClassScale.ComunicationMode)
            _Mode = value
        End Set
    End Property

    Public Property Port() As String
        Get
            Return _Port
        End Get
        Set(ByVal value As String)
            _Port = value
        End Set
    End Property

    Public Property Parity() As Parity
        Get
            Return _Parity
        End Get
        Set(ByVal value As Parity)
            _Parity = value
        End Set
    End Property

    Public Property Baudrate() As Integer
        Get
            Return _Baudrate
        End Get
        Set(ByVal value As Integer)
            _Baudrate = value
        End Set
    End Property

    Public Property Databits() As Integer
        Get
            Return _Databits
        End Get
        Set(ByVal value As Integer)
            _Databits = value
        End Set
    End Property

    Public Property Stopbit() As Integer
        Get
            Return _Stopbits
        End Get
        Set(ByVal value As Integer)
            _Stopbits = value
        End Set
    End Property

    Public Property UseKernelAPI() As Boolean
        Get
            Return _UseAPI
        End Get
        Set(ByVal value As Boolean)
            _UseAPI = value
        End Set
    End Property

    Public Property IPAddress() As String
        Get
            Return _IPAddress
        End Get
        Set(ByVal value As String)
            _IPAddress = value
        End Set
    End Property

    Public Property TCPPort() As String
        Get
            Return _TCPPort
        End Get
        Set(ByVal value As String)
            _TCPPort = value
        End Set
    End Property

    Public Property UseProxy() As Boolean
        Get
            Return _UseProxy
        End Get
        Set(ByVal value As Boolean)
            _UseProxy = value
        End Set
    End Property

    Public Property ProxyAddress() As String
        Get
            Return _ProxyAddress
        End Get
        Set(ByVal value As String)
            _ProxyAddress = value
        End Set
    End Property

    Public Property ProxyPort() As String
        Get
            Return _ProxyPort
        End Get
        Set(ByVal value As String)
            _ProxyPort = value
        End Set
    End Property

    Public Property TimerInterval() As Integer
        Get
            Return _TimerInterval
        End Get
        Set(ByVal value As Integer)
            _TimerInterval = value
        End Set
    End Property

    Public Property ConnectionTimeout() As Integer
        Get
            Return _ConnectionTimeout
        End Get
        Set(ByVal value As Integer)
            _ConnectionTimeout = value
        End Set
    End Property

    Public Property Address485() As String
        Get
            Return _Address485
        End Get
        Set(ByVal value As String)
            _Address485 = value
        End Set
    End Property

    Public Property SendingSuffix() As String
        Get
            Return _SendingSuffix
        End Get
        Set(ByVal value As String)
            _SendingSuffix = value
        End Set
    End Property

    Public Property ReceivingSuffix() As String
        Get
            Return _ReceivingSuffix
        End Get
        Set(ByVal value As String)
            _ReceivingSuffix = value
        End Set
    End Property

    Public Property SendingPrefix() As String
        Get
            Return _SendingPrefix
        End Get
        Set(ByVal value As String)
            _SendingPrefix = value
        End Set
    End Property

    Public Property ReceivingPrefix() As String
        Get
            Return _ReceivingPrefix
        End Get
        Set(ByVal value As String)
            _ReceivingPrefix = value
        End Set
    End Property

    Public Property ListenerLocalIPAddress() As String
        Get
            Return _LocalIPAddress
        End Get
        Set(ByVal value As String)
            _LocalIPAddress = value
        End Set
    End Property

    Public Property ListenerLocalTCPPort() As Integer
        Get
            Return _LocalTCPPort
        End Get
        Set(ByVal value As Integer)
            _LocalTCPPort = value
        End Set
    End Property

    Public Property ListenerMaxPendingConnectionQueue() As Integer
        Get
            Return _MaxPendingConnectionQueue
        End Get
        Set(ByVal value As Integer)
            _MaxPendingConnectionQueue = value
        End Set
    End Property

    Public Property ListenerUseListener() As Boolean
        Get
            Return _UseListener
        End Get
        Set(ByVal value As Boolean)
            _UseListener = value
        End Set
    End Property

    Public Property OnlyListen() As Boolean
        Get
            Return _OnlyListen
        End Get
        Set(ByVal value As Boolean)
            _OnlyListen = value
        End Set
    End Property

    Public Property UseKeepAliveCommand() As Boolean
        Get
            Return _UseKeepAliveCommand
        End Get
        Set(ByVal value As Boolean)
            _UseKeepAliveCommand = value
        End Set
    End Property

    Public Property ExpertMode() As Boolean
        Get
            Return _ExpertMode
        End Get
        Set(ByVal value As Boolean)
            _ExpertMode = value
        End Set
    End Property

    Public Property ParserXMLFile() As String
        Get
            Return _ParserXMLFile
        End Get
        Set(ByVal value As String)
            _ParserXMLFile = value
        End Set
    End Property

    Public Property CommunicationCommand() As String
        Get
            Return _CommunicationCommand
        End Get
        Set(ByVal value As String)
            _CommunicationCommand = value
        End Set
    End Property

    Public Property CommunicationCommandLenght() As String
        Get
            Return _CommunicationCommandLenght
        End Get
        Set(ByVal value As String)
            _CommunicationCommandLenght = value
        End Set
    End Property

    Public Property CommunicationCommandTimeout() As String
        Get
            Return _CommunicationCommandTimeout
        End Get
        Set(ByVal value As String)
            _CommunicationCommandTimeout = value
        End Set
    End Property

    Public Property EnableLog() As Boolean
        Get
            Return _EnableLog
        End Get
        Set(ByVal value As Boolean)
            _EnableLog = value
        End Set
    End Property

    Public Property CodePage() As Integer
        Get
            Return _CodePage
        End Get
        Set(ByVal value As Integer)
            _CodePage = value
        End Set
    End Property

    Public Property Checksum() As Boolean
        Get
            Return _Checksum
        End Get
        Set(ByVal value As Boolean)
            _Checksum = value
        End Set
    End Property

#End Region
    ''' <summary> The scale whose settings the panel shows and saves. </summary>
    Public Property Scale() As ClassScale
        Get
            Return _Scale
        End Get
        Set(ByVal value As ClassScale)
            _Scale = value
            _MyScale = value
            ReloadScale()
        End Set
    End Property

    ''' <summary>
    ''' Checks the panel's settings, writes them into the scale and saves the scale's file (the path
    ''' given to the constructor). False when a setting is wrong.
    ''' </summary>
    Public Function SaveConfiguration() As Boolean
        If Not ValidateSettings() Then Return False
        If _Scale Is Nothing Then _Scale = New ClassScale
        UpdateValues()
        _Scale.SaveScaleConfiguration(_SerializableConfigurationFilePath)
        Return True
    End Function

End Class

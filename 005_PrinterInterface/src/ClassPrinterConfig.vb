''' <summary>
''' Holds one printer's settings as plain values: speed, density, print direction, peel and cutter
''' switches, transfer mode, X and Y offsets and model. Every property just reads or writes its
''' backing field, with no range checks and no events, so callers must validate values themselves.
''' The Serializable attribute lets the whole object be saved and restored through .NET
''' serialization, and every field it carries is a number, a Boolean or an enumeration value.
''' </summary>
<Serializable()> Public Class ClassPrinterConfig
    ''' <summary>
    ''' Speed, density and both offsets start at zero and accept any Integer, including negatives,
    ''' because their setters store values unchanged.
    ''' </summary>
    Private m_PrintSpeed As Integer = 0
    Private m_Density As Integer = 0
    ''' <summary>
    ''' A new configuration starts printing Up, with peel and cutter off and DIRECT transfer.
    ''' </summary>
    Private m_Direction As ClassPrinterInterface.ePrintDirection = ClassPrinterInterface.ePrintDirection.Up
    Private m_UsePeel As Boolean = False
    Private m_UseCutter As Boolean = False
    Private m_TransferMode As ClassPrinterInterface.eTransferModes = ClassPrinterInterface.eTransferModes.DIRECT
    Private m_X_OFFSET As Integer = 0
    Private m_Y_OFFSET As Integer = 0
    ''' <summary>
    ''' Model starts at None; LabelText builds no font rows for None, so its font lookups fall back
    ''' to their defaults.
    ''' </summary>
    Private m_Model As ClassPrinterInterface.ePrinterModel = ClassPrinterInterface.ePrinterModel.None

    Public Property PrintSpeed() As Integer
        Get
            Return m_PrintSpeed
        End Get
        Set(ByVal Value As Integer)
            m_PrintSpeed = Value
        End Set
    End Property

    Public Property Density() As Integer
        Get
            Return m_Density
        End Get
        Set(ByVal Value As Integer)
            m_Density = Value
        End Set
    End Property

    Public Property Direction() As ClassPrinterInterface.ePrintDirection
        Get
            Return m_Direction
        End Get
        Set(ByVal Value As ClassPrinterInterface.ePrintDirection)
            m_Direction = Value
        End Set
    End Property

    Public Property UsePeel() As Boolean
        Get
            Return m_UsePeel
        End Get
        Set(ByVal Value As Boolean)
            m_UsePeel = Value
        End Set
    End Property

    Public Property UseCutter() As Boolean
        Get
            Return m_UseCutter
        End Get
        Set(ByVal Value As Boolean)
            m_UseCutter = Value
        End Set
    End Property

    Public Property TransferMode() As ClassPrinterInterface.eTransferModes
        Get
            Return m_TransferMode
        End Get
        Set(ByVal Value As ClassPrinterInterface.eTransferModes)
            m_TransferMode = Value
        End Set
    End Property

    Public Property X_OFFSET() As Integer
        Get
            Return m_X_OFFSET
        End Get
        Set(ByVal Value As Integer)
            m_X_OFFSET = Value
        End Set
    End Property

    Public Property Y_OFFSET() As Integer
        Get
            Return m_Y_OFFSET
        End Get
        Set(ByVal Value As Integer)
            m_Y_OFFSET = Value
        End Set
    End Property

    Public Property Model() As ClassPrinterInterface.ePrinterModel
        Get
            Return m_Model
        End Get
        Set(ByVal Value As ClassPrinterInterface.ePrinterModel)
            m_Model = Value
        End Set
    End Property
End Class

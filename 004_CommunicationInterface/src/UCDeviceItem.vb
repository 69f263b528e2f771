' Shows one selectable device entry, an icon and a description built from an sInfo record, and
' reports when the user selects it. The constructor stores the record, picks the COM or Ethernet
' image and hooks every child control's Click to the item's own handler, so a click anywhere
' selects the item. Setting Checked repaints it in selected or plain colours; a click on an
' unchecked item sets Checked and raises ClickToCheck, while a click on a checked one does
' nothing.
Partial Public Class UCDeviceItem

    ''' <summary>
    ''' Plain record of connection settings; the constructor copies each argument unchanged into its
    ''' matching field.
    ''' </summary>
    Public Class sInfo
        Public Description As String
        Public Type As eDeviceType
        Public COM As String
        Public Baudrate As Integer
        Public DataBit As Integer
        Public Parita As Integer
        Public StopBit As Integer
        Public IP As String
        Public TCPPort As String
        Public IsUDP As Boolean

        Public Sub New(ByVal _description As String,
                       ByVal _type As eDeviceType,
                       ByVal _com As String,
                       ByVal _baudrate As Integer,
                       ByVal _databit As Integer,
                       ByVal _parita As Integer,
                       ByVal _stopbit As Integer,
                       ByVal _ip As String,
                       ByVal _tcpport As String,
                       ByVal _isUdp As Boolean)
            Description = _description
            Type = _type
            COM = _com
            Baudrate = _baudrate
            DataBit = _databit
            Parita = _parita
            StopBit = _stopbit
            IP = _ip
            TCPPort = _tcpport
            IsUDP = _isUdp
        End Sub

    End Class

    Public Enum eDeviceType
        COM
        Ehternet
    End Enum

    Private _Checked As Boolean = False
    Private _Device As sInfo = Nothing

    ReadOnly Property Device() As sInfo
        Get
            Return _Device
        End Get
    End Property
    Property Checked() As Boolean
        Get
            Return _Checked
        End Get
        Set(ByVal value As Boolean)
            _Checked = value
            RefreshItem()
        End Set
    End Property
    Sub New(ByVal DeviceInfo As sInfo)
        Me.InitializeComponent()
        ' GetNextControl with forward True walks the child controls in tab order, descending into
        ' containers, so nested labels and images forward their clicks as well.
        Dim c As Control = Me.GetNextControl(Me, True)
        Do While c IsNot Nothing
            AddHandler c.Click, AddressOf Me.UCDeviceItem_Click
            c = Me.GetNextControl(c, True)
        Loop
        _Device = DeviceInfo
        Me.lblDescription.Text = _Device.Description
        ' A Type outside the two enum values leaves the image unset.
        Select Case _Device.Type
            Case UCDeviceItem.eDeviceType.Ehternet
                Me.imgDevice.Image = My.Resources.ETH
            Case UCDeviceItem.eDeviceType.COM
                Me.imgDevice.Image = My.Resources.COM
        End Select
    End Sub
    Private Sub RefreshItem()
        If _Checked Then
            Me.BackColor = Color.DodgerBlue
            Me.lblDescription.ForeColor = Color.White
        Else
            Me.BackColor = Color.White
            Me.lblDescription.ForeColor = Color.Black
        End If
    End Sub

    Public Event ClickToCheck(ByVal sender As UCDeviceItem)

    ''' <summary>
    ''' This handler only ever checks the item; unchecking happens only when Checked is set to False
    ''' from outside.
    ''' </summary>
    Private Sub UCDeviceItem_Click(sender As Object,
                                   e As System.EventArgs) Handles Me.Click
        If _Checked Then Return
        Me.Checked = True
        RaiseEvent ClickToCheck(Me)
    End Sub

End Class

' A Windows Forms dialog that looks for devices over Ethernet and on every serial port and lists
' each one whose reply to a VER command passes the checks. Loading the form or clicking search
' starts two worker threads: an Ethernet discovery and a COM scan. Replies arrive on those threads
' and go to the UI through AddItem. A new COM scan waits for any COM scan still running, and the
' shared _TryStopSearchCOM flag asks that older scan to quit. Choosing a device copies its
' settings into the scale passed to the constructor and closes the dialog with OK.
Imports System.Drawing.Drawing2D
Imports System.IO.Ports
Imports System.Threading
Imports LanguageInterface

Public Class FormAutomaticSearch

#Region "Var"
    ''' <summary>
    ''' StartEthSearch creates a new instance on every search, and the WithEvents binding moves the
    ''' sd_ handlers below onto that new instance.
    ''' </summary>
    Private WithEvents sd As EthSearchDevice = Nothing
    ''' <summary>
    ''' This is the current COM scan thread. A finishing scan sets it to Nothing only while it still
    ''' refers to that same thread.
    ''' </summary>
    Private thrSearchCOM As Thread = Nothing
    ''' <summary>
    ''' Holds the ports that have already answered in the running scan, so later baud and framing
    ''' combinations skip them.
    ''' </summary>
    Private _ListCOMUsed As List(Of String) = Nothing
    Private _SelectedDevice As UCDeviceItem.sInfo = Nothing
    Private _Scale As ClassScale = Nothing
    ''' <summary>
    ''' SearchCOM checks this before every port attempt. StopSearch or a restarted search sets it,
    ''' and it is cleared once the old scan has ended.
    ''' </summary>
    Private _TryStopSearchCOM As Boolean = False
    Public LanguageSearching As String = Languages.SelectedLanguage.GetValue("CMM0074", "Searching...")
    Public LanguageSearchFinish As String = Languages.SelectedLanguage.GetValue("CMM0075", "I've found these devices:")
#End Region

#Region "Get Property"
    Public ReadOnly Property GetSelectedDevice As UCDeviceItem.sInfo
        Get
            Return _SelectedDevice
        End Get
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The scale is kept and changed in place when a device is selected.
    ''' </summary>
    Public Sub New(ByRef Scale As ClassScale)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _Scale = Scale
    End Sub
#End Region

#Region "Private Function"
    Private Sub StartSearch()
        Dim thrETH As New Thread(AddressOf StartEthSearch)
        thrETH.Start()

        Dim prevCOM As Thread = thrSearchCOM
        ' If a scan is still alive, it is told to stop and handed to the new thread, which joins
        ' it first. Two scans therefore never open ports at the same time.
        If prevCOM IsNot Nothing AndAlso prevCOM.IsAlive Then
            _TryStopSearchCOM = True
        Else
            prevCOM = Nothing
        End If
        thrSearchCOM = New Thread(AddressOf SearchCOMAfter)
        thrSearchCOM.Start(prevCOM)
        ' Search stays disabled until the Ethernet search reports completion. Select stays
        ' disabled until the user checks an item.
        lblTitle.Text = LanguageSearching
        imgLoading.Visible = True
        flpDevices.Controls.Clear()
        btnSearch.Enabled = False
        btnSelect.Enabled = False
        flpDevices.Invalidate()
    End Sub

    Private Sub StopSearch()
        If sd IsNot Nothing Then
            sd.StopSearch()
        End If
        If _TryStopSearchCOM = False Then
            _TryStopSearchCOM = True
        End If
    End Sub

    Private Delegate Sub AddItem_delegate(_device As UCDeviceItem.sInfo)
    Private Sub AddItem(_device As UCDeviceItem.sInfo)
        ' Worker threads call this method, and Invoke runs it again on the UI thread. Any
        ' exception from Invoke, such as one raised after the form has gone, is swallowed.
        If flpDevices.InvokeRequired Then
            Try
                Dim d As New AddItem_delegate(AddressOf AddItem)
                flpDevices.Invoke(d, New Object() {_device})
                flpDevices.Invalidate()
            Catch ex As Exception

            End Try
        Else
            Dim tmp As New UCDeviceItem(_device)
            flpDevices.Controls.Add(tmp)
            ' Fits the item inside the panel, leaving an 8 pixel margin and room for the vertical
            ' scroll bar.
            tmp.Width = flpDevices.Width - 8 - SystemInformation.VerticalScrollBarWidth
            ' Clicking an item runs ManageSelection, which keeps at most one item checked.
            AddHandler tmp.ClickToCheck, AddressOf ManageSelection
            flpDevices.Invalidate()
        End If
    End Sub

    Private Sub StartEthSearch()
        sd = New EthSearchDevice()
        ' Allows the discovery up to 60 seconds, and it is not limited to any one device type.
        sd.TimeoutSeconds = 60
        sd.StartSearch(EthSearchDevice.eDeviceType.Unknown)
    End Sub

    ''' <summary>
    ''' The argument is an Object because a parameterized Thread.Start passes one.
    ''' </summary>
    Private Sub SearchCOMAfter(previous As Object)
        Dim prev As Thread = TryCast(previous, Thread)
        If prev IsNot Nothing Then
            prev.Join()
            ' Clears the stop request meant for the old scan, so this scan does not abort at its
            ' first port.
            _TryStopSearchCOM = False
        End If
        SearchCOM()
    End Sub

    Private Sub SearchCOM()
        _ListCOMUsed = New List(Of String)
        Try
            ' The nesting order is baud, then parity, then data bits, then stop bits, then port.
            ' Each port is tried with 8×5×2×2 = 160 settings in total. For example, a port
            ' answering at 9600/None/8/One is found in the first pass and then skipped.
            Dim ListBaudrate As Integer() = {9600, 115200, 38400, 19200, 57600, 4800, 2400, 1200}
            For Each Bd As Integer In ListBaudrate

                ' Holds Parity enum values stored as integers, which the For Each converts back.
                Dim ListParity As Integer() = {Parity.None, Parity.Even, Parity.Mark, Parity.Odd, Parity.Space}
                For Each Par As Parity In ListParity

                    Dim ListDataBits As Integer() = {8, 7}
                    For Each db As Integer In ListDataBits

                        Dim ListStopBits As Integer() = {StopBits.One, StopBits.Two}
                        For Each sb As Integer In ListStopBits

                            For Each s As String In My.Computer.Ports.SerialPortNames

                                If _TryStopSearchCOM Then
                                    ' Leaves every nested loop at once. The empty Catch below
                                    ' absorbs this exception along with any connection error.
                                    Throw New Exception("Stopped")
                                End If

                                If _ListCOMUsed Is Nothing Then _ListCOMUsed = New List(Of String)
                                If Not _ListCOMUsed.Contains(s) Then
                                    ' Each attempt opens a fresh connection and closes it
                                    ' afterwards, whatever the reply.
                                    Dim c As New ClassCOMCommunication(s, Bd, Par, db, sb)
                                    c.Connect("")
                                    Dim tmpVER As String = SendVER(c)
                                    ' The reply must be non-empty and must not contain "ERR".
                                    If Not String.IsNullOrEmpty(tmpVER) And Not tmpVER.Contains("ERR") Then
                                        AddItem(New UCDeviceItem.sInfo(s & " - " & tmpVER, UCDeviceItem.eDeviceType.COM, s, Bd, db, Par, sb, "", "", False))
                                        _ListCOMUsed.Add(s)
                                    End If
                                    c.Disconnect("")
                                    c = Nothing
                                End If

                            Next

                        Next

                    Next

                Next

            Next
        Catch ex As Exception

        Finally
            ' Runs on normal end, stop and error alike.
            _TryStopSearchCOM = False
            _ListCOMUsed = Nothing
            ' When a newer scan has replaced this one, thrSearchCOM already points to the new
            ' thread and is left alone.
            If thrSearchCOM Is Thread.CurrentThread Then thrSearchCOM = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns an empty string unless the port is connected. It writes VER with CRLF and then reads
    ''' up to four times, 100 ms apart, stopping at CRLF. Replies that do not start with VER are
    ''' returned as read.
    ''' </summary>
    Private Function SendVER(int As InterfacePort) As String
        Dim ret As String = String.Empty

        If int.CommunicationStatus = ClassScale.CommunicationStatus.Connected Then
            int.Write("VER" & vbCrLf)
            For k = 1 To 4
                Thread.Sleep(100)
                ret &= int.Read
                If ret.EndsWith(vbCrLf) Then Exit For
            Next

            ' Example: "VER,1,ABC 2.0" + CRLF loses the CRLF and keeps the text after the last
            ' comma, giving "ABC 2.0". With no comma, LastIndexOf gives -1 + 1 = 0, so the whole
            ' trimmed reply is kept.
            If ret.ToUpper.TrimStart().StartsWith("VER") Then
                Try
                    If ret.EndsWith(vbCrLf) Then
                        ret = ret.Substring(0, ret.Length - 2)
                    End If
                    ret = ret.Substring(ret.LastIndexOf(",") + 1).Trim()
                Catch ex As Exception

                End Try
            End If
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Unchecks every item except the clicked one and enables Select.
    ''' </summary>
    Private Sub ManageSelection(Selected As UCDeviceItem)
        For Each uc As UCDeviceItem In flpDevices.Controls
            If uc.Equals(Selected) Then
                btnSelect.Enabled = True
            Else
                uc.Checked = False
            End If
        Next
    End Sub
#End Region

#Region "Events"

    Private Sub FormAutomaticSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Languages.SelectedLanguage.CercaControlli(Me)
        StartSearch()
    End Sub

    Private Sub FormAutomaticSearch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        StopSearch()
    End Sub

    Private Sub FormAutomaticSearch_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        e.Graphics.DrawLine(Pens.LightGray, flpDevices.Left, flpDevices.Top - 15, flpDevices.Left + flpDevices.Width, flpDevices.Top - 15)
        e.Graphics.DrawLine(Pens.LightGray, flpDevices.Left, flpDevices.Top + flpDevices.Height + 10, flpDevices.Left + flpDevices.Width, flpDevices.Top + flpDevices.Height + 10)
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        StartSearch()
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        Dim IsSelected As Boolean = False
        ' Takes the first checked item. ManageSelection normally keeps only one item checked.
        For Each uc As UCDeviceItem In flpDevices.Controls
            If uc.Checked Then
                IsSelected = True
                _SelectedDevice = uc.Device
                Exit For
            End If
        Next

        If IsSelected Then
            Select Case _SelectedDevice.Type
                Case UCDeviceItem.eDeviceType.COM
                    _Scale.CommunicationMode = ClassScale.ComunicationMode.UseCOM
                Case UCDeviceItem.eDeviceType.Ehternet
                    If _SelectedDevice.IsUDP Then
                        _Scale.CommunicationMode = ClassScale.ComunicationMode.UseUDP
                    Else
                        _Scale.CommunicationMode = ClassScale.ComunicationMode.UseTCP
                    End If
            End Select

            _Scale.Description = _SelectedDevice.Description
            ' Both the COM and socket fields are copied. The sInfo built for the other kind of
            ' device holds 0 or empty values for the fields it does not use.
            _Scale.COM_Port = _SelectedDevice.COM
            _Scale.COM_Baudrate = _SelectedDevice.Baudrate
            _Scale.COM_Databits = _SelectedDevice.DataBit
            _Scale.COM_Parity = _SelectedDevice.Parita
            _Scale.COM_StopBits = _SelectedDevice.StopBit
            _Scale.Socket_IPAddress = _SelectedDevice.IP
            _Scale.Socket_TCPPort = _SelectedDevice.TCPPort
            ' Fixed polling and command timeout values for the scale.
            _Scale.TimerInterval = 20
            _Scale.CommunicationCommandTimeout = 500

            DialogResult = DialogResult.OK
            Me.Close()
        Else
            ' With nothing checked, the dialog stays open and no device is recorded.
            _SelectedDevice = Nothing
        End If
    End Sub

    Private Sub sd_SearchStarted() Handles sd.SearchStarted

    End Sub

    ''' <summary>
    ''' Probes each discovered address over TCP, using port 2001 for Digi, 23 for SethDin and 0 for
    ''' any other type. A SethDin that stays silent over TCP is tried again over UDP on port 3001.
    ''' </summary>
    Private Sub sd_FindDevice(Device As EthSearchDevice.DeviceInfo) Handles sd.FindDevice
        Dim c As InterfacePort = Nothing
        Dim Port As Integer = 0

        Select Case Device.DeviceType
            Case EthSearchDevice.eDeviceType.Digi
                Port = 2001
            Case EthSearchDevice.eDeviceType.SethDin
                Port = 23
        End Select

        c = New ClassTCPCommunication(Device.AddressIP, Port, False, Nothing, Nothing)
        c.Connect("")
        Dim tmpVER As String = SendVER(c)
        If String.IsNullOrEmpty(tmpVER) And Device.DeviceType = EthSearchDevice.eDeviceType.SethDin Then
            c.Disconnect("")
            c = New ClassUDPCommunication(Device.AddressIP, 3001)
            c.Connect("")
            tmpVER = SendVER(c)

            If Not String.IsNullOrEmpty(tmpVER) Then
                ' Marks the device as UDP, so the list item and a later selection use UDP mode
                ' with port 3001.
                Device.EthType = EthSearchDevice.eEthType.UDP
                Port = 3001
            End If
        End If

        If Not String.IsNullOrEmpty(tmpVER) Then
            AddItem(New UCDeviceItem.sInfo(Device.AddressIP & " - " & tmpVER, UCDeviceItem.eDeviceType.Ehternet, "", 0, 0, 0, 0, Device.AddressIP, Port, IIf(Device.EthType = EthSearchDevice.eEthType.UDP, True, False)))
        End If
        c.Disconnect("")
        c = Nothing
    End Sub

    Private Sub sd_SearchCompleted(DeviceNumberFounded As Integer) Handles sd.SearchCompleted
        SearchCompletethreadSafe()
    End Sub

    Private Delegate Sub SearchCompletedDelegate()
    ''' <summary>
    ''' Marshals to the UI thread if needed, then shows the finished title, hides the spinner and
    ''' enables search again. This happens only when the Ethernet search completes, not when the COM
    ''' scan ends.
    ''' </summary>
    Private Sub SearchCompletethreadSafe()
        If lblTitle.InvokeRequired Or imgLoading.InvokeRequired Or btnSearch.InvokeRequired Then
            Dim d As New SearchCompletedDelegate(AddressOf SearchCompletethreadSafe)
            lblTitle.Invoke(d)
            imgLoading.Invoke(d)
            btnSearch.Invoke(d)
        Else
            lblTitle.Text = LanguageSearchFinish
            imgLoading.Visible = False
            btnSearch.Enabled = True
        End If
    End Sub

#End Region

End Class

' Searches the computer's serial ports for a scale that answers a "VER" command. For each port it
' tries settings from the outside in: StartDetect loops over ports, then TestPort tries baud
' rates, ManageParity tries parities, ManageStopBits tries stop bits, ManageDataBits tries data
' bits and ManageSuffix tries line terminators. Test then tries each RS-485 address, and
' TestComCommunication does the actual write and read. Each level returns True on the first
' combination the user accepts in a Yes/No/Cancel dialog, and that leaves the chosen port in
' Serial and the address prefix in Add485. The _CanDo flag, cleared by the Stop button and read at
' the entry of every level, ends the search; the UI stays responsive because Application.DoEvents
' is called between attempts.
Imports System.IO.Ports
Imports System.Threading
Imports System.ComponentModel

Public Class FormAutoDetect

#Region "Properties"
    ''' <summary>
    ''' Set True only in Test when the user answers Yes. StartDetect resets it to False at the start
    ''' of each search and forces it back to False if Aborted was set.
    ''' </summary>
    Private _Success As Boolean = False
    Public ReadOnly Property Success() As Boolean
        Get
            Return _Success
        End Get
    End Property
    ''' <summary>
    ''' Holds the SerialPort whose settings the user accepted; its PortName, BaudRate, Parity,
    ''' DataBits and StopBits carry the found configuration. Test sets it to Nothing before every
    ''' attempt, so it stays Nothing after a search where nothing was accepted.
    ''' </summary>
    Private _Serial As SerialPort = Nothing
    Public ReadOnly Property Serial() As SerialPort
        Get
            Return _Serial
        End Get
    End Property
    ''' <summary>
    ''' Third comma-separated field of the last matching reply, with its trailing terminator
    ''' removed; it is shown in the confirmation dialog.
    ''' </summary>
    Private _ScaleVersion As String = String.Empty
    ''' <summary>
    ''' Set once a scale is accepted so that ButtonStart_Click closes the form after the UI has been
    ''' restored.
    ''' </summary>
    Private _ForceClose As Boolean = False
    ''' <summary>
    ''' Cancellation flag. StartDetect sets it to True, ButtonStop_Click clears it, and every search
    ''' level returns at once when it is False. While it is still True after the port loop, the "No
    ''' scale detected" message is shown.
    ''' </summary>
    Private _CanDo As Boolean = True
    ''' <summary>
    ''' True while ButtonStart_Click is running a search.
    ''' </summary>
    Private _Running As Boolean = False
    ''' <summary>
    ''' When True, Test repeats each attempt for every address from NumericUpDownStart to
    ''' NumericUpDownStop instead of a single attempt with no prefix.
    ''' </summary>
    Private _UseAdvancedSettings As Boolean = False

    ''' <summary>
    ''' Two-digit address prefix, for example 5 becomes "05". TestComCommunication requires the
    ''' reply to contain this prefix followed by "VER", and the prefix is empty when address
    ''' scanning is off.
    ''' </summary>
    Private _Add485 As String = String.Empty
    Public ReadOnly Property Add485() As String
        Get
            Return _Add485
        End Get
    End Property

    ''' <summary>
    ''' Defaults to True, which limits the search to 9600 baud, no parity, one stop bit and eight
    ''' data bits, so only the four terminators vary. CheckBoxForce sets it.
    ''' </summary>
    Private _Forced As Boolean = True

#End Region


#Region "Constructor"

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LabelDetect.Text = ""
    End Sub

#End Region

#Region "Private Procedure"

    ''' <summary>
    ''' Restores the idle layout: Start is shown and the settings controls are enabled again.
    ''' </summary>
    Private Function StopDetect() As Boolean


        UpdateControls(False)

    End Function
    ''' <summary>
    ''' Runs the whole search on the UI thread. The search returns when a port is accepted, when it
    ''' is aborted or stopped, or when the port list runs out.
    ''' </summary>
    Private Sub StartDetect()

        Dim PortSerial As SerialPort = Nothing
        Dim Aborted As Boolean = False

        UpdateControls(True)

        _Success = False
        _CanDo = True

        Try

            If _CanDo Then

                ' Ports are tried in the order My.Computer.Ports.SerialPortNames returns them.
                For Each PortName As String In My.Computer.Ports.SerialPortNames

                    Try
                        ' An exception from one port is swallowed so the loop goes on to the next
                        ' port.
                        _Success = TestPort(PortName, Aborted)

                    Catch ex As Exception


                    Finally

                    End Try

                    ' Aborted is checked only after TestPort has returned for the whole port.
                    ' After Exit For, the "No scale detected" message still appears unless Stop
                    ' has cleared _CanDo.
                    If Aborted Then _Success = False : Exit For

                    If _Success Then
                        ' Exit Sub skips the "No scale detected" message. _ForceClose makes
                        ' ButtonStart_Click close the form after StopDetect has run.
                        _ForceClose = True
                        Exit Sub
                    End If

                    ' Lets a pending Stop click run between ports, which clears _CanDo.
                    Application.DoEvents()

                Next

                ' A False value here means Stop was pressed, so no message is shown.
                If _CanDo Then

                    MessageBox.Show("No scale detected", _
                                    Application.ProductName, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                End If
            Else
                Exit Sub
            End If


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Tries 9600 baud first. Unless _Forced is set, it then tries 19200, 38400, 57600 and 115200,
    ''' returning True as soon as ManageParity reports an accepted setting.
    ''' </summary>
    Private Function TestPort(ByVal PortName As String, ByRef Aborted As Boolean) As Boolean

        TestPort = False

        If _CanDo Then

            Application.DoEvents()
            Try
                If ManageParity(PortName, _
                             9600, _
                             Aborted) Then
                    ' A True result counts only if Aborted has not been set by a Cancel in a
                    ' confirmation dialog. The same check follows every nested call in the Manage
                    ' functions.
                    If Aborted Then
                        TestPort = False
                    Else
                        TestPort = True
                        Exit Function
                    End If
                End If
            Catch ex As Exception

            End Try

            ' In forced mode only 9600 baud is tried.
            If Not _Forced Then
                Application.DoEvents()
                Try
                    If ManageParity(PortName, _
                     19200, _
                     Aborted) Then
                        If Aborted Then
                            TestPort = False
                        Else
                            TestPort = True
                            Exit Function
                        End If
                    End If
                Catch ex As Exception

                End Try

                Application.DoEvents()
                Try
                    If ManageParity(PortName, _
                                 38400, _
                                 Aborted) Then
                        If Aborted Then
                            TestPort = False
                        Else
                            TestPort = True
                            Exit Function
                        End If
                    End If
                Catch ex As Exception

                End Try

                Application.DoEvents()
                Try
                    If ManageParity(PortName, _
                                 57600, _
                                 Aborted) Then
                        If Aborted Then
                            TestPort = False
                        Else
                            TestPort = True
                            Exit Function
                        End If
                    End If
                Catch ex As Exception

                End Try

                Application.DoEvents()
                Try
                    If ManageParity(PortName, _
                               115200, _
                               Aborted) Then
                        If Aborted Then
                            TestPort = False
                        Else
                            TestPort = True
                            Exit Function
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If
        Else
            Exit Function
        End If


    End Function
    ''' <summary>
    ''' Tries parity None first. Unless _Forced is set, it then tries Odd, Even, Mark and Space, at
    ''' the baud rate chosen by TestPort.
    ''' </summary>
    Private Function ManageParity(ByVal PortName As String, _
                             ByVal PortBaudRate As Integer, _
                             ByRef Aborted As Boolean) As Boolean

        ManageParity = False

        If _CanDo Then

            Application.DoEvents()
            Try
                If ManageStopBits(PortName, _
                             PortBaudRate, _
                             Parity.None, _
                             Aborted) Then
                    If Aborted Then
                        ManageParity = False
                    Else
                        ManageParity = True
                        Exit Function
                    End If
                End If
            Catch ex As Exception

            End Try

            If Not _Forced Then
                Application.DoEvents()
                Try
                    If ManageStopBits(PortName, _
                 PortBaudRate, _
                 Parity.Odd, _
                 Aborted) Then
                        If Aborted Then
                            ManageParity = False
                        Else
                            ManageParity = True
                            Exit Function
                        End If
                    End If
                Catch ex As Exception

                End Try

                Application.DoEvents()
                Try
                    If ManageStopBits(PortName, _
                                 PortBaudRate, _
                                 Parity.Even, _
                                 Aborted) Then
                        If Aborted Then
                            ManageParity = False
                        Else
                            ManageParity = True
                            Exit Function
                        End If
                    End If
                Catch ex As Exception

                End Try

                Application.DoEvents()
                Try
                    If ManageStopBits(PortName, _
                                 PortBaudRate, _
                                 Parity.Mark, _
                                 Aborted) Then
                        If Aborted Then
                            ManageParity = False
                        Else
                            ManageParity = True
                            Exit Function
                        End If
                    End If
                Catch ex As Exception

                End Try

                Application.DoEvents()
                Try
                    If ManageStopBits(PortName, _
                             PortBaudRate, _
                             Parity.Space, _
                             Aborted) Then
                        If Aborted Then
                            ManageParity = False
                        Else
                            ManageParity = True
                            Exit Function
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If

        Else
            Exit Function
        End If

    End Function
    ''' <summary>
    ''' Tries one stop bit first, then two stop bits unless _Forced is set.
    ''' </summary>
    Private Function ManageStopBits(ByVal PortName As String, _
                                       ByVal PortBaudRate As Integer, _
                                       ByVal PortParity As System.IO.Ports.Parity, _
                                       ByRef Aborted As Boolean) As Boolean

        ManageStopBits = False

        If _CanDo Then
            Application.DoEvents()
            Try
                If ManageDataBits(PortName, _
                                 PortBaudRate, _
                                 PortParity, _
                                 IO.Ports.StopBits.One, _
                                 Aborted) Then
                    If Aborted Then
                        ManageStopBits = False
                    Else
                        ManageStopBits = True
                        Exit Function
                    End If
                End If
            Catch ex As Exception

            End Try

            If Not _Forced Then

                Application.DoEvents()
                Try
                    If ManageDataBits(PortName, _
                                 PortBaudRate, _
                                 PortParity, _
                                 IO.Ports.StopBits.Two, _
                                 Aborted) Then
                        If Aborted Then
                            ManageStopBits = False
                        Else
                            ManageStopBits = True
                            Exit Function
                        End If
                    End If
                Catch ex As Exception

                End Try

            End If
        Else
            Exit Function
        End If


    End Function
    ''' <summary>
    ''' Tries 8 data bits first, then 7 unless _Forced is set.
    ''' </summary>
    Private Function ManageDataBits(ByVal PortName As String, _
                                      ByVal PortBaudRate As Integer, _
                                      ByVal PortParity As System.IO.Ports.Parity, _
                                      ByVal PortStopBits As IO.Ports.StopBits, _
                                      ByRef Aborted As Boolean) As Boolean
        ManageDataBits = False

        If _CanDo Then

            Application.DoEvents()
            Try
                If ManageSuffix(PortName, _
                                 PortBaudRate, _
                                 PortParity, _
                                 8, _
                                 PortStopBits, _
                                 Aborted) Then
                    If Aborted Then
                        ManageDataBits = False
                    Else
                        ManageDataBits = True
                        Exit Function
                    End If
                End If
            Catch ex As Exception

            End Try

            If Not _Forced Then

                Application.DoEvents()
                Try
                    If ManageSuffix(PortName, _
                             PortBaudRate, _
                             PortParity, _
                             7, _
                             PortStopBits, _
                             Aborted) Then
                        If Aborted Then
                            ManageDataBits = False
                        Else
                            ManageDataBits = True
                            Exit Function
                        End If
                    End If
                Catch ex As Exception

                End Try

            End If
        Else
            Exit Function
        End If


    End Function
    ''' <summary>
    ''' Sends "VER" with four terminators in turn: CR LF, LF, CR and the character with code 2. All
    ''' four are tried even in forced mode. A forced search therefore makes 4 attempts per port and
    ''' an unforced one makes 5×5×2×2×4 = 400. Each attempt waits at least 200 ms, so this is about
    ''' 0.8 s or 80 s per port, multiplied by the number of addresses.
    ''' </summary>
    Private Function ManageSuffix(ByVal PortName As String, _
                                  ByVal PortBaudRate As Integer, _
                                  ByVal PortParity As System.IO.Ports.Parity, _
                                  ByVal DataBits As Integer, _
                                  ByVal PortStopBits As IO.Ports.StopBits, _
                                  ByRef Aborted As Boolean) As Boolean

        Dim Command As String = "VER"
        ManageSuffix = False

        If _CanDo Then

            Application.DoEvents()
            Try
                ' The last argument only labels the attempt in LabelDetect, listing the
                ' terminator's character codes; the terminator actually sent is in the command
                ' string.
                If Test(PortName, _
                                 PortBaudRate, _
                                 PortParity, _
                                 DataBits, PortStopBits, _
                                 Aborted, _
                                 Command & vbCrLf, _
                                 "{13,10}") Then
                    If Aborted Then
                        ManageSuffix = False
                    Else
                        ManageSuffix = True
                        Exit Function
                    End If
                End If
            Catch ex As Exception

            End Try

            Application.DoEvents()
            Try
                If Test(PortName, _
                                  PortBaudRate, _
                                  PortParity, _
                                  DataBits, PortStopBits, _
                                  Aborted, _
                                  Command & vbLf, _
                                  "{10}") Then
                    If Aborted Then
                        ManageSuffix = False
                    Else
                        ManageSuffix = True
                        Exit Function
                    End If
                End If
            Catch ex As Exception

            End Try

            Application.DoEvents()
            Try
                If Test(PortName, _
                                 PortBaudRate, _
                                 PortParity, _
                                 DataBits, PortStopBits, _
                                 Aborted, _
                                 Command & vbCr, _
                                 "{13}") Then
                    If Aborted Then
                        ManageSuffix = False
                    Else
                        ManageSuffix = True
                        Exit Function
                    End If
                End If
            Catch ex As Exception

            End Try

            Application.DoEvents()
            Try
                If Test(PortName, _
                                                  PortBaudRate, _
                                                  PortParity, _
                                                  DataBits, PortStopBits, _
                                                  Aborted, _
                                                  Command & Convert.ToChar(2), _
                                                  "{2}") Then
                    If Aborted Then
                        ManageSuffix = False
                    Else
                        ManageSuffix = True

                        Exit Function
                    End If
                End If
            Catch ex As Exception

            End Try
        Else
            Exit Function
        End If

    End Function
    ''' <summary>
    ''' Builds one SerialPort with the given settings and, for each address in the range, shows the
    ''' attempt in LabelDetect and calls TestComCommunication. On a match it asks the user: Yes
    ''' stores the port and returns True, Cancel sets Aborted and returns False, and No goes on to
    ''' the next address. The same port object is reopened for every address.
    ''' </summary>
    Private Function Test(ByVal PortName As String, _
                            ByVal PortBaudRate As Integer, _
                            ByVal PortParity As System.IO.Ports.Parity, _
                            ByVal PortDataBits As Integer, _
                            ByVal PortStopBits As System.IO.Ports.StopBits, _
                            ByRef Aborted As Boolean, _
                            Command As String, _
                            Suffix As String) As Boolean


        Dim Caption As String = "Found scale"

        Dim Res As DialogResult = Windows.Forms.DialogResult.None
        Dim PortSerial As SerialPort = Nothing

        Dim AdvancedStart As Integer = 0
        Dim AdvancedStop As Integer = 0

        Test = False

        If _CanDo Then

            Try

                ' Cleared first so that _Serial only ever holds a port the user has accepted.
                _Serial = Nothing
                PortSerial = New SerialPort

                PortSerial.PortName = PortName
                PortSerial.BaudRate = PortBaudRate
                PortSerial.Parity = PortParity
                PortSerial.DataBits = PortDataBits
                PortSerial.StopBits = PortStopBits

                If PortSerial Is Nothing Then
                    Throw New Exception("Port is nothing")
                End If

                ' With address scanning off the range is 0 to 0, giving exactly one pass with an
                ' empty prefix. ValidateStart485 and ValidateStop485 keep Start no greater than
                ' Stop, so the loop runs at least once.
                If _UseAdvancedSettings Then
                    AdvancedStart = Convert.ToInt32(NumericUpDownStart.Value)
                    AdvancedStop = Convert.ToInt32(NumericUpDownStop.Value)
                Else
                    AdvancedStart = 0
                    AdvancedStop = 0
                End If

                For I As Integer = AdvancedStart To AdvancedStop

                    If _UseAdvancedSettings Then
                        ' Format pads the address to two digits, for example 7 gives "07" and 12
                        ' gives "12".
                        _Add485 = Format(I, "00")
                    Else
                        _Add485 = ""
                    End If

                    ' Builds a progress text such as "COM3 @  9600  None-8-1 {13,10}" without an
                    ' address, or "COM3 @ 05 9600  None-8-1 {13,10}" with address 5.
                    LabelDetect.Text = PortName & " @ " & _
                                        IIf(_UseAdvancedSettings, Format(I, "00") & " ", " ") & _
                                        PortBaudRate.ToString & _
                                        "  "
                    LabelDetect.Text += PortParity.ToString
                    LabelDetect.Text += "-" & PortDataBits.ToString & "-" & _
                                        IIf(PortStopBits = IO.Ports.StopBits.One, "1", "2") & _
                                        " " & Suffix

                    LabelDetect.Visible = True
                    ' An explicit Refresh is needed because the search runs on the UI thread, so
                    ' the label would not repaint otherwise.
                    LabelDetect.Refresh()

                    Dim Checked As Boolean = False

                    Checked = TestComCommunication(PortSerial, Command)


                    If Checked Then


                        ' The form's TopMost is cleared while the question is shown so the form
                        ' does not stay above the message box. It is set back to True after a No.
                        TopMost = False

                        ' Produces, for example, "Found scale" followed by the version on its own
                        ' line, then "on COM3 :  9600-None-8-One" and "Use these settings ?" on
                        ' the next line.
                        Caption = "Found scale" & IIf(String.IsNullOrEmpty(_ScaleVersion), _
                                       " ", _
                                       vbCrLf & _ScaleVersion & vbCrLf) & _
                                        "on " & _
                                        PortSerial.PortName & " : " & _
                                        IIf(_UseAdvancedSettings, Format(I, "00") & " - ", " ") & _
                                        PortSerial.BaudRate.ToString & "-" & _
                                        PortSerial.Parity.ToString & "-" & _
                                        PortSerial.DataBits.ToString & "-" & _
                                        PortSerial.StopBits.ToString & vbCrLf & _
                                        "Use these settings ?"

                        Res = MessageBox.Show(Caption, _
                                         Application.ProductName, _
                                         MessageBoxButtons.YesNoCancel, _
                                         MessageBoxIcon.Question)

                        Select Case Res

                            Case Windows.Forms.DialogResult.Yes

                                Test = True
                                _Success = True
                                _Serial = PortSerial
                                ' Leaves the address loop with Test True. The Finally block drops
                                ' only the local reference, so _Serial still holds the port.
                                Exit For

                            Case Windows.Forms.DialogResult.Cancel

                                Aborted = True
                                ' Returns False with Aborted set to True; the Finally block still
                                ' runs.
                                Exit Function

                        End Select

                        ' After No, Aborted is reset and the loop moves to the next address. If no
                        ' address is accepted, Test returns False and the caller tries its next
                        ' combination.
                        Aborted = False
                        TopMost = True

                    End If

                Next

            Catch ex As Exception
                Aborted = False
                Test = False
            Finally
                If PortSerial IsNot Nothing Then
                    PortSerial = Nothing
                End If
            End Try
        Else
            Exit Function
        End If

    End Function
    ''' <summary>
    ''' Opens the port, writes the command, waits 200 ms while pumping messages, then reads every
    ''' byte already received. It reports a match if the reply contains _Add485 followed by "VER",
    ''' and it stores the version field. The port is closed on every path, either directly after a
    ''' match or in the Finally block.
    ''' </summary>
    Private Function TestComCommunication(ByVal Serialport As SerialPort, ByVal Command As String) As Boolean

        Dim inData As String = String.Empty
        Dim ToMatch As String = String.Empty
        Dim startTime As DateTime = Nothing
        Dim endTime As DateTime = Nothing
        Dim localWaitDelay As Integer = 200

        TestComCommunication = False

        Try

            If Serialport Is Nothing Then
                TestComCommunication = False
                Exit Function
            End If

            ' Reads only happen while BytesToRead is above zero, so the write timeout is the one
            ' that limits a stuck attempt.
            Serialport.WriteTimeout = 1000
            Serialport.ReadTimeout = 1000

            If Serialport.IsOpen Then
                ' The exception is caught below and the attempt simply returns False.
                Throw New Exception("Port already opened")
            End If

            Serialport.Open()

            Serialport.Write(Command)

            startTime = Now

            ' Busy-waits a fixed 200 ms, measured with Now. Bytes that arrive later are not seen
            ' by this attempt, and DoEvents lets a Stop click be handled during the wait.
            While True
                Application.DoEvents()
                endTime = Now
                If (endTime - startTime).TotalMilliseconds > localWaitDelay Then
                    Exit While
                End If

            End While

            ToMatch = _Add485 & "VER"

            If Serialport.BytesToRead > 0 Then

                While Serialport.BytesToRead > 0
                    ' Each byte value becomes the character with the same code, so the text is
                    ' built without any encoding step.
                    inData &= Convert.ToChar(Serialport.ReadByte)
                End While

                If Not String.IsNullOrEmpty(inData) Then
                    ' With address "05" the reply must contain "05VER". Without addressing, any
                    ' reply containing "VER" matches.
                    If (inData.IndexOf(ToMatch) <> -1) Then
                        Serialport.Close()
                        Serialport.Dispose()
                        ' Only the local reference is cleared here, which makes the Finally block
                        ' skip its own close for this path.
                        Serialport = Nothing
                        Try
                            _ScaleVersion = ""
                            ' Takes the third comma-separated field. For a reply "VER,A,1.23"
                            ' followed by CR LF, the field is "1.23" plus CR LF and is cut to
                            ' "1.23". A reply with fewer than three fields throws, and the version
                            ' is then left empty.
                            _ScaleVersion = inData.Split(","c)(2)
                            If _ScaleVersion.EndsWith(vbCrLf) Then
                                _ScaleVersion = _ScaleVersion.Substring(0, _ScaleVersion.IndexOf(vbCrLf))
                            End If
                            If _ScaleVersion.EndsWith(vbCr) Then
                                _ScaleVersion = _ScaleVersion.Substring(0, _ScaleVersion.IndexOf(vbCr))
                            End If
                            If _ScaleVersion.EndsWith(vbLf) Then
                                _ScaleVersion = _ScaleVersion.Substring(0, _ScaleVersion.IndexOf(vbLf))
                            End If
                            If _ScaleVersion.EndsWith(Convert.ToChar(2)) Then
                                _ScaleVersion = _ScaleVersion.Substring(0, _ScaleVersion.IndexOf(Convert.ToChar(2)))
                            End If
                        Catch ex As Exception
                            _ScaleVersion = ""
                        End Try
                        TestComCommunication = True
                    Else
                        TestComCommunication = False
                    End If
                Else
                    TestComCommunication = False
                End If

            Else
                TestComCommunication = False
            End If

        Catch ex As Exception
            TestComCommunication = False
        Finally
            ' Closes the port on every non-matching or failing path. Errors while closing are
            ' ignored so the result already set is kept.
            Try

                If Serialport IsNot Nothing Then
                    If Serialport.IsOpen Then
                        Serialport.Close()
                    End If
                    Serialport = Nothing
                End If

            Catch ex As Exception

            End Try
        End Try

        inData = ""
        ' Gives up the rest of the thread's time slice before returning.
        Threading.Thread.Sleep(0)

    End Function
    ''' <summary>
    ''' True shows the searching layout, with the progress bar, progress label and Stop button, and
    ''' locks the settings. False does the reverse and shows Start again.
    ''' </summary>
    Private Sub UpdateControls(ByVal Enable As Boolean)

        UcGradientBar1.Visible = Enable
        UcGradientBar1.Enabled = Enable
        LabelSettings.Visible = Enable
        LabelDetect.Visible = Enable
        ButtonStart.Visible = Not Enable
        ButtonStop.Visible = Enable

        LabelStop.Enabled = Not Enable
        LabelStart.Enabled = Not Enable
        NumericUpDownStart.Enabled = Not Enable
        NumericUpDownStop.Enabled = Not Enable
        CheckBoxForce.Enabled = Not Enable
        CheckBoxAdd485.Enabled = Not Enable

        Refresh()

    End Sub
    ''' <summary>
    ''' Keeps Start no greater than Stop by raising Stop. For example, setting Start to 10 while
    ''' Stop is 5 makes Stop 10.
    ''' </summary>
    Private Sub ValidateStart485()
        If NumericUpDownStart.Value >= NumericUpDownStop.Value Then
            NumericUpDownStop.Value = NumericUpDownStart.Value
        End If
    End Sub
    ''' <summary>
    ''' Keeps Start no greater than Stop by lowering Start. For example, setting Stop to 3 while
    ''' Start is 8 makes Start 3.
    ''' </summary>
    Private Sub ValidateStop485()
        If NumericUpDownStart.Value >= NumericUpDownStop.Value Then
            NumericUpDownStart.Value = NumericUpDownStop.Value
        End If
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' _Running guards against a second search starting from a click handled during DoEvents. The
    ''' UI is restored before the form is closed on success.
    ''' </summary>
    Private Sub ButtonStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStart.Click

        If _Running Then Exit Sub
        _Running = True
        StartDetect()
        StopDetect()
        _Running = False

        If _ForceClose Then Me.Close()

    End Sub
    ''' <summary>
    ''' This handler can only run inside one of the DoEvents calls during the search. It clears
    ''' _CanDo so every level returns at its next entry check, after the current 200 ms wait has
    ''' finished. It also restores the idle layout at once.
    ''' </summary>
    Private Sub ButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStop.Click
        _CanDo = False
        StopDetect()
    End Sub
    ''' <summary>
    ''' Applies the address checkbox to _UseAdvancedSettings and to the visibility of the range
    ''' controls.
    ''' </summary>
    Private Sub CheckBoxAdvancedSettings_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        _UseAdvancedSettings = CheckBoxAdd485.Checked

        NumericUpDownStart.Visible = CheckBoxAdd485.Checked
        LabelStop.Visible = CheckBoxAdd485.Checked
        NumericUpDownStop.Visible = CheckBoxAdd485.Checked

    End Sub
    Private Sub NumericUpDownStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDownStart.ValueChanged
        ValidateStart485()
    End Sub
    Private Sub NumericUpDownStop_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDownStop.ValueChanged
        ValidateStop485()
    End Sub
    ''' <summary>
    ''' Unchecking the box widens the search to every baud rate, parity, stop bit and data bit
    ''' option.
    ''' </summary>
    Private Sub CheckBoxForce_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxForce.CheckedChanged
        _Forced = CheckBoxForce.Checked
    End Sub
    ''' <summary>
    ''' Turns address scanning on or off and shows or hides the range controls and their labels.
    ''' </summary>
    Private Sub CheckBoxAdd485_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAdd485.CheckedChanged
        _UseAdvancedSettings = CheckBoxAdd485.Checked
        NumericUpDownStart.Visible = CheckBoxAdd485.Checked
        NumericUpDownStop.Visible = CheckBoxAdd485.Checked
        LabelStart.Visible = CheckBoxAdd485.Checked
        LabelStop.Visible = CheckBoxAdd485.Checked
    End Sub

#End Region

End Class

' Probes a scale over the transport chosen by the radio buttons and, when it answers, turns the
' reply into the RALL command settings; the rest of the partial class wires check boxes, the test
' button and on-screen keyboard requests. ForceDefaultCommand makes sure a scale object and a
' communication interface exist, calls GetParameters, connects, writes the default command, waits,
' reads once and disconnects in its Finally block while still connected. A non-empty reply goes to
' GetRallCommandProperty, which keeps the last complete frame, strips the 485 address and records
' its length. is485 is the shared address test used there and when the address box changes the
' command timeout.
#Region " Imports "

Imports System.ComponentModel
Imports System.IO.File
Imports System.Threading.Thread
Imports System.Math
Imports System.Threading

Imports CommunicationInterface.Common

Imports LanguageInterface.ModuleLanguage
Imports System.IO.Ports

#End Region 'Imports 

Partial Public Class UCCommunication
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub GotInsuccessEventHandler(ByVal ErrorMessage As String)
    Public Delegate Sub GotSuccessEventHandler()
    Public Delegate Sub AutoFoundEventHandler(ByVal Description As String)
    ''' <summary>
    ''' Besides the clicked control and its event args, carries where the on-screen keyboard should
    ''' appear and how large it should be; the handlers in the Keyboard region pass one constant
    ''' pair per field.
    ''' </summary>
    Public Delegate Sub TextBox_SelectedEventHandler(sender As Object, e As EventArgs, _KeybLocation As Point, _KeybSize As Size)

    ''' <summary>
    ''' Runs the probe on the caller's thread; once connected it blocks for at least the 300 ms
    ''' pause plus the read, so a call from the UI thread freezes the form meanwhile.
    ''' </summary>
    Public Sub ForceDefaultCommand()
        Dim ReadData As String = String.Empty
        Dim TerminatorData As String = String.Empty
        ' A parse failure leaves _Address485 as it was; any negative number is stored as -1, so
        ' '-7' becomes -1 and '12' becomes 12.
        Dim _tmp485 As Integer = -1
        If Integer.TryParse(TextBox485.Text, _tmp485) Then
            If _tmp485 > -1 Then
                _Address485 = _tmp485
            Else
                _Address485 = -1
            End If
        End If

        ' Select Case True runs only the first branch whose radio button is checked; with none
        ' checked nothing is created here and the probe runs only if an interface already exists.
        Select Case True
            Case RadioButtonCOM.Checked
                Try
                    ' When _MyScale is unset it takes _Scale, creating _Scale first if needed, so
                    ' both then refer to the same object.
                    If _MyScale Is Nothing Then
                        If _Scale Is Nothing Then
                            _Scale = New ClassScale
                        End If
                        _MyScale = _Scale
                    End If
                    GetParameters()

                    ' An existing interface is reused as is, so a changed port, baud rate or
                    ' transport only takes effect once _CommunicationInterface has been cleared.
                    If _CommunicationInterface Is Nothing Then
                        _CommunicationInterface = New ClassCOMCommunication(ComboBoxPorts.Text, CInt(ComboBoxBaud.Text),
                        ComboBoxParity.SelectedItem, CInt(ComboBoxData.Text), ComboBoxStop.Text)
                    End If
                Catch ex As Exception
                    ' Exit Select leaves only the Select block; the probe below still runs if an
                    ' interface existed before the failure.
                    RaiseEvent GotInsuccess(ex.Message)
                    Exit Select
                End Try

            Case RadioButtonTCP.Checked
                Try
                    If _MyScale Is Nothing Then
                        If _Scale Is Nothing Then
                            _Scale = New ClassScale
                        End If
                        _MyScale = _Scale
                    End If
                    GetParameters()

                    If _CommunicationInterface Is Nothing Then
                        _CommunicationInterface = New ClassTCPCommunication(_IPAddress, _TCPPort, _UseProxy, _ProxyAddress, _ProxyPort)
                    End If
                Catch ex As Exception
                    RaiseEvent GotInsuccess(ex.Message)
                    Exit Select
                End Try

            Case RadioButtonUDP.Checked
                Try
                    If _MyScale Is Nothing Then
                        If _Scale Is Nothing Then
                            _Scale = New ClassScale
                        End If
                        _MyScale = _Scale
                    End If
                    GetParameters()

                    If _CommunicationInterface Is Nothing Then
                        ' UDP reuses the TCP port field, widened to Long for the constructor.
                        _CommunicationInterface = New ClassUDPCommunication(_IPAddress, CLng(_TCPPort))
                    End If
                Catch ex As Exception
                    RaiseEvent GotInsuccess(ex.Message)
                    Exit Select
                End Try
        End Select

        If _CommunicationInterface IsNot Nothing Then
            Try
                With _CommunicationInterface
                    Dim OutError As String = ""
                    ' Nothing is written unless Connect succeeds; both timeouts are set to one
                    ' second only after connecting.
                    If .Connect(OutError) Then
                        _CommunicationInterface.WriteTimeOut = 1000
                        _CommunicationInterface.ReadTimeOut = 1000
                        ' TerminatorData is handed to FormatCommandToTest with the default command
                        ' and is later the separator GetRallCommandProperty splits the reply on.
                        _CommunicationInterface.Write(FormatCommandToTest(False, TerminatorData, Common.DefaultCommunicationCommand))
                        ' The pause gives the device time to answer before the single Read;
                        ' anything arriving after that read is not collected.
                        Thread.Sleep(300)
                        ReadData &= _CommunicationInterface.Read()
                    End If
                End With
            Catch ex As Exception
                RaiseEvent GotInsuccess(ex.Message)
            Finally
                ' Disconnect runs only while the status is Connected; its error text goes to the
                ' debug output and its exceptions are swallowed, so cleanup never raises
                ' GotInsuccess.
                If _CommunicationInterface IsNot Nothing Then
                    If _CommunicationInterface.CommunicationStatus = ClassScale.CommunicationStatus.Connected Then
                        Dim _err As String = String.Empty
                        Try
                            If Not _CommunicationInterface.Disconnect(_err) Then
                                Debug.WriteLine(_err)
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End Try
        End If
        ' An empty reply leaves the command settings untouched.
        If Not String.IsNullOrEmpty(ReadData) Then
            GetRallCommandProperty(ReadData, TerminatorData)
        End If
    End Sub

    ''' <summary>
    ''' Example with terminator ';' and 485 address '01': the reply '01123.4;' splits into '01123.4'
    ''' and an empty piece, the second-to-last piece '01123.4' is kept, '01' is cut off and the
    ''' command length becomes 5.
    ''' </summary>
    Private Sub GetRallCommandProperty(ByVal Data As String, ByVal Terminator As String)
        If Data.IndexOf(Terminator) = -1 Then
            Exit Sub
        End If
        ' A reply ending in the terminator splits with an empty last piece, so the second-to-last
        ' piece is the last complete frame.
        If Data.Split(Terminator).Length >= 2 Then
            Data = Data.Split(Terminator)(Data.Split(Terminator).Length - 2)
        End If
        ' With no 485 address (blank or -1) the command settings are not changed.
        If Not is485() Then
            Exit Sub
        End If
        Try
            ' The prefix is cut only when the frame starts with the exact box text; otherwise the
            ' full frame length is recorded.
            If Data.StartsWith(TextBox485.Text) Then
                Data = Data.Substring(TextBox485.Text.Length)
            End If

            _CommunicationCommand = "RALL"
            _CommunicationCommandLenght = Data.Length
            TextBoxCommunicationCommand.Text = _CommunicationCommand
            ' This overrides the 200 ms set by TextBox485_TextChanged. Any failure here, such as a
            ' length outside the NumericUpDown range, is swallowed and skips the assignments after
            ' it.
            NumericUpDownCommunicationCommandTimeout.Value = "500"
            NumericUpDownCommandLenght.Value = _CommunicationCommandLenght
        Catch ex As Exception

        End Try
    End Sub

    Private Function is485() As Boolean
        ' Blank or whitespace text, or exactly '-1', means no address; the '-1' comparison uses
        ' the untrimmed text, so ' -1' still counts as an address.
        Return (TextBox485.Text.Trim <> "" AndAlso TextBox485.Text <> "-1")
    End Function

#Region "Event"

    Private Sub CheckBoxlistenMode_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxlistenMode.CheckedChanged
        OnlyListen = CheckBoxlistenMode.Checked
    End Sub


    Private Sub CheckBoxExpertMode_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxExpertMode.CheckedChanged
        ' Expert mode shows the parser file and command fields with their labels; clearing it
        ' hides them again.
        LabelParserFile.Visible = CheckBoxExpertMode.Checked
        LabelCommunicationCommand.Visible = CheckBoxExpertMode.Checked
        NumericUpDownCommandLenght.Visible = CheckBoxExpertMode.Checked
        TextBoxParserFile.Visible = CheckBoxExpertMode.Checked
        TextBoxCommunicationCommand.Visible = CheckBoxExpertMode.Checked
        LabelCommandLenght.Visible = CheckBoxExpertMode.Checked
    End Sub

#End Region

    Private Sub ButtonTestCOM_Click(sender As System.Object, e As System.EventArgs) Handles ButtonTestCOM.Click
        TestCommunication(CheckBoxExpertMode.Checked)
    End Sub

#Region " Keyboard "

    Private Sub TextBoxAddress_Click(sender As System.Object, e As System.EventArgs) Handles TextBoxAddress.Click
        ' Each handler in this region raises TextBox_Selected only while _ShowKeyboardOnScreen is
        ' set; the address and port boxes share one size constant.
        If _ShowKeyboardOnScreen Then RaiseEvent TextBox_Selected(sender, e, TXT_TCP_IP_KEYBOARD_LOCATION, TXT_TCP_KEYBOARD_SIZE)
    End Sub
    Private Sub TextBoxPort_Click(sender As System.Object, e As System.EventArgs) Handles TextBoxPort.Click
        If _ShowKeyboardOnScreen Then RaiseEvent TextBox_Selected(sender, e, TXT_TCP_PORT_KEYBOARD_LOCATION, TXT_TCP_KEYBOARD_SIZE)
    End Sub
    Private Sub TextBox485_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox485.MouseClick
        If _ShowKeyboardOnScreen Then RaiseEvent TextBox_Selected(sender, e, TXT_485_KEYBOARD_LOCATION, TXT_485_KEYBOARD_SIZE)
    End Sub
    Private Sub NumericUpDownTimer_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles NumericUpDownTimer.MouseClick
        If _ShowKeyboardOnScreen Then RaiseEvent TextBox_Selected(sender, e, TXT_TIMER_KEYBOARD_LOCATION, TXT_TIMER_KEYBOARD_SIZE)
    End Sub
    Private Sub NumericUpDownConnectionTimeout_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles NumericUpDownConnectionTimeout.MouseClick
        ' The connection timeout box reuses the timer box's keyboard location and size.
        If _ShowKeyboardOnScreen Then RaiseEvent TextBox_Selected(sender, e, TXT_TIMER_KEYBOARD_LOCATION, TXT_TIMER_KEYBOARD_SIZE)
    End Sub
    Private Sub TextBoxParserFile_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBoxParserFile.MouseClick
        If _ShowKeyboardOnScreen Then RaiseEvent TextBox_Selected(sender, e, TXT_PARSERFILE_KEYBOARD_LOCATION, TXT_PARSERFILE_KEYBOARD_SIZE)
    End Sub

    Private Sub TextBoxCommunicationCommand_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBoxCommunicationCommand.MouseClick
        If _ShowKeyboardOnScreen Then RaiseEvent TextBox_Selected(sender, e, TXT_COMMUNICATION_COMMAND_KEYBOARD_LOCATION, TXT_COMMUNICATION_COMMAND_KEYBOARD_SIZE)
    End Sub

    Private Sub NumericUpDownCommandLenght_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles NumericUpDownCommandLenght.MouseClick
        If _ShowKeyboardOnScreen Then RaiseEvent TextBox_Selected(sender, e, TXT_COMMAND_TIMEOUT_KEYBOARD_LOCATION, TXT_COMMAND_TIMEOUT_KEYBOARD_SIZE)
    End Sub

    Private Sub NumericUpDownCommunicationCommandTimeout_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles NumericUpDownCommunicationCommandTimeout.MouseClick
        If _ShowKeyboardOnScreen Then RaiseEvent TextBox_Selected(sender, e, TXT_COMMAND_LENGHT_KEYBOARD_LOCATION, TXT_COMMAND_LENGHT_KEYBOARD_SIZE)
    End Sub

#End Region

    Private Sub TextBox485_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox485.TextChanged
        ' A numeric address selects a 200 ms command timeout, anything else 500 ms; both Text and
        ' Value are written.
        If is485() And IsNumeric(TextBox485.Text) Then
            NumericUpDownCommunicationCommandTimeout.Text = 200
            NumericUpDownCommunicationCommandTimeout.Value = 200
        Else
            NumericUpDownCommunicationCommandTimeout.Text = 500
            NumericUpDownCommunicationCommandTimeout.Value = 500
        End If
    End Sub

    Private Sub UCCommunication_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hands this control to the selected language's CercaControlli when the control loads;
        ' skipped when Languages is Nothing.
        If Languages IsNot Nothing Then Languages.SelectedLanguage.CercaControlli(Me)
    End Sub
End Class

Imports System.Management
Imports System.Threading
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Net.Mail
Imports Microsoft.Win32

''' <summary>
''' Module state here is shared with the other ModuleCheck parts; StartupLog reads m_DoneFirstCheck,
''' for example.
''' </summary>
Public Module ModuleCheck

    ''' <summary>
    ''' Demo timer, created only once by SetDemoMode. Its first tick sets m_exp.
    ''' </summary>
    Private m_tmr As Windows.Forms.Timer = Nothing
    Private m_exp As Boolean = False
    Private m_chkPipe As PipeServer = Nothing
    ''' <summary>
    ''' Lowest pipe slot number that CheckMultipleInstances found free. It is written only while it
    ''' is still 0, so it keeps the first value found for the life of the process.
    ''' StartPipeCheckServer uses it as the server's slot.
    ''' </summary>
    Private m_FirstAvailablePipeNumber As Integer = 0
    ''' <summary>
    ''' The handler delegates are kept in fields so the same instances can be attached to pipes and
    ''' later detached.
    ''' </summary>
    Private PipeServerReceivedHandler As PipeServer.MessageReceivedHandler = AddressOf ServerPipe_OnMessageReceived
    Private PipeClientReceivedHandler As PipeClient.MessageReceivedHandler = AddressOf ClientPipe_OnMessageReceived
    ''' <summary>
    ''' Written by the client pipe callback and polled by CheckMultipleInstances; Nothing means no
    ''' reply has arrived yet.
    ''' </summary>
    Private m_ClientPipeResponse As String = Nothing
    ''' <summary>
    ''' How many whole seconds, compared with &lt;=, CheckMultipleInstances waits for an SCLIST
    ''' reply from each instance.
    ''' </summary>
    Private m_PipeReceiveTimeout As Integer = 2
    Private m_ShowedExpirationWarning As Boolean = False
    ''' <summary>
    ''' Set at the end of each CheckLicense that runs to completion. After that, a failing license
    ''' string is treated as expiry, and StartupLog sends state 4 instead of 1.
    ''' </summary>
    Private m_DoneFirstCheck As Boolean = False

    Public Event DuplicateScalesFound(ByVal DuplicateScales As List(Of stFoundScale))
    Public Event DemoTimerExpired(sender As Object, e As EventArgs)

    Public ReadOnly Property IsDemoMode As Boolean
        Get
            ' Demo mode is recognised only by the license ID matching this fixed value.
            Return ModuleLicense.LicenseInfo.ID = &HFF98
        End Get
    End Property

    Public ReadOnly Property DemoExpired As Boolean
        Get
            Return m_exp
        End Get
    End Property

    Private ReadOnly Property PipeCheckServer As String
        Get
            ' The base pipe name joins the product name and the license ID, so instances see each
            ' other only when both match. Slot suffixes such as "_001" are appended by the
            ' callers.
            Return String.Format("\\.\pipe\{0}_{1}", ModuleLicense.Application_ProductName, ModuleLicense.LicenseInfo.ID)
        End Get

    End Property

    Private m_LastMessage As String = String.Empty

    Public ReadOnly Property LastCheckMessage
        Get
            Return m_LastMessage
        End Get
    End Property

    ''' <summary>
    ''' When False, CheckLicense shows no message boxes, startup form or expiry warning. The message
    ''' boxes raised inside CheckLicenseString still appear.
    ''' </summary>
    Private m_showForm As Boolean = True

    Public Property ShowForm As Boolean
        Get
            Return m_showForm
        End Get
        Set(value As Boolean)
            m_showForm = value
        End Set
    End Property
    ''' <summary>
    ''' Last failure text from CheckLicenseString, which also uses it as the flag that keeps its
    ''' line loop going.
    ''' </summary>
    Private m_sError As String = ""
    Public Property SError As String
        Get
            Return m_sError
        End Get
        Set(ByVal value As String)
            m_sError = value
        End Set
    End Property
    Private m_licenseRenew As Boolean = False
    Public Property licenseRenew As Boolean
        Get
            Return m_licenseRenew
        End Get
        Set(ByVal value As Boolean)
            m_licenseRenew = value
        End Set
    End Property
    ''' <summary>
    ''' StartupOperations hooks the exit and error handlers first. The product fields must be set
    ''' before FixLicenseFile and before the pipe name is built from Application_ProductName.
    ''' </summary>
    Public Function CheckLicense(ByVal _prdName As String, ByVal _prdVer As String, ByVal _prdCode As UInt16, Optional checkRemoteLicense As Boolean = True) As Boolean
        StartupOperations()

        ModuleLicense.Application_ProductName = _prdName
        ModuleLicense.Application_ProductVersion = _prdVer
        ModuleLicense.Application_ProductCode = _prdCode

        ModuleLicense.FixLicenseFile()

        Dim s As String = ModuleLicense.GetLicenseFileValue()
        ' Besides decoding, CheckLicenseString may start the instance pipe server and send the
        ' startup log.
        Dim result As Boolean = CheckLicenseString(s, _prdCode)

        If result = False Then
            CheckLicense = False

            ' A failure after an earlier completed check, with no demo prompt pending, is handled
            ' as expiry. The license is revoked and False is returned. Exit Function skips
            ' StopPipeCheckServer and the m_DoneFirstCheck assignment.
            If m_DoneFirstCheck = True And Common.AskDemo = False Then
                If Common.NoSoftwareTimeout = False Then
                    RaiseEvent DemoTimerExpired(ModuleLicense.LicenseInfo, New EventArgs)
                End If

                ModuleLicense.RevokeLicenseClient()
                m_LastMessage = "License expired."
                If ShowForm Then MsgBox(String.Format("license expired."), MsgBoxStyle.Exclamation)
                Exit Function
            Else
                ' On a first failure, the startup form is offered only when the demo prompt is
                ' enabled, the instance limit was not hit and forms are allowed. Choosing demo
                ' makes the result True. AskDemo is cleared, so the form is offered once.
                If Common.AskDemo = True And ModuleLicense.InstancesLimitReached = False And ShowForm Then
                    CheckLicense = ShowStartupForm()
                    Common.AskDemo = False
                End If
                m_LastMessage = ""
            End If
        Else
            ' Counts days from now to the expiry date; a negative count means the date has passed.
            ' For example, an expiry three days earlier gives -3.
            If DateDiff(DateInterval.Day, Now, ModuleLicense.GetDateFromInt(ModuleLicense.LicenseInfo.ExpireDate)) < 0 Then
                If Common.NoSoftwareTimeout = False Then
                    RaiseEvent DemoTimerExpired(ModuleLicense.LicenseInfo, New EventArgs)
                End If
                CheckLicense = False

                ModuleLicense.RevokeLicenseClient()
                m_LastMessage = "License expired."
                If ShowForm Then MsgBox("License expired.", MsgBoxStyle.Exclamation)
                Exit Function
            Else
                ' The empty Then branch means no warning while more days remain than
                ' ExpireWarningDays. For example, with ExpireWarningDays 14 and 10 days left, the
                ' dialog shows DaysLeft 10, at most once per process.
                If DateDiff(DateInterval.Day, Now, ModuleLicense.GetDateFromInt(ModuleLicense.LicenseInfo.ExpireDate)) > Common.ExpireWarningDays Then
                ElseIf m_ShowedExpirationWarning = False Then
                    If ShowForm Then
                        Using tmp = New FormExpireWarning
                            tmp.DaysLeft = DateDiff(DateInterval.Day, Now, ModuleLicense.GetDateFromInt(ModuleLicense.LicenseInfo.ExpireDate))
                            tmp.ShowDialog()
                            ' Set only when the dialog was actually shown, so while ShowForm is
                            ' False the warning stays pending.
                            m_ShowedExpirationWarning = True
                        End Using
                    End If
                End If

                CheckLicense = True
            End If
        End If
        ' A failed check stops this process's pipe server so its slot no longer counts as a
        ' running instance.
        If CheckLicense = False Then StopPipeCheckServer()

        m_DoneFirstCheck = True

    End Function

    Private Function ValidateLicense() As Boolean
        ' Requires the activation and expiry values to be non-zero and exactly eight digits long;
        ' the remaining terms compare against zero. "And" evaluates every term. An exception
        ' thrown by any conversion reaches the Try in CheckLicenseString, which returns False.
        Return CBool(CULng(ModuleLicense.LicenseInfo.ActivationDate) > 0 And ModuleLicense.LicenseInfo.ActivationDate.ToString.Length = 8 And CULng(ModuleLicense.LicenseInfo.CFCode) >= 0 And CULng(ModuleLicense.LicenseInfo.DC) >= 0 And CULng(ModuleLicense.LicenseInfo.ExpireDate) > 0 And ModuleLicense.LicenseInfo.ExpireDate.ToString.Length = 8 And ModuleLicense.LicenseInfo.ID >= 0 And ModuleLicense.LicenseInfo.Modules >= 0 And ModuleLicense.LicenseInfo.Mode >= 0 And ModuleLicense.LicenseInfo.OfflineDays >= 0 And ModuleLicense.LicenseInfo.Scales >= 0 And ModuleLicense.LicenseInfo.SW >= 0 And ModuleLicense.LicenseInfo.KeyCode >= 0)
    End Function

    Private Function ShowStartupForm() As Boolean
        Dim bRet As Boolean = False
        Using frmStart = New FormStartup
            frmStart.ShowDialog()
            ' Only the DEMO choice returns True; any other choice, or closing the form, leaves
            ' False.
            If (frmStart.SelectedMode = ModuleLicense.eStartModes.DEMO) Then
                SetDemoMode()
                bRet = True
            End If

        End Using
        Return bRet
    End Function

    Private Sub SetDemoMode()

        ' Loads fixed bytes into LicenseInfo through the same pointer-to-structure copy used for
        ' decoded licenses, replacing any license already loaded.
        Dim bB As Byte() = BitConverter.GetBytes(9176084246753902488L)
        Dim ptr As IntPtr = ModuleLicense.GetObjPtr(bB)
        ModuleLicense.GetStructFromPtr(ptr, ModuleLicense.LicenseInfo)

        ' The data reload happens on every call, but the timer is created only once.
        If m_tmr IsNot Nothing Then Exit Sub

        m_tmr = New Windows.Forms.Timer
        m_tmr.Interval = 600000 '10 min
        AddHandler m_tmr.Tick, AddressOf tmr_tick
        m_tmr.Start()
    End Sub
    Private Sub tmr_tick(sender As Object, e As EventArgs)

        If m_tmr IsNot Nothing Then m_tmr.Stop()

        ' m_exp is exposed through DemoExpired.
        m_exp = True

        ' When software timeouts are enabled, the event and message run and ExitThread ends the UI
        ' message loop. Either way, execution continues below and the timer restarts with a 15 s
        ' interval, so later ticks repeat this every 15 s.
        If Common.NoSoftwareTimeout = False Then
            RaiseEvent DemoTimerExpired(ModuleLicense.LicenseInfo, e)
            MsgBox("DEMO Time Expired", MsgBoxStyle.Critical, "Demo")
            Windows.Forms.Application.ExitThread()
        End If

        m_tmr.Interval = 1000 * 15 '15 sec
        m_tmr.Start()
    End Sub

    Private Sub StartupOperations()
        ' Unhandled UI-thread exceptions and application exit both stop the pipe server and send a
        ' log report.
        AddHandler System.Windows.Forms.Application.ThreadException, AddressOf ErrorOperations
        AddHandler System.Windows.Forms.Application.ApplicationExit, AddressOf CloseOperations
    End Sub

    ' The usage log is telemetry only: where the machine checks it needs fail (no VMCheck.dll, no
    ' system folder), the program still ends cleanly.
    Private Sub CloseOperations(ByVal sender As Object, ByVal e As System.EventArgs)
        If (m_chkPipe IsNot Nothing) Then m_chkPipe.StopServer()
        Try
            CloseLog()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ErrorOperations(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        If (m_chkPipe IsNot Nothing) Then m_chkPipe.StopServer()
        Try
            ErrorLog(e)
        Catch ex As Exception
        End Try
        Exit Sub
    End Sub
    Public Function CheckLicenseString(ByVal licenseString As String, ByVal _prdCode As UInt16) As Boolean
        Try

            ' A Nothing string throws at Trim, and an empty one throws "Empty"; both end in the
            ' Catch, which returns False.
            If licenseString.Trim.Length = 0 Then

                Throw New Exception("Empty")

            Else

                Dim linesList As New List(Of String)

                ' Each piece has leftover CR and LF characters removed, so only key text remains.
                ' A value without CRLF becomes a single entry.
                If (licenseString.Contains(vbCrLf)) Then
                    Dim splitLine = licenseString.Split(vbCrLf)
                    For Each line As String In splitLine
                        linesList.Add(line.Replace(vbCr, "").Replace(vbLf, ""))
                    Next
                Else
                    linesList.Add(licenseString)
                End If

                ' Hardware identities tried for lines after the first: every MAC address, plus the
                ' C: volume serial as the last entry.
                Dim macList As New List(Of String)
                macList.AddRange(ModuleLicense.GetMACAddresses())
                macList.Add(ModuleLicense.GetVolumeSerial("C"))
                If macList.Count = 0 Then
                    macList.Add(String.Empty)
                End If

                Dim i As Integer = 0
                SError = String.Empty

                ' The first line is always tried. Later lines are tried only while the previous
                ' one left SError non-empty. A successful decode leaves the loop through Exit
                ' While.
                While i < linesList.Count And (SError <> String.Empty Or i = 0)

                    SError = String.Empty

                    ' The first line gets up to three attempts with different masks: one with the
                    ' DHCP flag, one with False, then the manual mask. Each attempt goes Base32
                    ' decode, Base64 decode, decrypt with a 256-bit key from SHA-256 of the mask,
                    ' copy into LicenseInfo, then compare SW with the product code.
                    If (i = 0) Then
                        licenseString = ModuleCrypto.Base32Decode(linesList.Item(i))
                        If String.IsNullOrEmpty(licenseString) Then
                            SError = "Base32Decode failed"
                        Else
                            ' A decoded string starting "REVOKED-" throws straight to the Catch,
                            ' so no other key or line is tried.
                            If (licenseString.StartsWith("REVOKED-")) Then
                                Throw New Exception("")
                            End If

                            ' FromBase64String throws on malformed text rather than returning an
                            ' empty array, so bad input ends in the Catch instead of the next
                            ' attempt.
                            Dim strBytes As Byte() = Convert.FromBase64String(licenseString)
                            If (strBytes.Length = 0) Then
                                SError = "Convert.FromBase64String failed"
                            Else

                                Dim strMask As String = ModuleLicense.GetMask(Nothing, ModuleLicense.isEnabledDHCP())
                                Dim decryptor As New Dec.clsDec(Dec.clsDec.KeySize.Key256Bits, ModuleCrypto.GetSHA256(strMask))
                                strBytes = decryptor.AAA(strBytes)

                                SError = "18"
                                Dim ptr As IntPtr = ModuleLicense.GetObjPtr(strBytes)
                                ModuleLicense.GetStructFromPtr(ptr, ModuleLicense.LicenseInfo)

                                SError = "19"
                                If (ModuleLicense.LicenseInfo.SW <> _prdCode) Then
                                    SError = String.Format("License is for a different software, was {0}, expected {1}", _prdCode, ModuleLicense.LicenseInfo.SW)
                                End If

                                If String.IsNullOrEmpty(SError) Then
                                    Exit While
                                End If
                            End If
                        End If
                        ' Reached whenever the first attempt did not leave the loop. The second
                        ' mask is built with the DHCP flag forced to False.
                        SError = String.Empty
                        licenseString = linesList.Item(i)
                        SError = "13"
                        licenseString = ModuleCrypto.Base32Decode(licenseString)
                        If String.IsNullOrEmpty(licenseString) Then
                            SError = "Base32Decode failed"
                        Else
                            If (licenseString.StartsWith("REVOKED-")) Then
                                Throw New Exception("")
                            End If

                            Dim strBytes As Byte() = Convert.FromBase64String(licenseString)
                            If (strBytes.Length = 0) Then
                                SError = "Convert.FromBase64String failed"
                            Else

                                Dim strMask As String = ModuleLicense.GetMask(Nothing, False)
                                Dim decryptor As New Dec.clsDec(Dec.clsDec.KeySize.Key256Bits, ModuleCrypto.GetSHA256(strMask))
                                strBytes = decryptor.AAA(strBytes)

                                Dim ptr As IntPtr = ModuleLicense.GetObjPtr(strBytes)
                                ModuleLicense.GetStructFromPtr(ptr, ModuleLicense.LicenseInfo)

                                If (ModuleLicense.LicenseInfo.SW <> _prdCode) Then
                                    SError = String.Format("License is for a different software, was {0}, expected {1}", _prdCode, ModuleLicense.LicenseInfo.SW)
                                End If

                                If String.IsNullOrEmpty(SError) Then
                                    Exit While
                                End If
                            End If
                        End If
                        ' Third attempt, with the key derived from GetManualMask instead of a
                        ' machine mask.
                        SError = String.Empty
                        licenseString = linesList.Item(i)
                        SError = "14"
                        licenseString = ModuleCrypto.Base32Decode(licenseString)
                        If String.IsNullOrEmpty(licenseString) Then
                            SError = "Base32Decode failed"
                        Else
                            If (licenseString.StartsWith("REVOKED-")) Then
                                Throw New Exception("")
                            End If

                            Dim strBytes As Byte() = Convert.FromBase64String(licenseString)
                            If (strBytes.Length = 0) Then
                                SError = "Convert.FromBase64String failed"
                            Else

                                Dim decryptor As New Dec.clsDec(Dec.clsDec.KeySize.Key256Bits, ModuleCrypto.GetSHA256(ModuleLicense.GetManualMask))
                                strBytes = decryptor.AAA(strBytes)

                                Dim ptr As IntPtr = ModuleLicense.GetObjPtr(strBytes)
                                ModuleLicense.GetStructFromPtr(ptr, ModuleLicense.LicenseInfo)

                                If (ModuleLicense.LicenseInfo.SW <> _prdCode) Then
                                    SError = String.Format("License is for a different software, was {0}, expected {1}", _prdCode, ModuleLicense.LicenseInfo.SW)
                                End If

                                If String.IsNullOrEmpty(SError) Then
                                    Exit While
                                End If
                            End If
                        End If

                    Else
                        'loop trough all cards 
                        Dim cHDD As String = ModuleLicense.GetVolumeSerial("C")
                        ' Masks for lines after the first. The list starts with a hardware-id-only
                        ' mask built from the real-machine flag, the DHCP state, the C: serial and
                        ' its hash, then adds one mask per macList entry.
                        Dim masklist As New List(Of String)


                        'last try with hardware id only
                        masklist.Add(ModuleLicense.GetMask(Math.Abs(CInt(ModuleLicense.IsRealmachine())), ModuleLicense.isEnabledDHCP(), cHDD, ModuleCrypto.AAA, ModuleCrypto.GetSHA256(cHDD)))

                        ' Because macList ends with the volume serial, that serial is also tried
                        ' as a MAC-style mask.
                        For macIndex As Integer = 0 To macList.Count - 1
                            masklist.Add(ModuleLicense.GetMask(macList(macIndex), False))
                        Next

                        For Each mask As String In masklist

                            ' Decode writes SError by reference. A match clears it and ends the
                            ' loop; otherwise the error from the last mask tried remains and keeps
                            ' the loop going.
                            If Decode(linesList.Item(i), _prdCode, mask, SError) Then
                                Exit While

                            End If
                        Next

                    End If

                    i += 1
                End While

                ' An error left after the last line is thrown, so the Catch adds the stack trace.
                If String.IsNullOrEmpty(SError) = False Then
                    Throw New Exception(SError)
                End If
                ' Instances are counted only when this process is not already serving a slot, so a
                ' repeat check does not count itself.
                If m_chkPipe Is Nothing OrElse m_chkPipe.Running = False Then
                    ' The Scales field of the license is the instance limit. Reaching it sets
                    ' InstancesLimitReached, which stops CheckLicense from offering the demo form.
                    If (CheckMultipleInstances(ModuleLicense.LicenseInfo.Scales)) Then
                        MsgBox("Maximun number of running licenses reached.", MsgBoxStyle.Critical, GetProductTitle)
                        ModuleLicense.InstancesLimitReached = True
                        Return False
                    Else
                        StartPipeCheckServer()
                    End If
                End If

                ' Duplicate scales are reported through the event only; they do not fail the
                ' check.
                Dim scalesList As List(Of stFoundScale) = ModuleCheckScales.CheckMultipleInstancesScales()
                If (scalesList.Count > 0) Then
                    RaiseEvent DuplicateScalesFound(scalesList)
                End If

                ' When IsRealmachine is False, the startup log runs synchronously and a False
                ' result becomes a revocation exception. Otherwise the log runs in the background
                ' and its result is ignored.
                If Not ModuleLicense.IsRealmachine() Then
                    If StartupLog() Then
                        If (ModuleLicense.sourceType = ModuleLicense.eSourceType.FILE) Then
                            ' The offline grace period applies only to file-based licenses.
                            Dim lastCheck As DateTime = ModuleLicense.GetLastOnlineCheckValue()
                            ' A Date compared with Nothing means its default value, so a missing
                            ' last-check record blocks the start.
                            If (lastCheck <> Nothing) Then
                                Dim sessionWithoutCheck As Integer = DateDiff(DateInterval.Day, lastCheck, ModuleLicense.GetSystemDate())
                                ' With OfflineDays 7: 0 days passes silently, 3 days warns "4
                                ' day/s left", and 7 or more blocks. A negative count, where the
                                ' system date is before the last check, also matches the second
                                ' case; -2 warns "9 day/s left".
                                Select Case (sessionWithoutCheck)
                                    Case 0
                                        'ok

                                    Case Is < ModuleLicense.LicenseInfo.OfflineDays

                                        MsgBox(String.Format("Warning:{0}You have only {1} day/s left to check the software license online.", vbCrLf, ModuleLicense.LicenseInfo.OfflineDays - sessionWithoutCheck), MsgBoxStyle.Exclamation)

                                    Case Else

                                        MsgBox(String.Format("License has not been checked for {0} days and it has been blocked.{1}The software cannot start.", ModuleLicense.LicenseInfo.OfflineDays, vbCrLf), MsgBoxStyle.Critical)
                                        Return False
                                End Select

                            Else
                                MsgBox(String.Format("License has not been checked for {0} days and it has been blocked.{1}The software cannot start.", ModuleLicense.LicenseInfo.OfflineDays, vbCrLf), MsgBoxStyle.Critical)
                                Return False

                            End If
                        Else
                            'do not check if using registry
                        End If
                    Else
                        Throw New Exception(String.Format("License with ID {0} is revoked on the server", ModuleLicense.LicenseInfo.ID))
                    End If
                Else
                    StartupLogAsync()
                End If
                ' The final result comes from the range checks on the loaded LicenseInfo.
                Return ValidateLicense()

            End If

        Catch ex As Exception
            ' Every failure becomes False, with SError holding the message and stack trace for the
            ' caller to read.
            SError = ex.Message + "call stack:" + ex.StackTrace
            Return False
        End Try

    End Function
    ''' <summary>
    ''' One decode attempt with a single mask. The ByRef SError parameter hides the module property,
    ''' so the caller's variable receives the text.
    ''' </summary>
    Private Function Decode(ByVal line As String, ByVal software As UInt16, ByVal mask As String, ByRef SError As String) As Boolean
        Dim ret As Boolean = False
        Dim tmp As String = ModuleCrypto.Base32Decode(line)

        If (tmp.Length > 0) Then


            ' A revoked line throws; inside CheckLicenseString this reaches the outer Catch and
            ' stops all further attempts.
            If Not tmp.StartsWith("REVOKED-") Then
                Dim strBytes() As Byte = Convert.FromBase64String(tmp)
                If (strBytes.Length > 0) Then
                    Dim decryptor As New Dec.clsDec(Dec.clsDec.KeySize.Key256Bits, ModuleCrypto.GetSHA256(mask))
                    strBytes = decryptor.AAA(strBytes)

                    Dim ptr As IntPtr = ModuleLicense.GetObjPtr(strBytes)
                    ModuleLicense.GetStructFromPtr(ptr, ModuleLicense.LicenseInfo)

                    If (ModuleLicense.LicenseInfo.SW = software) Then
                        SError = String.Empty
                        ret = True
                    Else
                        SError = String.Format("License is for a different software, was {0}, expected {1}", software, ModuleLicense.LicenseInfo.SW)
                    End If
                Else
                    SError = "Convert.FromBase64String failed"
                End If
            Else
                SError = "REVOKED!"
                Throw New Exception("REVOKED!")
            End If
        Else
            SError = "Base32Decode failed"
        End If

        Return ret
    End Function
    ''' <summary>
    ''' Probes pipe slots 1 to the limit; for a limit of 3 that is "_001", "_002" and "_003". Each
    ''' slot that accepts a connection is a running instance and is asked for its scale list.
    ''' Returns True when the count reaches the limit; a limit of 0 skips the loop and returns True.
    ''' </summary>
    Private Function CheckMultipleInstances(ByVal _InstancesLimit As Integer) As Boolean
        ' Cleared first so the list holds only scales from this probe.
        ModuleLicense.OtherInstancesScales.Clear()
        Dim InstancesCount As Integer = 0

        For I As Integer = 1 To _InstancesLimit
            Dim _Client As New PipeClient
            ' PadLeft gives three digits, so slot 7 becomes "_007".
            _Client.PipeName = PipeCheckServer & "_" & I.ToString.PadLeft(3, "0")
            If _Client.Connect Then
                InstancesCount += 1
                ' Reset before sending so the polling loop sees only this instance's reply.
                m_ClientPipeResponse = Nothing
                _Client.OnMessageReceived = PipeClientReceivedHandler
                _Client.SendMessage("SCLIST")
                Dim _timeout As Date = Now
                ' Polls every millisecond until a reply arrives or the timeout passes; a silent
                ' instance still counts toward the limit.
                While (DateDiff(DateInterval.Second, _timeout, Now) <= m_PipeReceiveTimeout)
                    If m_ClientPipeResponse Is Nothing Then
                        Thread.Sleep(1)
                    Else
                        Exit While
                    End If
                End While
                If Not String.IsNullOrEmpty(m_ClientPipeResponse) Then
                    ModuleLicense.OtherInstancesScales.AddRange(ModuleCheckScales.ScaleListFromString(m_ClientPipeResponse))
                End If
                ' Detached so a late reply from this slot no longer reaches the callback.
                _Client.OnMessageReceived = Nothing
            Else
                ' Only the first unanswered slot is kept.
                If m_FirstAvailablePipeNumber = 0 Then
                    m_FirstAvailablePipeNumber = I
                End If
            End If
            _Client.Disconnect()
            If InstancesCount >= _InstancesLimit Then Exit For
        Next
        If InstancesCount >= _InstancesLimit Then Return True Else Return False
    End Function

    Private Sub StartPipeCheckServer()
        m_chkPipe = New PipeServer
        ' Listens on the slot recorded as free; this is never reached once the limit was hit.
        m_chkPipe.PipeName = PipeCheckServer & "_" & m_FirstAvailablePipeNumber.ToString.PadLeft(3, "0")
        m_chkPipe.OnMessageReceived = PipeServerReceivedHandler
        m_chkPipe.StartServer()
    End Sub

    Private Sub StopPipeCheckServer()
        If (m_chkPipe Is Nothing = False) Then
            If m_chkPipe.Running Then m_chkPipe.StopServer()
            m_chkPipe = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Messages other than "SCLIST" are ignored.
    ''' </summary>
    Private Sub ServerPipe_OnMessageReceived(ByVal _Client As Client, ByVal _Message As String)
        Select Case _Message
            ' The reply is this instance's configured scales as a string, which the asking side
            ' parses with ScaleListFromString.
            Case "SCLIST"
                'resp with list of scales
                m_chkPipe.SendMessage(ModuleCheckScales.ScaleListToString(ModuleCheckScales.GetConfiguredScales()))
        End Select
    End Sub

    Private Sub ClientPipe_OnMessageReceived(ByVal _Message As String)
        ' Stores the raw reply for the polling loop in CheckMultipleInstances.
        m_ClientPipeResponse = _Message
    End Sub


End Module

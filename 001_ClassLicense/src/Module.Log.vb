Imports System.Threading

Partial Public Module ModuleCheck
    ''' <summary>
    ''' Holds the background thread started by StartupLogAsync. The reference is kept after the
    ''' thread ends, so every later call takes the Else branch.
    ''' </summary>
    Private m_StartupLog As System.Threading.Thread = Nothing

    'comanda inceput rulare program
    Public Sub StartupLogAsync()
        ' On the first call, StartupLog runs on a background thread so the license check does not
        ' wait out the HTTP timeouts. IsBackground lets the process exit while a request is still
        ' pending.
        If m_StartupLog Is Nothing Then
            m_StartupLog = New System.Threading.Thread(AddressOf StartupLogSub)
            m_StartupLog.IsBackground = True
            m_StartupLog.Priority = ThreadPriority.Normal
            m_StartupLog.Start()
        Else
            ' On later calls, once the earlier thread has ended, the reference is dropped and
            ' StartupLog runs synchronously on the caller's thread. While that thread is still
            ' alive, the call does nothing.
            If m_StartupLog.IsAlive = False Then
                m_StartupLog.Abort()
                m_StartupLog = Nothing
                StartupLog()
            End If
        End If

    End Sub
    Private Sub StartupLogSub()
        StartupLog()
    End Sub

    Public Function StartupLog() As Boolean
        ' State code sent to the log: 1 before CheckLicense has ever completed, 4 once
        ' m_DoneFirstCheck is set at the end of a check. CloseLog sends 2 and the error report
        ' sends 3.
        Dim iState As Integer = CInt(IIf(m_DoneFirstCheck, 4, 1))
        ' The query carries the state, the license ID, a Base32-encoded machine mask and the local
        ' time in sortable "s" form, with a 2000 ms timeout. The mask is built from the
        ' real-machine flag, the MAC with colons removed, the serial of the system drive letter
        ' and the PC name. GetHTTPResponse returns Nothing when the request itself fails.
        Dim strResponse As String = GetHTTPResponse(String.Format("http://license.jalnotro.com/Log.aspx?s={0}&lid={1}&m={2}&d={3}", iState.ToString(), ModuleLicense.LicenseInfo.ID, ModuleCrypto.Base32Encode(ModuleLicense.GetMask(Math.Abs(CInt(ModuleLicense.IsRealmachine())), 0, ModuleLicense.GetMACAddress().Replace(":", ""), ModuleLicense.GetVolumeSerial(System.Environment.GetFolderPath(Environment.SpecialFolder.System)(0)), ModuleLicense.GetPCName(False))), DateTime.Now.ToString("s")), 2000)
        ' A second try with a 5000 ms timeout happens only when IsRealmachine is False and the
        ' first reply was Nothing. A server error reply comes back as String.Empty, not Nothing,
        ' so it is not retried.
        If Not ModuleLicense.IsRealmachine() And strResponse Is Nothing Then
            strResponse = GetHTTPResponse(String.Format("http://license.jalnotro.com/Log.aspx?s={0}&lid={1}&m={2}&d={3}", iState.ToString(), ModuleLicense.LicenseInfo.ID, ModuleCrypto.Base32Encode(ModuleLicense.GetMask(Math.Abs(CInt(ModuleLicense.IsRealmachine())), 0, ModuleLicense.GetMACAddress().Replace(":", ""), ModuleLicense.GetVolumeSerial(System.Environment.GetFolderPath(Environment.SpecialFolder.System)(0)), ModuleLicense.GetPCName(False))), DateTime.Now.ToString("s")), 5000)
        End If

        ' LastErrorCode is shared with GetHTTPResponse, which adds to it on failures or sets it
        ' from an "[ERR:code...]" reply. A value of 256 revokes the license client and returns
        ' False.
        Select Case ModuleLicense.LastErrorCode
            Case 256
                StartupLog = False
                ModuleLicense.RevokeLicenseClient()
                Exit Function
        End Select

        StartupLog = True
        ' Every other case returns True. A non-empty reply is taken as the server's date and time.
        If Not String.IsNullOrEmpty(strResponse) Then
            Dim dtServer As DateTime = DateTime.MinValue
            DateTime.TryParse(strResponse, dtServer)
            ' TryParse leaves MinValue when the text is not a date, so only a parsed server date
            ' is stored. It is stored only when IsRealmachine is False.
            If dtServer <> DateTime.MinValue Then
                If Not ModuleLicense.IsRealmachine() Then ModuleLicense.SetLastRunValue(dtServer)
            End If
        End If
    End Function

    'comanda descarcare program
    Public Sub CloseLog()
        ' Sends state 2 with the same identity fields and a 1000 ms timeout; the reply is ignored.
        GetHTTPResponse(String.Format("http://license.jalnotro.com/Log.aspx?s=2&lid={0}&m={1}&d={2}", ModuleLicense.LicenseInfo.ID, ModuleCrypto.Base32Encode(ModuleLicense.GetMask(Math.Abs(CInt(ModuleLicense.IsRealmachine())), 0, ModuleLicense.GetMACAddress().Replace(":", ""), ModuleLicense.GetVolumeSerial(System.Environment.GetFolderPath(Environment.SpecialFolder.System)(0)), ModuleLicense.GetPCName(False))), DateTime.Now.ToString("s")), 1000)

    End Sub

    'comanda eroare
    Public Sub ErrorLog(ByVal e As System.Threading.ThreadExceptionEventArgs)
        ' Runs synchronously on the thread that raised the exception.
        ErrorLogThreadProc(e)
    End Sub

    Private Sub ErrorLogThreadProc(ByVal e As System.Threading.ThreadExceptionEventArgs)
        ' The state 3 report carries only the license identity and the time; nothing from the
        ' exception in e is sent.
        GetHTTPResponse(String.Format("http://license.jalnotro.com/Log.aspx?s=3&lid={0}&m={1}&d={2}", ModuleLicense.LicenseInfo.ID, ModuleCrypto.Base32Encode(ModuleLicense.GetMask(Math.Abs(CInt(ModuleLicense.IsRealmachine())), 0, ModuleLicense.GetMACAddress().Replace(":", ""), ModuleLicense.GetVolumeSerial(System.Environment.GetFolderPath(Environment.SpecialFolder.System)(0)), ModuleLicense.GetPCName(False))), DateTime.Now.ToString("s")), 1000)
    End Sub

End Module

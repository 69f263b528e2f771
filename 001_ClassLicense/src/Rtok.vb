Imports System.Threading

Public Module Rtok
    ''' <summary>
    ''' Callback that every exit path ends by calling: True only after the activation code has been
    ''' raised, False on any failure.
    ''' </summary>
    Public Delegate Sub EndCheck(ByVal value As Boolean)

    ''' <summary>
    ''' Raised with values 1 through 6 as the check advances, so a listener can show progress out of
    ''' six steps.
    ''' </summary>
    Public Event ProgressChange(ByVal i As Short)

    ''' <summary>
    ''' Blocks on a DNS lookup, two HTTP requests given a 10000 timeout argument and a one-second
    ''' pause; the outcome is reported through EndCheck rather than a return value.
    ''' </summary>
    Public Sub ThreadSafeProc(ByVal m_token As String, ByVal EndCheck As EndCheck)
        Try
            ' Reset first so LastErrorCode reflects only this run: a DNS exception adds 4, a
            ' missing host entry 8, a short token reply 16 and a short activation reply 32.
            LastErrorCode = 0
            LastErrorData = String.Empty

            ' Try get license.jalnotro.com
            Dim h As Net.IPHostEntry = Nothing
            Try
                h = Net.Dns.GetHostEntry("license.jalnotro.com")
            Catch ex As Exception
                LastErrorCode += 4UI
                EndCheck(False)
                Exit Sub
            End Try

            ' Case error: DNS fail
            If h Is Nothing Then
                LastErrorCode += 8UI
                EndCheck(False)
                Exit Sub
            End If

            ' Update progress
            RaiseEvent ProgressChange(1)

            'Step 0: Prepare token signature
            Dim dataString As String = String.Format("{0};{1};{2};{3};{4};{5};{6}", Date.Now.ToString("s"), GetMACAddress().Replace(":", ""), GetPCName(False), IIf(IsRealmachine(), "0", GetInt32FromIP(GetDCIP())), m_token, Application_ProductName, Application_ProductVersion)
            ' The seven semicolon-separated fields, led by the local time in sortable format, are
            ' UTF-8 encoded and then Base64, forming the t parameter.
            Dim data As String = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(dataString))

            'Update progress
            RaiseEvent ProgressChange(2)

            'Step 1: Validate token
            Dim ValidateTokenAddress As String = "http://license.jalnotro.com/ValidateToken.aspx?t=" & data
            Dim ValidateTokenResponse As String = GetHTTPResponse(ValidateTokenAddress, 10000)

            ' An empty reply fails without adding any error code.
            If String.IsNullOrEmpty(ValidateTokenResponse) Then
                EndCheck(False)
                Exit Sub
            End If

            If ValidateTokenResponse.Length < 20 Then
                LastErrorCode += 16UI
                EndCheck(False)
                Exit Sub
            End If

            'Update progress
            RaiseEvent ProgressChange(3)

            Dim mask As String = Base32Encode(GetMask(Nothing, False))

            'Update progress
            RaiseEvent ProgressChange(4)

            'Step 2: Receive activation code
            Dim RequestActivationCodeAddress As String = String.Format("http://license.jalnotro.com/RequestActivationCode.aspx?m={0}&k={1}&v={2}", mask, ValidateTokenResponse, 1.ToString)
            ' The validation reply is passed back unchanged as the k parameter, beside the Base32
            ' mask and a version of 1.
            Dim RequestActivationCodeResponse As String = GetHTTPResponse(RequestActivationCodeAddress, 10000)

            If String.IsNullOrEmpty(RequestActivationCodeResponse) Then
                EndCheck(False)
                Exit Sub
            End If

            ' The 71-character minimum is checked before a trailing CRLF is stripped, so those two
            ' characters count toward it.
            If RequestActivationCodeResponse.Length < 71 Then
                LastErrorCode += 32UI
                EndCheck(False)
                Exit Sub
            End If
            ' Only one trailing CRLF is removed; dashes go when the code is raised, so AB-CD
            ' reaches listeners as ABCD.
            If RequestActivationCodeResponse.EndsWith(vbCrLf) Then
                RequestActivationCodeResponse = RequestActivationCodeResponse.Substring(0, RequestActivationCodeResponse.Length - 2)
            End If

            'Update progress
            RaiseEvent ProgressChange(5)

            'Return license code
            RaiseEvent SetLicenseValueDelegate(RequestActivationCodeResponse.Replace("-", ""))
            If Not IsRealmachine() Then SetLastRunValue(GetSystemDate())

            'Update progress
            RaiseEvent ProgressChange(6)

            Thread.Sleep(1000)
            EndCheck(True)
        Catch ex As Exception
            ' Adding 0 leaves the value already set, so an unexpected exception reports False
            ' without its own code.
            LastErrorCode += 0L
            EndCheck(False)
        End Try
    End Sub

    Public Event SetLicenseValueDelegate(ByVal _code As String)

End Module

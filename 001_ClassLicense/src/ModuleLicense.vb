Imports Microsoft.Win32
Imports Microsoft.Win32.Registry
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports System.IO
Imports System.Text
Imports System.Collections.Generic
Imports System.Threading
Imports System.Reflection
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.ComponentModel
Imports System.CodeDom
Imports System.CodeDom.Compiler
Imports System.Environment
Imports System.DirectoryServices
Imports System.DirectoryServices.ActiveDirectory
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Diagnostics.Debug
Imports System.Windows.Forms

''' <summary>
''' Module-level licensing state and helpers shared by the whole program. LicenseInfo, sourceType
''' and the LastError fields hold state that the other methods read and write. Machine data (MAC
''' addresses, system volume serial, PC name, virtual-machine flag) is gathered and packed into
''' "mask" strings. The license text is read and written either to License.lic beside the executable
''' or through DataManager, depending on sourceType. The last online check is stored in the registry
''' or in a hidden Checks.lic file. Activation goes through DBRegister and CheckEnd, and user-facing
''' messages pile up in errorlist.
''' </summary>
Public Module ModuleLicense

#Region "Enums & Classes & Structs"

    ''' <summary>
    ''' enumeration for error codes - NETWORK LOG
    ''' </summary>
    ''' <remarks>Moved from "ModuleChecks". Updated "ModuleChecks.GetErrorDescription"</remarks>
    Enum eLogErrorCodes As UInteger
        ''' <summary>
        ''' Each nonzero value is a distinct power of two, so several failures can be OR-ed into
        ''' LastErrorCode and listed again by GetErrorDescription. For example, 1 Or 4 gives 5,
        ''' which names CANNOT_REACH_REMOTE_SERVER and CANNOT_RESOLVE_HOST.
        ''' </summary>
        NONE = 0
        CANNOT_REACH_REMOTE_SERVER = 1
        RESPONSE_NULL = 2
        CANNOT_RESOLVE_HOST = 4
        HOST_IS_NULL = 8
        STATUS_NOT_IN_URL = 16
        LICENSE_ID_NOT_IN_URL = 32
        MASK_ID_NOT_IN_URL = 64
        DATE_ID_NOT_IN_URL = 128
        LICENSE_INVALID_REQUEST_REVOKE = 256
        INVALID_STATUS = 512
        INVALID_LICENSE_ID = 1024
    End Enum
    ''' <summary>
    ''' enumeration for error codes - REVOKE LICENSE
    ''' </summary>
    ''' <remarks>Created</remarks>
    Enum eRevokeErrorCodes As UInteger
        ''' <summary>
        ''' Single-bit codes, so a combined LastErrorCode can be split back into names by
        ''' GetErrorDescription(code, GetType(eRevokeErrorCodes)).
        ''' </summary>
        CANNOT_REACH_REMOTE_SERVER = 1
        RESPONSE_NULL = 2
        CANNOT_RESOLVE_HOST = 4
        HOST_IS_NULL = 8
        LICENSEID_NOT_IN_URL = 16
        CFCODE_NOT_IN_URL = 32
        SWCODE_NOT_IN_URL = 64
        MASK_NOT_IN_URL = 128
        WRONG_FORMAT_LICENSEID = 256
        INVALID_LICENSEID = 512
        WRONG_FORMAT_CFCODE = 1024
        INVALID_CFCODE = 2048
        WRONG_FORMAT_SWCODE = 4096
        INVALID_SWCODE = 8192
        INVALID_MASK = 16384
        REVOKE_PROCEDURE_ERROR = 32768
        INVALID_RESPONSE = 65536
    End Enum
    ''' <summary>
    ''' enumeration for error codes - ACTIVATION CODE
    ''' </summary>
    ''' <remarks>Created</remarks>
    Enum eActivationErrorCodes As UInteger
        ''' <summary>
        ''' Codes are combined bitwise into LastErrorCode. CheckEnd tests the
        ''' ALREADY_ACTIVATED_TOKEN bit with And, and then lists every set flag through
        ''' GetErrorDescription.
        ''' </summary>
        CANNOT_REACH_REMOTE_SERVER = 1
        RESPONSE_NULL = 2
        CANNOT_RESOLVE_HOST = 4
        HOST_IS_NULL = 8
        RESPONSE_INVALID_TOKEN = 16
        RESPONSE_INVALID_REQUEST_CODE = 32
        ACTIVATION_GENERIC_ERROR = 64
        DATA_TOKEN_NOT_IN_URL = 128
        DATA_TOKEN_NOT_IN_CORRECT_FORMAT = 352
        INVALID_DATA_IN_TOKEN_DATA = 512
        INVALID_DATETIME_IN_TOKEN_DATA = 1024
        INVALID_MAC_IN_TOKEN_DATA = 2048
        INVALID_PCNAME_IN_TOKEN_DATA = 4096
        INVALID_DHCPIP_IN_TOKEN_DATA = 8192
        INVALID_TOKEN_IN_TOKEN_DATA = 16384
        TOKEN_NOT_FOUND = 32768
        TOO_MANY_RETRY_WITH_INVALID_TOKEN_DATA = 65536
        INVALID_PRODUCTNAME_IN_TOKEN_DATA = 131072
        INVALID_PRODUCTVERSION_IN_TOKEN_DATA = 262144
        SESSION_KEY_NOT_IN_URL = 524288
        INVALID_SESSION_KEY_IN_URL = 1048576
        REQUEST_CODE_NOT_IN_URL = 2097152
        EMPTY_REQUEST_CODE_IN_URL = 4194304
        INVALID_REQUEST_CODE_FORMAT = 8388608
        INVALID_MAC_ADDRESSES = 16777216
        INVALID_PC_NAME = 33554432
        INVALID_VIRTUAL_FLAG = 67108864
        INVALID_HD_SN = 134217728
        VALIDATE_TOKEN_PROCEDURE_ERROR = 268435456
        REQUEST_ACTIVATION_PROCEDURE_ERROR = 536870912
        ALREADY_ACTIVATED_TOKEN = 1073741824
    End Enum
    ''' <summary>
    ''' Possible source of takedata
    ''' </summary>
    ''' <remarks></remarks>
    Enum eSourceType As Byte
        ''' <summary>
        ''' Selects the backing store used by GetLicenseFileValue, SetLicenseValue, SetLastRunValue,
        ''' FixLicenseFile and UpdateLicenseFromServer. FILE uses License.lic and Checks.lic; BD
        ''' goes through DataManager.
        ''' </summary>
        FILE = 0
        BD = 1
    End Enum
    ''' <summary>
    ''' license modes
    ''' </summary>
    ''' <remarks></remarks>
    Enum eModes As Byte
        PRO = 39
        BASE = 66
    End Enum
    ''' <summary>
    ''' licensed modules (bit flags)
    ''' </summary>
    ''' <remarks></remarks>
    Enum eModules As UInt16
        ''' <summary>
        ''' Each module is one bit of a UInt16, so any set of modules fits in stLicData.Modules. For
        ''' example, MOD_1 Or MOD_3 is 5, and MOD_16 is the top bit, 32768.
        ''' </summary>
        MOD_1 = 1
        MOD_2 = 2
        MOD_3 = 4
        MOD_4 = 8
        MOD_5 = 16
        MOD_6 = 32
        MOD_7 = 64
        MOD_8 = 128
        MOD_9 = 256
        MOD_10 = 512
        MOD_11 = 1024
        MOD_12 = 2048
        MOD_13 = 4096
        MOD_14 = 8192
        MOD_15 = 16384
        MOD_16 = 32768
    End Enum
    ''' <summary>
    ''' start modes
    ''' </summary>
    ''' <remarks></remarks>
    Enum eStartModes As Byte
        ''' <summary>
        ''' Values start at zero, so a default (uninitialised) start mode reads as CLOSE.
        ''' </summary>
        CLOSE = 0
        REGISTER = 1
        DEMO = 2
    End Enum
    ''' <summary>
    ''' File Values
    ''' </summary>
    ''' <remarks>code=the string passed from user</remarks>
    Structure stLicData
        ''' <summary>
        ''' Plain value structure held in LicenseInfo. ID is written into Checks.lic and into the
        ''' remote license query. DC holds an IPv4 address as a UInt32, which GetSystemDate decodes
        ''' with GetIPFromInt32. GetStructPtr and GetStructFromPtr copy the whole structure to and
        ''' from unmanaged memory.
        ''' </summary>
        Dim ID As UInt16     'da passare dall'utente
        Dim SW As UInt16     'da passare dall'utente
        Dim Scales As UInt16 'da passare dall'utente
        Dim CFCode As UInt32 'da passare dall'utente
        Dim ActivationDate As UInt32 'da passare dall'utente
        Dim ExpireDate As UInt32 'da passare dall'utente
        Dim DC As UInt32     'da passare dall'utente
        Dim OfflineDays As Byte
        Dim Modules As UInt16
        Dim Mode As Byte
        Dim KeyCode As UInt16
    End Structure
    ''' <summary>
    ''' used in GetSystemDate()
    ''' </summary>
    ''' <remarks></remarks>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure stTInfo

        ' For all the attributes below unknown = -1L

        ' Number of seconds since 00:00:00, 1/1/70 (UTC)
        Public itod_elapsedt As Integer

        ' Number of milliseconds (0-999)
        Public itod_msecs As Integer

        ' Number of hours (0-23)
        Public itod_hours As Integer

        ' Number of minutes (0-59)
        Public itod_mins As Integer

        ' Number of seconds (0-59)
        Public itod_secs As Integer

        ' Number of hundredths of a second (0-99)
        Public itod_hunds As Integer

        ' Time zone of server in min away from UTC
        Public itod_timezone As Integer

        ''' <summary>
        ''' Marshal.PtrToStructure copies by position, so these twelve Integer fields must keep this
        ''' order and this sequential layout to line up with the buffer that NetRemoteTOD returns.
        ''' Only itod_elapsedt and itod_timezone are read, in GetServerTime.
        ''' </summary>
        Public itod_tinterval As Integer
        Public itod_day As Integer
        Public itod_month As Integer
        Public itod_year As Integer
        Public itod_weekday As Integer
    End Structure

#End Region

#Region "Variables"

    ''' <summary>
    ''' Time of run in DEMO mode
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DEMO_TIME As UInt32 = 1000 * 60 * 10
    ''' <summary>
    ''' Evaluates to 36,000,000. With the same 1000*60 factors as DEMO_TIME (600,000, ten minutes),
    ''' this is ten hours in milliseconds.
    ''' </summary>
    Public Const RECHECK_TIME As UInt32 = 1000 * 60 * 60 * 10
    Public Const DEMO_LICENSE As Int64 = 9176084246753902488
    Public Const DEMO_LICID As UInt16 = 65432
    ''' <summary>
    ''' obligatory length for a valid "licenseKeyCle" in "Pass.key" file
    ''' </summary>
    ''' <remarks></remarks>
    Public Const PASSKEY_VALID_LENGTH As Int16 = 20

    ''' <summary>
    ''' Prefix that RevokeLicenseClient puts in front of the current license text before
    ''' Base32-encoding it and saving it back.
    ''' </summary>
    Public Const REVOKED_LICENSE_STRING = "REVOKED-"

    ''' <summary>
    ''' Shared license state read by other methods here. ID goes into Checks.lic and the remote
    ''' license query, and a nonzero DC lets GetSystemDate skip domain-controller discovery.
    ''' </summary>
    Public LicenseInfo As stLicData

    Private DBTargetList() As String
    ''' <summary>
    ''' internal Application_ProductName (do not use from code)
    ''' </summary>
    ''' <remarks></remarks>
    Private _application_ProductName As String = String.Empty
    ''' <summary>
    ''' internal Application_ProductVersion (do not use from code)
    ''' </summary>
    ''' <remarks></remarks>
    Private _application_ProductVersion As String = String.Empty
    ''' <summary>
    ''' internal Application_ProductCode (do not use from code)
    ''' </summary>
    ''' <remarks></remarks>
    Private _application_ProductCode As UInt16 = 0
    ''' <summary>
    ''' last recorded error code for input validation
    ''' </summary>
    ''' <remarks></remarks>
    Public LastErrorCode As UInt32 = 0
    ''' <summary>
    ''' (optional) data associated to the last error code
    ''' </summary>
    ''' <remarks></remarks>
    Public LastErrorData As String = String.Empty
    ''' <summary>
    ''' pubblic flag (readonly) to know when the instances limit is reached on database keyform
    ''' </summary>
    ''' <remarks>setted by MODNetwork.networkProcess, checked by frmKeyMng at FormLoad and at connection status change</remarks>
    Public InstancesLimitReached As Boolean = False
    ''' <summary>
    ''' pubblic buffer to store all scales data found by ModuleCheck.getOtherInstancesNumber
    ''' </summary>
    ''' <remarks></remarks>
    Public OtherInstancesScales As New List(Of Common.stFoundScale)

    ''' <summary>
    ''' controls where to get data from
    ''' </summary>
    ''' <remarks>default : File</remarks>
    Public sourceType As eSourceType = eSourceType.FILE
    ''' <summary>
    ''' Backing field for SaveOnDB. SetDbAccess changes sourceType, not this flag.
    ''' </summary>
    Private _saveOnDB As Boolean = False

    ''' <summary>
    ''' Receives every activation message from CheckEnd, success included, through
    ''' LabelTextChangeThreadSafeProc. The list is only ever appended to here, so messages
    ''' accumulate across calls.
    ''' </summary>
    Public errorlist As New List(Of String)

#End Region

#Region "DLL Inclusions"

    <DllImport("kernel32.dll", SetLastError:=True, CharSet:=CharSet.Auto)> _
    Private Function GetVolumeInformation(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef RootPathName As String, _
            ByVal VolumeNameBuffer As StringBuilder, _
            ByVal VolumeNameSize As UInt32, _
            ByRef VolumeSerialNumber As UInt32, _
            ByRef MaximumComponentLength As UInt32, _
            ByRef FileSystemFlags As UInt32, _
            ByVal FileSystemNameBuffer As StringBuilder, _
            ByVal FileSystemNameSize As UInt32) As UInt32
    End Function
    ''' <summary>
    ''' A nonzero return is taken as "running inside a virtual machine" by IsRealmachine.
    ''' </summary>
    <DllImport("VMCheck.dll", SetLastError:=True, CharSet:=CharSet.Auto)> _
    Private Function IsInsideVPC() As UInt32
    End Function
    <DllImport("VMCheck.dll", SetLastError:=True, CharSet:=CharSet.Auto)> _
    Private Function IsInsideVMWare() As UInt32
    End Function
    ''' <summary>
    ''' On success (status 0), BufferPtr receives a pointer to a time-of-day buffer that
    ''' GetServerTime reads as stTInfo. A positive status is turned into a Win32Exception there.
    ''' </summary>
    <DllImport("netapi32.dll", SetLastError:=True, CharSet:=CharSet.Auto)> _
    Private Function NetRemoteTOD(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef UncServerName As String, _
            ByRef BufferPtr As IntPtr) As Int32
    End Function
    <DllImport("netapi32.dll", SetLastError:=True, CharSet:=CharSet.Auto)> _
    Private Sub NetApiBufferFree(ByRef bufPtr As IntPtr)
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' The upper-cased product name is the registry value name that GetLastOnlineCheckValue looks
    ''' up under VMChecks.
    ''' </summary>
    Public Property Application_ProductName() As String
        Get
            Return _application_ProductName
        End Get
        Set(ByVal value As String)
            _application_ProductName = value
        End Set
    End Property
    ''' <summary>
    ''' get or set the product version (ie: 1.0)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Application_ProductVersion() As String
        Get
            Return _application_ProductVersion
        End Get
        Set(ByVal value As String)
            _application_ProductVersion = value
        End Set
    End Property
    ''' <summary>
    ''' get or set the product code (ie: 8 alphanumeric chars)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Application_ProductCode() As UInt16
        Get
            Return _application_ProductCode
        End Get
        Set(ByVal value As UInt16)
            _application_ProductCode = value
        End Set
    End Property

    ''' <summary>
    ''' Always resolves beside the running executable, so the license file follows the install
    ''' folder, not the working directory.
    ''' </summary>
    Private ReadOnly Property LicenseFilePath As String
        Get
            Dim _dir As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            Return System.IO.Path.Combine(_dir, "License.lic")
        End Get
    End Property

    ''' <summary>
    ''' Hidden, read-only file holding the last online check, written by SetLastRunValue and read
    ''' back by GetLastOnlineCheckValue.
    ''' </summary>
    Private ReadOnly Property ChecksFilePath As String
        Get
            Dim _dir As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            Return System.IO.Path.Combine(_dir, "Checks.lic")
        End Get
    End Property

    ''' <summary>
    ''' controls where to save data
    ''' </summary>
    ''' <remarks>default : File</remarks>
    Public Property SaveOnDB() As Boolean
        Get
            Return _saveOnDB
        End Get
        Set(ByVal value As Boolean)
            _saveOnDB = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns the WMI VolumeSerialNumber text for a single upper-case drive letter, or Nothing
    ''' otherwise. "c" fails the IndexOf test. "CD" passes IndexOf but fails the length test. An
    ''' empty string passes IndexOf (which returns 0) but also fails the length test.
    ''' </summary>
    Public Function GetVolumeSerial(ByVal DriveLetter As String) As String
        Dim Result As String = Nothing
        Dim vLetters As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        If vLetters.IndexOf(DriveLetter) = -1 Then Return Result
        If DriveLetter.Length = 1 Then
            ' Builds the WMI path Win32_LogicalDisk.DeviceID="C:" from the letter. Chr(34)
            ' supplies the double quotes around the device id.
            Dim Machine As New ManagementObject("Win32_LogicalDisk.DeviceID=" & Chr(34) & DriveLetter & ":" & Chr(34))
            Dim dat As PropertyData
            For Each dat In Machine.Properties
                ' Scans the properties by name and stops at the first match. If the property is
                ' absent, Result stays Nothing.
                If dat.Name = "VolumeSerialNumber" Then
                    Result = dat.Value.ToString()
                    Exit For
                End If
            Next
            dat = Nothing
            Machine.Dispose()
            Machine = Nothing
        End If
        Return Result
    End Function
    ''' <summary>
    ''' gets the concatenated String of all MAC address
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMACAddress() As String
        ' Concatenates the colon-formatted addresses from GetMACAddresses with no separator. For
        ' example, two adapters give "00:1A:..:5E00:1B:..:6F", and GetMask later strips the
        ' colons.
        Dim _macs As String = ""
        For Each Item As String In GetMACAddresses()
            _macs &= Item
        Next
        'Added to force at least one mac address if no active adapter is found ************************************************************************************************
        System.Diagnostics.Debug.Assert(_macs.Length <> 0, "No MAC Address found, used 00:00:00:00:00:00")
        ' With no qualifying adapter, twelve "0" characters are used, so masks built from this
        ' value always have a non-empty MAC part.
        If _macs.Length = 0 Then _macs = New String("0", 12)
        Return _macs
    End Function
    ''' <summary>
    ''' gets a List(of string) with foud MAC addresses
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMACAddresses() As List(Of String)
        Dim results As New List(Of String)
        Dim adapterProperties As IPGlobalProperties = IPGlobalProperties.GetIPGlobalProperties()
        Dim networkInterfaces() As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces()
        ' A null or empty interface array simply yields an empty list.
        If networkInterfaces IsNot Nothing AndAlso networkInterfaces.Length > 0 Then

            For Each _network As NetworkInterface In networkInterfaces
                ' Only adapter types accepted by isValidNetworkMAC contribute. Interfaces whose
                ' physical address has no bytes are also skipped below.
                If isValidNetworkMAC(_network) Then
                    Dim adapterProperty As IPInterfaceProperties = _network.GetIPProperties()
                    Dim _physicalAddress As PhysicalAddress = _network.GetPhysicalAddress
                    Dim _address() As Byte = _physicalAddress.GetAddressBytes
                    If _address.Length > 0 Then
                        Dim _macs As String = String.Empty
                        ' Formats each byte as two upper-case hex digits joined by ':'. For
                        ' example, bytes 0,26,43 become "00:1A:2B", with no colon after the last
                        ' byte.
                        For _j As Integer = 0 To _address.Length - 1
                            _macs &= _address(_j).ToString("X2")
                            If _j <> _address.Length - 1 Then _macs &= ":"
                        Next
                        System.Diagnostics.Debug.WriteLine(String.Format("{0}---{1}---{2}", _network.NetworkInterfaceType.ToString(), _network.Description, _macs))
                        results.Add(_macs)
                    End If
                End If
            Next
        End If
        Return results
    End Function

    Private Function isValidNetworkMAC(ByRef network As NetworkInterface) As Boolean
        Dim result As Boolean = False
        ' Whitelist of physical adapter types. Any type not listed, such as Loopback, Tunnel or
        ' Ppp, makes the adapter ineligible for the mask.
        Select Case network.NetworkInterfaceType
            Case NetworkInterfaceType.Ethernet, NetworkInterfaceType.Ethernet3Megabit, NetworkInterfaceType.GenericModem, NetworkInterfaceType.FastEthernetT, NetworkInterfaceType.FastEthernetFx, NetworkInterfaceType.Wireless80211, NetworkInterfaceType.GigabitEthernet
                result = True
        End Select
        Return result
    End Function

    ''' <summary>
    ''' gets a List(of string) with foud MAC addresses
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>legacy way: may report fake macs after resuming from hibernation</remarks>
    Public Function GetMACAddresses_OLD() As List(Of String)
        Dim Result As New List(Of String)
        Dim Machine As ManagementClass
        Dim MachineObject As ManagementObject
        Dim MachineObjectCollection As ManagementObjectCollection
        Dim IDs As New List(Of Integer)
        ' First WMI pass: collect the Index of every adapter configuration that has DHCP or IP
        ' enabled and reports a MAC address.
        Machine = New ManagementClass("Win32_NetworkAdapterConfiguration")
        MachineObjectCollection = Machine.GetInstances()
        For Each MachineObject In MachineObjectCollection
            If MachineObject("DHCPEnabled") = True Or MachineObject("IPEnabled") = True Then
                If MachineObject("MacAddress") IsNot Nothing Then
                    IDs.Add(CInt(MachineObject("Index")))
                End If
            End If
        Next
        ' Second pass: keep adapters whose Index was collected and whose PNPDeviceID does not
        ' start with BTH, USB or ROOT (case-insensitive). The MAC comes back in WMI's own text
        ' format.
        Machine = New ManagementClass("Win32_NetworkAdapter")
        MachineObjectCollection = Machine.GetInstances()
        For Each MachineObject In MachineObjectCollection
            If MachineObject("Index") IsNot Nothing Then
                If IDs.Contains(CInt(MachineObject("Index"))) Then
                    If MachineObject("PNPDeviceID") IsNot Nothing Then
                        If Not (MachineObject("PNPDeviceID").ToString.ToUpper.StartsWith("BTH") _
                          Or MachineObject("PNPDeviceID").ToString.ToUpper.StartsWith("USB") _
                          Or MachineObject("PNPDeviceID").ToString.ToUpper.StartsWith("ROOT")) Then
                            Result.Add(MachineObject("MACAddress").ToString())
                        End If
                    End If
                End If
            End If
        Next
        IDs.Clear()
        IDs = Nothing
        MachineObject = Nothing
        MachineObjectCollection.Dispose()
        MachineObjectCollection = Nothing
        Machine.Dispose()
        Machine = Nothing
        Return Result
    End Function

    ''' <summary>
    ''' get the current Domain/PCName combo
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Active</remarks>
    Public Function GetPCName(Optional ByVal ExcludeDomain As Boolean = False) As String
        ' IIf picks the format string. "{1}" ignores the domain argument, so the result is either
        ' "DOMAIN\MACHINE" or just "MACHINE".
        Return String.Format(IIf(ExcludeDomain, "{1}", "{0}\{1}"), UserDomainName, MachineName)
    End Function

    ''' <summary>
    ''' The checks run in order: the two VMCheck.dll probes, then the baseboard test. The first one
    ''' that reports a virtual environment returns False immediately.
    ''' </summary>
    Public Function IsRealmachine() As Boolean
        Dim Result As Boolean = True
        If IsInsideVPC() Then Return False
        If IsInsideVMWare() Then Return False
        If IsInsideHypervisor() Then Return False
        Return Result
    End Function

#Region "Virtualization check"

    ''' <summary>
    ''' check for virtual environment by WmIC Method
    ''' </summary>
    ''' <returns>true if found, false if not found</returns>
    ''' <remarks>added to follow OWASP top10 2010, still to be improved</remarks>
    Private Function IsInsideHypervisor() As Boolean
        Dim result As Boolean = False
        Dim Machine As New ManagementClass("Win32_BaseBoard")
        Dim MachineObject As ManagementObject
        Dim MachineObjectCollection As ManagementObjectCollection
        MachineObjectCollection = Machine.GetInstances()
        ' Every baseboard is inspected with no early exit. A manufacturer starting with
        ' "microsoft" in any letter case sets the result.
        For Each MachineObject In MachineObjectCollection
            Dim mfc As String = MachineObject("Manufacturer").ToString
            If mfc.ToLower.StartsWith("microsoft") Then result = True
        Next
        'clean local variables
        MachineObject = Nothing
        MachineObjectCollection.Dispose()
        MachineObjectCollection = Nothing
        Machine.Dispose()
        Machine = Nothing
        Return result
    End Function

#End Region

#Region "Datecheck Section"

    ''' <summary>
    ''' get the current system date or a Server date if force_online is found (via launchModesForms MODE_FORCE_ONLINE)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Active</remarks>
    Public Function GetSystemDate() As DateTime
        ' The default is today's local date at midnight. It is replaced only when a server time
        ' could be read, and that time includes the time of day.
        Dim Result As DateTime = Now.Date
        Dim DC As String = ""
        ' A nonzero DC stored in the license is decoded and used. Otherwise the current domain's
        ' first controller is looked up; outside a domain that yields an empty string, and
        ' GetServerTime then returns at once.
        If LicenseInfo.DC <> 0 AndAlso Not IsNothing(LicenseInfo) Then
            DC = GetIPFromInt32(LicenseInfo.DC)
        Else
            DC = GetDCIP()
        End If
        Dim servDate As DateTime = GetServerTime(DC)
        ' GetServerTime returns the default DateTime on any failure, so comparing with Nothing
        ' tells success from failure.
        If servDate <> Nothing Then Result = servDate
        Return Result
    End Function

    Private Function GetServerTime(ByVal ServerName As String) As DateTime
        Dim Result As DateTime = Nothing
        If String.IsNullOrEmpty(ServerName) Then Return Result
        Try
            Dim TI As New stTInfo
            Dim Buffer As IntPtr = IntPtr.Zero
            ' get the data.
            Dim nStatus As Int32 = NetRemoteTOD(ServerName, Buffer)
            ' If the function did not succeed, throw an exception.
            If nStatus > 0 Then Throw New Win32Exception(nStatus)
            ' Otherwise, marshal the data back into a managed type.
            TI = DirectCast(Marshal.PtrToStructure(Buffer, GetType(stTInfo)), stTInfo)
            ' Convert to a .Net DateTime.
            Result = New DateTime(621355968000000000) '1/1/1970 
            ' itod_elapsedt is seconds since the Unix epoch in UTC, added onto the epoch tick
            ' count set above.
            Result = Result.AddSeconds(CDbl(TI.itod_elapsedt))
            ' Subtracts the server's timezone minutes. For example, itod_timezone = -60 moves the
            ' result 60 minutes later than UTC.
            Result = Result.AddMinutes(0 - TI.itod_timezone)
        Catch ex As Exception
            Return Result
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' get IP of a DC machine (main if multiple)
    ''' </summary>
    ''' <returns>IP of the DC</returns>
    ''' <remarks>keep at least 1 s for domain timeout by System.DirectoryServices.ActiveDirectory</remarks>
    Public Function GetDCIP() As String
        ' Returns the IP of the first controller in the current domain's collection. Any
        ' exception, for example on a machine that is not domain-joined, leaves the empty string.
        Dim Result As String = String.Empty
        Dim dc_collection As DomainControllerCollection = Nothing
        Try
            dc_collection = System.DirectoryServices.ActiveDirectory.Domain.GetCurrentDomain.DomainControllers
            If dc_collection Is Nothing Then Exit Try
            If dc_collection.Count > 0 Then Result = dc_collection(0).IPAddress
        Catch ex As Exception
        Finally
            dc_collection = Nothing
        End Try
        Return Result
    End Function

#End Region

#Region "Mask Management"

    ''' <summary>
    ''' Packs machine data as "{Real}{DHCP}-{MAC}-{HDSN}{PCName}". For example, Real=1, MAC
    ''' "00:1A:2B:3C:4D:5E", HDSN "ABCD1234" and PC "DOM\PC1" give
    ''' "10-001A2B3C4D5E-ABCD1234DOM\PC1". GetDataFromMask reverses this layout.
    ''' </summary>
    Public Function GetMask(ByVal _Real As Integer, ByVal _DHCP As String, ByVal _MAC As String, ByVal _HDSN As String, ByVal _NomePC As String) As String
        Dim Result As String = "{0}{1}-{2}-{3}{4}"
        ' On a physical machine the DHCP field is forced to "0". Otherwise _DHCP is parsed as a
        ' dotted IPv4 address, and its UInt32 value is written back as decimal text.
        If _Real = 1 Then
            _DHCP = 0
        Else
            _DHCP = GetInt32FromIP(_DHCP)
        End If
        Result = String.Format(Result, _Real, _DHCP, _MAC.Replace(":", ""), _HDSN, _NomePC)
        Return Result
    End Function

    ''' <summary>
    ''' MacAddress Nothing means "all adapters": the concatenation from GetMACAddress is used.
    ''' Otherwise only the given address is used. The serial always comes from the drive holding the
    ''' System folder.
    ''' </summary>
    Public Function GetMask(ByVal MacAddress As String, ByVal UseDHCP As Boolean) As String
        Dim DHCPIP As UInt32 = 0
        If UseDHCP Then
            DHCPIP = GetInt32FromIP(GetDCIP())
        End If
        If MacAddress Is Nothing Then
            ' CInt(True) is -1 in VB, so Math.Abs turns the real-machine flag into 1 for physical
            ' and 0 for virtual, the first mask character.
            Return GetMask(Math.Abs(CInt(IsRealmachine())), DHCPIP, GetMACAddress().Replace(":", ""), GetVolumeSerial(GetFolderPath(SpecialFolder.System).Chars(0)), GetPCName())
        Else
            Return GetMask(Math.Abs(CInt(IsRealmachine())), DHCPIP, MacAddress.Replace(":", ""), GetVolumeSerial(GetFolderPath(SpecialFolder.System).Chars(0)), GetPCName())
        End If
    End Function
    ''' <summary>
    ''' get a "manual" mask to be inserted by user 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>not supposed to contain any machine-specific data</remarks>
    Public Function GetManualMask() As String
        ' MAC is empty and the PC name has no domain. A physical machine therefore yields
        ' something like "10--ABCD1234PC1".
        Return GetMask(Math.Abs(CInt(IsRealmachine())), 0, "", GetVolumeSerial(GetFolderPath(SpecialFolder.System).Chars(0)), GetPCName(True))
    End Function

    Public Function GetMasks() As List(Of String)
        Dim Result As New List(Of String)
        ' The first entry always combines every MAC. Per-adapter masks follow only when there are
        ' at least two MACs, because with exactly one MAC the combined mask is already identical.
        Result.Add(GetMask(Nothing, False))
        Dim _macs As List(Of String) = ModuleLicense.GetMACAddresses
        If _macs.Count > 1 Then
            For Each item As String In _macs
                Result.Add(GetMask(item, False))
            Next
        End If

        Return Result
    End Function

    ''' <summary>
    ''' Splits a mask back into five parts: real flag, DHCP field, MAC, an exactly 8-character
    ''' serial, and the rest as the PC name.
    ''' </summary>
    Public Function GetDataFromMask(ByVal _mask As String) As String()
        Dim Ret(4) As String
        Try
            ' Trace for "10--ABCD1234PC1": Ret(0)="1". The remainder "0--ABCD1234PC1" gives
            ' Ret(1)="0". Then "-ABCD1234PC1" gives Ret(2)="". Then Ret(3)="ABCD1234" and
            ' Ret(4)="PC1".
            Ret(0) = _mask.Chars(0)
            _mask = _mask.Remove(0, 1)
            Ret(1) = _mask.Substring(0, _mask.IndexOf("-"))
            _mask = _mask.Remove(0, Ret(1).Length + 1)
            Ret(2) = _mask.Substring(0, _mask.IndexOf("-"))
            _mask = _mask.Remove(0, Ret(2).Length + 1)
            Ret(3) = _mask.Substring(0, 8)
            _mask = _mask.Remove(0, 8)
            Ret(4) = _mask
        Catch ex As Exception
            ' Any parsing failure, such as a missing '-' or fewer than 8 serial characters,
            ' returns five Nothing entries rather than partial results.
            Ret = New String(4) {}
        End Try
        Return Ret
    End Function

#End Region

#Region "DHCP Management"
    ''' <summary>
    ''' detect if dhcp is enabled or not
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function isEnabledDHCP() As Boolean
        Dim Result As Boolean = False

        Dim query As New ManagementObjectSearcher("SELECT * FROM Win32_NetworkAdapterConfiguration WHERE DHCPEnabled = True")
        Dim queryCollection As ManagementObjectCollection = query.Get()
        ' Returns True at the first DHCP-enabled configuration that reports at least one IP
        ' address. Configurations whose IPAddress is Nothing or empty are ignored.
        For Each _item As ManagementObject In queryCollection
            Dim _ip() As String = _item("IPAddress")
            If Not _ip Is Nothing Then
                If _ip.Length > 0 Then
                    Result = True
                    Exit For
                End If
            End If
        Next

        Return Result
    End Function
#End Region

#Region "NOT SERVICE Methods"

    ''' <summary>
    ''' Allocates unmanaged memory of the structure's marshalled size and copies the structure into
    ''' it. The caller owns the block and must release it with Marshal.FreeHGlobal.
    ''' </summary>
    Sub GetStructPtr(ByRef st As stLicData, ByRef dest_ptr As IntPtr)
        dest_ptr = Marshal.AllocHGlobal(Marshal.SizeOf(st))
        Marshal.StructureToPtr(st, dest_ptr, False)
    End Sub

    ''' <summary>
    ''' Copies the structure back out of unmanaged memory, normally memory filled by GetStructPtr.
    ''' ptr must point to at least Marshal.SizeOf(stLicData) bytes.
    ''' </summary>
    Sub GetStructFromPtr(ByRef ptr As IntPtr, ByRef obj As stLicData)
        obj = DirectCast(Marshal.PtrToStructure(ptr, GetType(stLicData)), stLicData)
    End Sub

    Function GetObjPtr(ByVal _obj As Object) As IntPtr
        ' Pinning fixes the object in memory so its address stays valid. GCHandle.Alloc with
        ' Pinned throws for objects that are not blittable.
        Dim gch As GCHandle = GCHandle.Alloc(_obj, GCHandleType.Pinned)
        GetObjPtr = gch.AddrOfPinnedObject
        gch = Nothing
    End Function

    ''' <summary>
    ''' Copies len bytes starting at ptr into a new array. A len of 0 yields an empty array.
    ''' </summary>
    Function GetPtrBytes(ByRef ptr As IntPtr, ByVal len As Integer) As Byte()
        Dim tmp(0 To len - 1) As Byte
        For t As Integer = 0 To len - 1
            tmp(t) = Marshal.ReadByte(ptr, t)
        Next
        Return tmp
    End Function

    ''' <summary>
    ''' Deserialises a BinaryFormatter payload. Any failure, including a malformed buffer, returns
    ''' Nothing, and the stream is closed in Finally either way.
    ''' </summary>
    Private Function BytesToObject(ByVal _buff() As Byte) As Object
        Dim Result As Object = Nothing
        Dim _mem As MemoryStream = Nothing
        Dim _bf As BinaryFormatter = Nothing
        Try
            _mem = New MemoryStream(_buff)
            _bf = New BinaryFormatter()
            _mem.Position = 0
            Result = _bf.Deserialize(_mem)
        Catch ex As Exception
        Finally
            _bf = Nothing
            If Not _mem Is Nothing Then
                _mem.Close()
                _mem.Dispose()
            End If
            _mem = Nothing
        End Try
        Return Result
    End Function

#End Region

#Region "License File Methods"

    ''' <summary>
    ''' get last OnlineCheck value
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetLastOnlineCheckValue() As DateTime
        Dim result As DateTime = DateTime.MinValue
        Dim reg As RegistryKey = LocalMachine

        ' Walks four nested subkeys of LocalMachine with read-only rights. Any missing level falls
        ' through to the Checks.lic file below.
        reg = reg.OpenSubKey(String.Format("Software"), RegistryKeyPermissionCheck.Default, RegistryRights.QueryValues)
        If reg IsNot Nothing Then
            reg = reg.OpenSubKey(String.Format("Jalnotro"), RegistryKeyPermissionCheck.Default, RegistryRights.QueryValues)
            If reg IsNot Nothing Then
                reg = reg.OpenSubKey(String.Format("Licensing"), RegistryKeyPermissionCheck.Default, RegistryRights.QueryValues)
                If reg IsNot Nothing Then
                    reg = reg.OpenSubKey(String.Format("VMChecks"), RegistryKeyPermissionCheck.Default, RegistryRights.QueryValues)
                    If reg IsNot Nothing Then
                        ' The value is the UTF-8 bytes of Base64 text that encodes a date string.
                        ' When the value exists, its decoded date (or MinValue on decode failure)
                        ' is returned and the file is never consulted.
                        Dim _data() As Byte = reg.GetValue(Application_ProductName.ToUpper, Nothing)
                        If _data IsNot Nothing Then
                            Try
                                Dim _dec As String = Encoding.UTF8.GetString(Convert.FromBase64String(Encoding.UTF8.GetString(_data)))
                                result = Convert.ToDateTime(_dec)
                            Catch ex As Exception
                                Assert(False, "GetLastOnlineCheckValue::reg_mode Exception caughted")
                                result = DateTime.MinValue
                            End Try
                            reg.Close()
                            Return result
                        End If
                    End If
                End If
            End If
        End If

        Dim _chk As New IO.FileInfo(ChecksFilePath)
        Assert(_chk.Exists, "GetLastOnlineCheckValue::file_mode ChecksFilePath not found")
        If _chk.Exists Then
            Try
                ' The file holds Base64 of "IIIIIIIIII_date" as written by SetLastRunValue. For ID
                ' 42, the first 10 characters are "0000000042" and the date starts at index 11,
                ' just after the underscore.
                Dim _dec As String = Encoding.UTF8.GetString(Convert.FromBase64String(Encoding.UTF8.GetString(IO.File.ReadAllBytes(ChecksFilePath))))
                Dim _lastcheck As DateTime = Nothing
                ' A different license ID leaves _lastcheck at its default, so the function ends up
                ' returning MinValue.
                If CInt(_dec.Substring(0, 10)).Equals(CInt(ModuleLicense.LicenseInfo.ID)) Then
                    _lastcheck = Convert.ToDateTime(_dec.Substring(11))
                End If
                Dim _min As DateTime = Nothing
                _min = _chk.LastWriteTime

                ' SetLastRunValue stamps the file's write time to this same fixed day. Rewriting
                ' the file any other way changes that time, and the stored date is then ignored
                ' (result stays MinValue).
                If Math.Abs(DateDiff(DateInterval.Day, #1/1/1900#, _min.Date)) = 0 Then
                    result = _lastcheck
                End If
            Catch ex As Exception
                Assert(False, "GetLastOnlineCheckValue::file_mode Exception caughted")
                result = DateTime.MinValue
            End Try
        End If
        _chk = Nothing

        Return result
    End Function

    ''' <summary>
    ''' FILE mode replaces License.lic, then sets ModuleCheck.licenseRenew. BD mode hands the code
    ''' to DataManager.InsUpd instead.
    ''' </summary>
    Public Sub SetLicenseValue(ByVal _code As String)
        If sourceType = eSourceType.FILE Then
            ' Attributes are reset to Normal first, since a read-only file cannot be deleted. The
            ' loop keeps retrying every millisecond until the file is gone.
            While File.Exists(LicenseFilePath)
                Try
                    File.SetAttributes(LicenseFilePath, FileAttributes.Normal)
                    File.Delete(LicenseFilePath)
                Catch ex As Exception
                    Assert(False, "SetLicenseValue failed to delete license file: " & ex.ToString)
                End Try
                Thread.Sleep(1)
            End While
            Try
                File.WriteAllText(LicenseFilePath, _code)
                ModuleCheck.licenseRenew = True
            Catch exx As Exception
                Assert(False, "SetLicenseValue failed to write license file:" & exx.ToString)
            End Try
        Else
            DataManager.InsUpd(_code)
        End If
    End Sub

    ''' <summary>
    ''' Only FILE mode stores anything. With sourceType BD the call does nothing.
    ''' </summary>
    Public Sub SetLastRunValue(ByVal value As DateTime)

        If sourceType = eSourceType.FILE Then
            Dim _checks As IO.FileInfo = Nothing

            ' Remove the "read-only" flag, if any
            _checks = New IO.FileInfo(ChecksFilePath)
            ' Read-only is cleared first so the delete loop below can remove the file.
            If _checks.Exists Then _checks.Attributes = (_checks.Attributes And Not IO.FileAttributes.ReadOnly)

            ' Try to delete the offline check limit file, if any
            While IO.File.Exists(ChecksFilePath)
                Try
                    IO.File.Delete(ChecksFilePath)
                Catch ex As Exception
                    Assert(False, "SetLastRunValue failed to delete checks file: " & ex.ToString)
                End Try
                Thread.Sleep(1)
            End While

            ' Write the new value to the offline check limit file
            Dim _data() As Byte = System.Text.Encoding.UTF8.GetBytes(Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(String.Format("{0}_{1}", ModuleLicense.LicenseInfo.ID.ToString.PadLeft(10, "0"c), value.ToString("s")))))
            Try
                IO.File.WriteAllBytes(ChecksFilePath, _data)
            Catch ex As Exception
                Assert(False, "SetLastRunValue failed to write checks file: " & ex.ToString)
            End Try

            Thread.Sleep(1)

            ' Set the file to hidden, read-only and change the datetime to forcedefaultdate
            _checks = New IO.FileInfo(ChecksFilePath)
            If _checks.Exists Then
                ' This must follow the write, because writing updates LastWriteTime.
                ' GetLastOnlineCheckValue accepts the file only while its write time is on this
                ' exact day.
                _checks.LastWriteTime = New DateTime(599266080000000000) '1/1/1900 12:00 AM
                ' Hidden and ReadOnly are added on top of the existing attributes. The next
                ' SetLastRunValue clears ReadOnly again before deleting.
                _checks.Attributes = (_checks.Attributes Or (IO.FileAttributes.Hidden Or IO.FileAttributes.ReadOnly))
            End If

            _checks = Nothing

        End If


    End Sub

    ''' <summary>
    ''' Reads the current license from the active source, prefixes REVOKED_LICENSE_STRING, and saves
    ''' the Base32 text back through SetLicenseValue, so file or DB mode is honoured.
    ''' </summary>
    Public Sub RevokeLicenseClient()
        Dim _access As String = GetLicenseFileValue()
        SetLicenseValue(ModuleCrypto.Base32Encode(String.Format("{0}{1}", REVOKED_LICENSE_STRING, _access)))
    End Sub

    ''' <summary>
    ''' Configures DataManager and switches sourceType to BD. From then on, license reads and writes
    ''' go to the database, and SetLastRunValue, FixLicenseFile and UpdateLicenseFromServer no
    ''' longer change anything.
    ''' </summary>
    Public Sub SetDbAccess(ConnectionString As String, DbTarget As String, TableTarget As String, columnTarget As String)
        DataManager.strCnn = ConnectionString
        DataManager.DBtarget = DbTarget
        DataManager.TableTarget = TableTarget
        DataManager.columnTarget = columnTarget
        sourceType = eSourceType.BD
    End Sub

    ''' <summary>
    ''' Registry variant of SetLicenseValue. CreateSubKey opens or creates the key under
    ''' LocalMachine and throws if the process lacks write access there.
    ''' </summary>
    Public Sub SetLicenseValue(ByVal _ProductCode As String, ByVal _code As String)
        'initialization
        Dim reg As RegistryKey = LocalMachine
        'open or create the licensing key
        reg = reg.CreateSubKey("SOFTWARE\JALNOTRO\Licensing", RegistryKeyPermissionCheck.ReadWriteSubTree)
        ' The value name is the product code in upper case, so codes differing only in case share
        ' one value.
        reg.SetValue(_ProductCode.ToUpper, _code, RegistryValueKind.String)
        reg.Close()
    End Sub

    Public Function GetLicenseFileValue() As String
        Dim result As String = String.Empty
        If sourceType = eSourceType.FILE Then
            ' A missing License.lic yields an empty string rather than an exception.
            If File.Exists(LicenseFilePath) Then
                result = Common.ReadFile(LicenseFilePath)
            Else
                result = String.Empty
                Debug.WriteLine("LicenseFilePath does not exists")
            End If
        Else
            result = DataManager.Retrieve()
        End If
        Return result
    End Function
#End Region

#Region "Conversion Methods"

    ''' <summary>
    ''' from DateTime to Int32
    ''' </summary>
    ''' <param name="dt">DateTime to convert</param>
    ''' <returns>Int32 if valid, 0 if not valid</returns>
    ''' <remarks>added to manage dates from 1971 to 2098</remarks>
    Public Function GetIntFromDate(ByVal dt As Date) As Int32
        ' The default DateTime counts as "no date" and maps to 0.
        If dt = Nothing Then Return 0
        Dim result As String = ""
        ' Builds yyyyMMdd digits and parses them. For example, year 2030, month 4, day 9 gives
        ' "20300409", which is 20300409.
        result = dt.Year.ToString
        result &= dt.Month.ToString.PadLeft(2, "0")
        result &= dt.Day.ToString.PadLeft(2, "0")
        Return CInt(result)
    End Function

    ''' <summary>
    ''' from Int32 to DateTime
    ''' </summary>
    ''' <param name="num">Int32 to convert</param>
    ''' <returns>DateTime if valid, DateTime.MinValue if not valid</returns>
    ''' <remarks></remarks>
    Public Function GetDateFromInt(ByVal num As Int32) As DateTime

        Dim result As DateTime = DateTime.MinValue
        ' 0 is the "no date" value produced by GetIntFromDate, so it maps back to MinValue.
        If num = 0 Then Return result
        Try
            ' Reads digits 0-3, 4-5 and 6-7 as year, month and day: 20300409 becomes year 2030,
            ' month 4, day 9. Too few digits or an impossible month or day throw and leave
            ' MinValue.
            result = New DateTime(CInt(num.ToString.Substring(0, 4)), CInt(num.ToString.Substring(4, 2)), CInt(num.ToString.Substring(6, 2)))
        Catch ex As Exception

        End Try

        Return result
    End Function

    Public Function GetIPFromInt32(ByVal _ipnum As UInt32) As String
        Dim result As String = String.Empty
        ' 0 means "no address stored" and yields an empty string.
        Dim _quit As Boolean = (_ipnum = 0)
        If _quit Then Return result

        Try
            ' Extracts the four octets from most to least significant. For example, 167772165
            ' gives 10.0.0.5.
            result = String.Format("{0}.{1}.{2}.{3}", Fix(_ipnum / (256 ^ 3)) Mod 256, Fix(_ipnum / (256 ^ 2)) Mod 256, Fix(_ipnum / 256) Mod 256, _ipnum Mod 256)
        Catch ex As Exception

        End Try
        Return result
    End Function

    Public Function GetInt32FromIP(ByVal _ipnum As String) As UInt32
        Dim result As UInt32 = 0
        ' Returns 0 for empty text, for anything that is not four numeric dot-separated parts, or
        ' for any part outside 0..254. Exit Function returns result, which is still 0.
        If String.IsNullOrEmpty(_ipnum) Then Return result
        Dim tablettes() As String = _ipnum.Split("."c)
        If tablettes.Length <> 4 Then Exit Function
        If Not IsNumeric(tablettes(0)) Then Exit Function
        If Not IsNumeric(tablettes(1)) Then Exit Function
        If Not IsNumeric(tablettes(2)) Then Exit Function
        If Not IsNumeric(tablettes(3)) Then Exit Function
        If (CInt(tablettes(0)) < 0) Or (CInt(tablettes(0)) > 254) Then Exit Function
        If (CInt(tablettes(1)) < 0) Or (CInt(tablettes(1)) > 254) Then Exit Function
        If (CInt(tablettes(2)) < 0) Or (CInt(tablettes(2)) > 254) Then Exit Function
        If (CInt(tablettes(3)) < 0) Or (CInt(tablettes(3)) > 254) Then Exit Function

        result += (CInt(tablettes(0)) * (255 + 1) ^ 2 * (255 + 1))

        result += (CInt(tablettes(1)) * (255 + 1) ^ 2)

        result += (CInt(tablettes(2)) * (255 + 1) ^ 1)

        result += (CInt(tablettes(3)))

        Return result
    End Function
#End Region

#Region "Errors"

    ''' <summary>
    ''' Treats _code as a bit set and lists, one per line, the name of every enum value sharing a
    ''' bit with it. For example, 3 with eLogErrorCodes gives CANNOT_REACH_REMOTE_SERVER and
    ''' RESPONSE_NULL. A zero-valued member never matches.
    ''' </summary>
    Public Function GetErrorDescription(ByVal _code As Integer, ByVal _type As Type) As String
        Dim result As New StringBuilder
        Dim _ret As String
        Dim _aryEnsg As Array
        _aryEnsg = [Enum].GetValues(_type)
        Dim _int As Object = 0
        For Each _int In _aryEnsg
            If (CInt(_int) And _code) <> 0 Then
                result.Append(_int.ToString())
                result.Append(ControlChars.NewLine)
            End If
        Next
        _aryEnsg = Nothing
        _ret = result.ToString
        result = Nothing
        Return _ret
    End Function

    ''' <summary>
    ''' Exact-match lookup. It returns the first member whose value equals _code, or the number
    ''' itself as text when none does.
    ''' </summary>
    Public Function GetEnumDescription(ByVal _code As Integer, ByVal _type As Type) As String
        Dim result As String = _code.ToString
        Dim _int As Object = 0
        Dim _aryEnsg As Array = [Enum].GetValues(_type)
        For Each _int In _aryEnsg
            If CInt(_int) = _code Then
                result = _int.ToString
                Exit For
            End If
        Next
        _aryEnsg = Nothing
        Return result
    End Function
#End Region

#Region "Permissions"
    Public Function CheckLicenseWriteRights() As Boolean
        Dim result As Boolean = True
        ' "/NOADMIN" anywhere in the command line, in any letter case, skips the check and reports
        ' write rights as available.
        Dim _comm As String = Command()
        If Not _comm.ToUpper.Contains("/NOADMIN") Then
            Try
                Dim LocalIdentity As WindowsIdentity
                Try
                    LocalIdentity = WindowsIdentity.GetCurrent()
                    Dim CurrentPrincipal As New WindowsPrincipal(LocalIdentity)
                    ' Otherwise rights require membership of the built-in Administrators role. Any
                    ' failure while querying the identity reports False.
                    result = CurrentPrincipal.IsInRole(WindowsBuiltInRole.Administrator)
                Catch ex As Exception
                    result = False
                End Try
            Catch ex1 As Exception
                result = False
            End Try
        End If
        Return result
    End Function
#End Region

#Region "Load Assembly Methods"

    ''' <summary>
    ''' return a concatenated string to array of macs
    ''' </summary>
    ''' <param name="_macs">concatenated macs string</param>
    ''' <returns>mac string array</returns>
    ''' <remarks>a mac is 12 chars without ":" separator</remarks>
    Public Function GetMacsArray(ByVal _macs As String) As String()
        ' _macs must be a multiple of 12 characters with no colons. For example, 24 characters
        ' give two entries, covering characters 0-11 and 12-23.
        Dim result(_macs.Length / 12 - 1) As String
        For _i As Integer = 0 To result.Length - 1
            result(_i) = _macs.Substring(_i * 12, 12)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Injects and EXECUTE the class source code to get hidden "licensed features"
    ''' </summary>
    ''' <param name="_ClassSrc">VB class source code, as a single line string</param>
    ''' <param name="_Imports">imports line</param>
    ''' <param name="_References">add assembly manualy, separate multiple assemblies by ';' without space</param>
    ''' <param name="_ClassName">Class name inside _ClassSrc</param>
    ''' <param name="_FunName">Method name inside _ClassSrc</param>
    ''' <returns>Result as Object</returns>
    ''' <remarks></remarks>
    Public Function ExecuteLicensedFunction(ByVal _ClassSrc As String, ByVal _Imports As String, ByVal _References As String, ByVal _ClassName As String, ByVal _FunName As String, ByVal _Parameters() As Object) As Object
        Dim Result As Object = Nothing
        Dim cResults As CompilerResults = Nothing
        Dim _prov As New VBCodeProvider
        Dim _param As New CompilerParameters
        Dim _class As Object = Nothing
        _param.GenerateExecutable = False
        ' The assembly is compiled into memory only, and no executable or debug symbols are
        ' produced.
        _param.GenerateInMemory = True
        _param.IncludeDebugInformation = False
        Try
            ' Caller imports and the two default imports end up in one switch string. For example,
            ' "/imports:System.IO" becomes "/imports:System.IO /imports:Microsoft.VisualBasic
            ' /imports:System.Collections".
            If Not String.IsNullOrEmpty(_Imports) Then _Imports &= " "
            _Imports &= "/imports:Microsoft.VisualBasic /imports:System.Collections"
            _param.CompilerOptions &= _Imports
            If Not String.IsNullOrEmpty(_References) Then
                ' References are split on ';' only, so a space inside the list becomes part of an
                ' assembly name.
                Dim _arr() As String = _References.Split(";")
                For Each _a As String In _arr
                    _param.ReferencedAssemblies.Add(_a)
                Next
            End If
            ' The class source is decrypted by ModuleCrypto.DecryptLicensedClass before compiling.
            ' _ClassName must be the full type name, and _FunName a public method with one
            ' matching signature.
            cResults = _prov.CompileAssemblyFromSource(_param, ModuleCrypto.DecryptLicensedClass(_ClassSrc))
            _class = cResults.CompiledAssembly.CreateInstance(_ClassName)
            ' Any failure in compiling, creating the instance or invoking lands in the empty
            ' Catch, so a Nothing result cannot be told apart from a method that returned Nothing.
            Result = _class.GetType.GetMethod(_FunName).Invoke(_class, _Parameters)
        Catch ex As Exception
        Finally
            _class = Nothing
            _param = Nothing
            _prov.Dispose()
            _prov = Nothing
            cResults = Nothing
        End Try
        Return Result
    End Function

#End Region

#Region "Activation Methods"
    ''' <summary>
    ''' to be replaced by a DLL usage (activation.dll or similar)
    ''' </summary>
    ''' <param name="_NumReg">activation code : registration number (10 digits)</param>
    ''' <param name="_CodSw">activation code : software code (26011 or similar)</param>
    ''' <returns></returns>
    ''' <remarks>ActivationToken = CRC32(NumReg+CodSw+Today+Rand(15chars))</remarks>
    Public Function GenerateLicenseToken(ByVal _NumReg As String, ByVal _CodSw As UInt16) As String
        Dim Result As String
        ' The date is built as yyyyMMdd digits from the current local time.
        Dim _date As String = Now.Year.ToString
        _date &= Now.Month.ToString.PadLeft(2, "0")
        _date &= Now.Day.ToString.PadLeft(2, "0")
        ' Hashes registration number, software code padded to 5 digits (42 gives "00042"), the
        ' date and 15 random characters. Because of the random part, two calls give different
        ' tokens. PadRight guarantees the 8 characters that DBRegister demands.
        Result = ModuleCrypto.GetCRC32(String.Format("{0}{1}{2}{3}", _NumReg, _CodSw.ToString.PadLeft(5, "0"), _date, ModuleCrypto.RandomString(15))).PadRight(8, "0"c)
        Return Result
    End Function

    ''' <summary>
    ''' default function to handle activation via Jalnotroserver
    ''' </summary>
    ''' <param name="token">License Token as 8-chars string (CRC32)</param>
    ''' <returns>True if successful, false if fail</returns>
    ''' <remarks>invoked via Threading by Rtok_Complete in Rtok.Complete, will not release control until error or complete</remarks>
    Public Function DBRegister(ByVal token As String) As Boolean
        ' An empty token returns False without touching LastErrorCode. A wrong length sets
        ' VALIDATE_TOKEN_PROCEDURE_ERROR.
        If String.IsNullOrEmpty(token) Then Return False
        '*************************************************** validazione input
        If token.Length <> 8 Then
            LastErrorCode = eActivationErrorCodes.VALIDATE_TOKEN_PROCEDURE_ERROR
            Return False
        End If
        ' Rtok.ThreadSafeProc receives CheckEnd as its completion callback. Success is then judged
        ' only by LastErrorCode, which is not reset here, so a nonzero value left from earlier
        ' also yields False.
        Rtok.ThreadSafeProc(token, AddressOf CheckEnd)
        If LastErrorCode <> 0 Then
            Return False
        End If
        Return True
    End Function

    Private Sub CheckEnd(ByVal _result As Boolean)
        If _result Then
            LabelTextChangeThreadSafeProc("Program activation completed successfully. Restart the program to apply the changes.")
        Else
            ' Only the ALREADY_ACTIVATED_TOKEN bit is tested, so it is recognised even when other
            ' flags are set alongside it.
            If (LastErrorCode And eActivationErrorCodes.ALREADY_ACTIVATED_TOKEN) = eActivationErrorCodes.ALREADY_ACTIVATED_TOKEN Then
                ' Error data is ';'-separated. With at least 11 fields, field 4 is read as the
                ' activation code and field 0 as a yyyyMMdd date.
                If LastErrorData.Split(";"c).Length >= 11 Then
                    'convert date format yyyymmdd ==> dd/mm/yyyy
                    Dim ActCode As String = LastErrorData.Split(";"c)(4)
                    Dim ActDate As String = String.Empty
                    ' Reorders yyyyMMdd to dd/MM/yyyy: "20300409" becomes "09/04/2030". A field 0
                    ' of any other length leaves ActDate empty.
                    If LastErrorData.Split(";"c)(0).Length = 8 Then ActDate = LastErrorData.Split(";"c)(0).Substring(6, 2) + "/" + _
                                                                              LastErrorData.Split(";"c)(0).Substring(4, 2) + "/" + _
                                                                              LastErrorData.Split(";"c)(0).Substring(0, 4)
                    LabelTextChangeThreadSafeProc("Activation Error. Code already activated.")
                Else
                    LabelTextChangeThreadSafeProc("Activation Error. Please contact our support service and provide this code for futher informations")
                End If
                ' Debug.Print runs only in builds with DEBUG defined. It lists every flag name set
                ' in LastErrorCode.
                Debug.Print(ModuleLicense.GetErrorDescription(LastErrorCode, GetType(eActivationErrorCodes)))
            Else
                LabelTextChangeThreadSafeProc("Activation Error. Please contact our support service and provide this code for futher informations")
                Debug.Print(ModuleLicense.GetErrorDescription(LastErrorCode, GetType(eActivationErrorCodes)))
            End If

        End If
    End Sub

    Private Sub LabelTextChangeThreadSafeProc(ByVal str As String)
        ' Messages are appended, never replaced, so the UI reads the full history from errorlist.
        errorlist.Add(str)
    End Sub


#End Region

#Region "Utility methods"

    Public Sub FixLicenseFile()
        If sourceType = eSourceType.FILE Then
            If File.Exists(LicenseFilePath) Then
                Dim f_readonly As Boolean = False
                ' organize the license file
                Dim licfileinfo As New FileInfo(LicenseFilePath)
                f_readonly = licfileinfo.IsReadOnly
                ' Clears only ReadOnly and keeps the other attributes, so a following
                ' File.WriteAllText on the license file can succeed.
                If f_readonly Then File.SetAttributes(LicenseFilePath, (File.GetAttributes(LicenseFilePath) And Not FileAttributes.ReadOnly))
            End If
        End If

    End Sub

    ''' <summary>
    ''' compose the URL call for a getLicense request
    ''' </summary>
    ''' <returns>the full url</returns>
    ''' <remarks>used the new "h" paramether (hdd serial) to validate the owning status</remarks>
    Public Function getRemoteLicense() As String
        ' Queries the server with the license ID and the serial of drive C. That drive is fixed
        ' here, whereas the masks use the drive holding the System folder.
        Dim url As String = String.Format("http://license.jalnotro.example/LicenseDetails.aspx?lid={0}&h={1}", _
                                          LicenseInfo.ID, _
                                          ModuleLicense.GetVolumeSerial("C"))
        Return ModuleCheck.GetHTTPResponse(url, 5000)
    End Function

    ''' <summary>
    ''' compare locally stored license vs remotely stored license and update local one if needed/possible
    ''' </summary>
    ''' <returns>true if a license file update was made, false if not</returns>
    ''' <remarks>to be used AFTER activation failed and license.lic file is supposed to be existing</remarks>
    Public Function UpdateLicenseFromServer() As Boolean
        Dim result As Boolean = False
        Dim svrLicense As String = getRemoteLicense()
        ' A Nothing response, or one containing "[ERROR: ", means no update. In BD mode nothing is
        ' written either, so the result stays False.
        If Not svrLicense Is Nothing AndAlso Not svrLicense.Contains("[ERROR: ") Then
            Select Case sourceType
                Case eSourceType.BD
                Case eSourceType.FILE
                    If File.Exists(LicenseFilePath) Then
                        Dim locLicense As String = Common.ReadFile(LicenseFilePath)
                        ' The local file is rewritten only when the server text is non-empty and
                        ' differs from it. Unlike SetLicenseValue, ModuleCheck.licenseRenew is not
                        ' set here.
                        If svrLicense.Length > 0 AndAlso Not locLicense = svrLicense Then
                            Try
                                ' Read-only is cleared first so the write can succeed. A failed
                                ' write is swallowed, and the result stays False.
                                FixLicenseFile()
                                File.WriteAllText(LicenseFilePath, svrLicense)
                                result = True
                            Catch ex As Exception

                            End Try
                        End If
                    End If
            End Select
        End If
        Return result
    End Function

#End Region

#End Region

End Module

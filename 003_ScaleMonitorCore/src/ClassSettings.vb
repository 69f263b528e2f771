' Holds the program's user settings in memory and stores them as an XML file through
' XmlSerializer, which writes and reads each public read-write property below by name. The field
' initializers act as defaults: a new instance carries them, and on load any element absent from
' the file leaves its default in place. Save writes the current instance to a path, creating the
' folder first, and the shared LoadFromFile builds a new instance from such a file. Neither method
' throws to its caller: Save reports failures in a message box, and LoadFromFile falls back to a
' default instance.
Imports System.Xml.Serialization
Imports System.IO

Public Class ClassSettings


#Region "Attributi"
    Private _Prodotto As String = Application.ProductName
    Private _Phone As String = String.Empty
    Private _Email As String = String.Empty
    Private _softwareMode As Integer = 822
    Private _IntervalPcOk As Integer = 0
    Private _SelectedLanguage As String = "1"
    Private _AvvioModalitaIcona As Boolean = False
    Private _ProtezionePassword As Boolean = False
    Private _pswd As String = String.Empty
    Private _ConnectionStringDb As String = String.Empty
    Private _SoundWeight As Boolean = False
    ''' <summary>
    ''' Held as the enum but exposed through an Integer property, so the XML stores the number
    ''' rather than the member name.
    ''' </summary>
    Private _TipoAggiornamento As eUpdateType = eUpdateType.AskUpdate
    Private _AutomaticStart As Boolean = False
    Private _UseMilliseconds As Boolean = False
    Private _UsePCOK As Boolean = True
    ''' <summary>
    ''' Chosen once, when the instance is built. With a comma decimal separator the CSV separator
    ''' becomes ";" so a value such as 3,5 is not split; otherwise it is ",". IIf evaluates both
    ''' branches and returns Object, hence the CType. A value loaded from a file replaces this
    ''' default.
    ''' </summary>
    Private _CSVseparator As String = CType(IIf(DECIMAL_SEPARATOR = ",", ";", ","), String)
    ''' <summary>
    ''' Stored as the word Tab, not as a tab character, so code reading it has to map the word
    ''' itself.
    ''' </summary>
    Private _TXTseparator As String = "Tab"
    Private _MostraPulsantiZeroTara As Boolean = True
    Private _ControllaValoriSalvataggio As Boolean = False
    Private _PasswordChiusura As Boolean = False
    Private _Log As Boolean = False
    Private _UseConnectionString As Boolean = False
    Private _errordataenable As Boolean = False
    Private _UseScript As Boolean = False
    Private _showSpot As Boolean = False
    ''' <summary>
    ''' Built from APP_PATH when the instance is constructed. Once saved, the stored path is the one
    ''' used on later loads, even if APP_PATH has changed.
    ''' </summary>
    Private _LabelFolder As String = APP_PATH & "\Configuration\Labels"
    Private _autostartScaleConnection As Boolean = True
    Private _showWizardPrinter As Boolean = False
#End Region

#Region "Proprieta"
    ''' <summary>
    ''' Serialized like the other properties, so a loaded file restores the saved product name
    ''' rather than the current Application.ProductName.
    ''' </summary>
    Property Prodotto() As String
        Get
            Return _Prodotto
        End Get
        Set(ByVal value As String)
            _Prodotto = value
        End Set
    End Property

    Property Phone() As String
        Get
            Return _Phone
        End Get
        Set(ByVal value As String)
            _Phone = value
        End Set
    End Property
    Property Email() As String
        Get
            Return _Email
        End Get
        Set(ByVal value As String)
            _Email = value
        End Set
    End Property
    Property SMode() As Integer
        Get
            Return _softwareMode
        End Get
        Set(ByVal value As Integer)
            _softwareMode = value
        End Set
    End Property
    Property IntervalPcOK() As Integer
        Get
            Return _IntervalPcOk
        End Get
        Set(ByVal value As Integer)
            _IntervalPcOk = value
        End Set
    End Property

    Property SelectedLanguage() As String
        Get
            Return _SelectedLanguage
        End Get
        Set(ByVal value As String)
            _SelectedLanguage = value
        End Set
    End Property
    Property AvvioModalitaIcona() As Boolean
        Get
            Return _AvvioModalitaIcona
        End Get
        Set(ByVal value As Boolean)
            _AvvioModalitaIcona = value
        End Set
    End Property
    Property ProtezionePassword() As Boolean
        Get
            Return _ProtezionePassword
        End Get
        Set(ByVal value As Boolean)
            _ProtezionePassword = value
        End Set
    End Property

    Property pswd() As String
        Get
            Return _pswd
        End Get
        Set(ByVal value As String)
            _pswd = value
        End Set
    End Property
    Property ConnectionStringDb() As String
        Get
            Return _ConnectionStringDb
        End Get
        Set(ByVal value As String)
            _ConnectionStringDb = value
        End Set
    End Property

    Property SoundWeight() As Boolean
        Get
            Return _SoundWeight
        End Get
        Set(ByVal value As Boolean)
            _SoundWeight = value
        End Set
    End Property

    ''' <summary>
    ''' Typed Integer for serialization. The setter casts without a range check, so a number with no
    ''' matching eUpdateType member is stored as is.
    ''' </summary>
    Property TipoAggiornamento() As Integer
        Get
            Return _TipoAggiornamento
        End Get
        Set(ByVal value As Integer)
            _TipoAggiornamento = CType(value, eUpdateType)
        End Set
    End Property

    Property AutomaticStart() As Boolean
        Get
            Return _AutomaticStart
        End Get
        Set(ByVal value As Boolean)
            _AutomaticStart = value
        End Set
    End Property
    Property UseMilliseconds() As Boolean
        Get
            Return _UseMilliseconds
        End Get
        Set(ByVal value As Boolean)
            _UseMilliseconds = value
        End Set
    End Property
    Property UsePCOK() As Boolean
        Get
            Return _UsePCOK
        End Get
        Set(ByVal value As Boolean)
            _UsePCOK = value
        End Set
    End Property
    Property CSVseparator() As String
        Get
            Return _CSVseparator
        End Get
        Set(ByVal value As String)
            _CSVseparator = value
        End Set
    End Property
    Property TXTseparator() As String
        Get
            Return _TXTseparator
        End Get
        Set(ByVal value As String)
            _TXTseparator = value
        End Set
    End Property
    Property MostraPulsantiZeroTara() As Boolean
        Get
            Return _MostraPulsantiZeroTara
        End Get
        Set(ByVal value As Boolean)
            _MostraPulsantiZeroTara = value
        End Set
    End Property
    Property ControllaValoriSalvataggio() As Boolean
        Get
            Return _ControllaValoriSalvataggio
        End Get
        Set(ByVal value As Boolean)
            _ControllaValoriSalvataggio = value
        End Set
    End Property

    Property PasswordChiusura() As Boolean
        Get
            Return _PasswordChiusura
        End Get
        Set(ByVal value As Boolean)
            _PasswordChiusura = value
        End Set
    End Property

    Property Log() As Boolean
        Get
            Return _Log
        End Get
        Set(ByVal value As Boolean)
            _Log = value
        End Set
    End Property
    Property UseConnectionString() As Boolean
        Get
            Return _UseConnectionString
        End Get
        Set(ByVal value As Boolean)
            _UseConnectionString = value
        End Set
    End Property
    Property ErrorDataEnable() As Boolean
        Get
            Return _errordataenable
        End Get
        Set(ByVal value As Boolean)
            _errordataenable = value
        End Set
    End Property
    Property UseScript() As Boolean
        Get
            Return _UseScript
        End Get
        Set(ByVal value As Boolean)
            _UseScript = value
        End Set
    End Property
    Property ShowSpot() As Boolean
        Get
            Return _showSpot
        End Get
        Set(ByVal value As Boolean)
            _showSpot = value
        End Set
    End Property
    Property LabelFolder() As String
        Get
            Return _LabelFolder
        End Get
        Set(ByVal value As String)
            _LabelFolder = value
        End Set
    End Property
    Property AutostartScaleConnection() As Boolean
        Get
            Return _autostartScaleConnection
        End Get
        Set(ByVal value As Boolean)
            _autostartScaleConnection = value
        End Set
    End Property
    Property ShowWizard_Printer() As Boolean
        Get
            Return _showWizardPrinter
        End Get
        Set(ByVal value As Boolean)
            _showWizardPrinter = value
        End Set
    End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' Overwrites FileName with the XML form of this instance. Failures are shown to the user and
    ''' not rethrown, so a caller cannot tell whether the write succeeded.
    ''' </summary>
    Public Sub Save(ByVal FileName As String)
        Dim aStream As FileStream = Nothing
        Dim aSerializer As XmlSerializer = Nothing
        Dim sDir As DirectoryInfo = Nothing

        Try
            ' The folder is everything before the last backslash. FileName must contain one:
            ' without it LastIndexOf gives -1, Substring throws, and the catch below shows why
            ' the file was not written.
            sDir = New DirectoryInfo(FileName.Substring(0, FileName.LastIndexOf("\")))
            ' Create also makes any missing parent folders, so a path under a folder that does not
            ' exist yet still works.
            If Not sDir.Exists Then sDir.Create()

            ' FileMode.Create truncates an existing file, so the old settings are gone as soon as
            ' the stream opens.
            aStream = New FileStream(FileName, FileMode.Create)
            ' GetType gives the runtime type, so an instance of a derived class is written with
            ' its own members.
            aSerializer = New XmlSerializer(Me.GetType())
            'serializza
            aSerializer.Serialize(aStream, Me)

        Catch ex As Exception
            ' The user is told that the save failed, so the changes are not lost unseen.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ModuleCustomization.NomeProgramma)
        Finally
            If Not sDir Is Nothing Then
                sDir = Nothing
            End If

            If Not aStream Is Nothing Then
                ' The nested Try makes Close run even if Flush throws, which releases the file
                ' handle.
                Try
                    aStream.Flush()
                Finally
                    aStream.Close()
                End Try
            End If

        End Try
    End Sub

#End Region
#Region "Shared methods"

#Region "Factory Load From File"

    ''' <summary>
    ''' Returns defaults when the file does not exist, the deserialized settings when it reads
    ''' cleanly, and a fresh default instance when opening or parsing fails. In that last case the
    ''' error goes only to the debug output.
    ''' </summary>
    Public Shared Function LoadFromFile(ByVal FileName As String) As ClassSettings
        Dim aStream As FileStream = Nothing
        Dim sFileInfo As FileInfo = Nothing
        ' sTmp serves only to supply the type for the serializer.
        Dim sTmp As New ClassSettings
        Dim aSerializer As New XmlSerializer(sTmp.GetType())
        ' Result starts as defaults. A missing file yields exactly these, since the If below is
        ' skipped.
        Dim Result As New ClassSettings

        Try
            sFileInfo = New FileInfo(FileName)
            If sFileInfo.Exists Then

                ' The file is opened for read access only, so a read-only settings file can be
                ' loaded.
                aStream = New FileStream(FileName, FileMode.Open, FileAccess.Read)

                'deserializza
                Result = DirectCast(aSerializer.Deserialize(aStream), ClassSettings)

            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            Result = New ClassSettings()
            ' CStr(1) gives "1", the same value as the field default, so the fallback keeps the
            ' language at its default.
            Result.SelectedLanguage = CStr(1)
        Finally
            ' Closing here releases the file whether or not deserialization succeeded.
            If Not aStream Is Nothing Then
                aStream.Flush()
                aStream.Close()
            End If
        End Try
        Return Result
    End Function


#End Region

#End Region

End Class

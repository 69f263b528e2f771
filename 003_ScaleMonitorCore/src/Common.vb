''' <summary>
''' Central shared state and helpers for the application: folder and file paths derived from the
''' executable's directory, the settings object, password encoding, culture-aware number and date
''' text, database column upgrade, SVG label editor setup, licensing and update checks. The
''' module-level flags and the `Settings` instance are read by most members, so `LoadSettings`
''' should run before code that reads label folders, product names or the product code. `InitSVG`
''' configures the editor and then loads fonts, macros and language text in that order.
''' `CheckLicense` fills the licensing library's properties before validating and can terminate the
''' process.
''' </summary>
Public Module Common
    Enum eSoftwareCode As Integer
        None = 0
        Scalemonitor = 821
        Weimonitor = 822
    End Enum

    Enum eContenitore As Integer
        Standard = 0
        Silos = 1
    End Enum

    Enum eAppMode As Integer
        WeiMonitor = 0
        ScaleMonitor = 1
    End Enum

    Enum eUpdateType As Integer
        AskUpdate = 0
        AlwaysUpdate = 1
        NeverUpdate = 2
    End Enum

#Region "PARAMETRI MODULO"
    ''' <summary>
    ''' The data table held 20 columns in the old layout and holds 50 now; `UpdateDatabase` adds
    ''' columns 21 to 50, and `LoadMacros_SVG` builds one macro per column up to this limit.
    ''' </summary>
    Public Const OLD_MAXIMUM_COLUMNS As Integer = 20
    Public Const MAXIMUM_COLUMNS As Integer = 50
    Public Const SERVICE_NAME As String = "ScalemonitorCore"

    Public MONITORING_MODE As Boolean = False

    ''' <summary>
    ''' When set, `isDEMO` logs an extra line, `MaxScales` allows 999 scales, and `CheckLicense`
    ''' returns before any license validation.
    ''' </summary>
    Public SERVICE_MODE As Boolean = False
    Public PARSER_DOWNLOADER_MODE As Boolean = False
    ''' <summary>
    ''' Starts as a default instance, so readers of `Settings` see default values until
    ''' `LoadSettings` replaces it with the file's contents.
    ''' </summary>
    Private _settings As New ClassSettings
#End Region

#Region "FOLDERS"
    ''' <summary>
    ''' Every path below is built from this directory, so moving the executable moves all
    ''' configuration, data and temp locations with it.
    ''' </summary>
    Public ReadOnly Property APP_PATH As String
        Get
            Return IO.Path.GetDirectoryName(Application.ExecutablePath)
        End Get
    End Property

    Public ReadOnly Property FILE_LANGUAGE As String
        Get
            Return APP_PATH + "\Configuration\SMConfig\Language.ini"
        End Get
    End Property
    Public ReadOnly Property FILE_SETTINGS As String
        Get
            Return APP_PATH + "\Configuration\SMConfig\Settings.xml"
        End Get
    End Property
    Public ReadOnly Property FILE_SCRIPT As String
        Get
            Return APP_PATH + "\Configuration\SMConfig\Script.vbs"
        End Get
    End Property
    Public ReadOnly Property FILE_FONTs As String
        Get
            Return APP_PATH + "\Configuration\Fonts.xml"
        End Get
    End Property
    Public ReadOnly Property FOLDER_SAVE_DATA As String
        Get
            Return APP_PATH & "\Data"
        End Get
    End Property

    Public ReadOnly Property FOLDER_TEMP As String
        Get
            Return APP_PATH & "\Temp"
        End Get
    End Property

    Public ReadOnly Property FOLDER_TOOLS As String
        Get
            Return APP_PATH & "\Tools"
        End Get
    End Property

    Public ReadOnly Property FOLDER_ACTIVITY As String
        Get
            Return APP_PATH & "\Configuration\SMConfig\Activities"
        End Get
    End Property

    Public ReadOnly Property FOLDER_BACKUPs As String
        Get
            Return APP_PATH & "\Backups"
        End Get
    End Property

    Public ReadOnly Property FOLDER_IMAGEs As String
        Get
            Return APP_PATH & "\Images"
        End Get
    End Property

    Public ReadOnly Property FOLDER_SCALEs As String
        Get
            Return APP_PATH & "\Configuration\ComConfig\Scales"
        End Get
    End Property

    Public ReadOnly Property FOLDER_PARSERs As String
        Get
            Return APP_PATH & "\Configuration\ComConfig\Parser"
        End Get

    End Property

    ''' <summary>
    ''' Read from the current culture on each access, so a culture change at runtime affects every
    ''' later conversion.
    ''' </summary>
    Public ReadOnly Property DECIMAL_SEPARATOR As String
        Get
            Return Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        End Get
    End Property
#End Region

#Region "Metodi Modulo"

    ''' <summary>
    ''' Creates the required folders only when missing; the label folder comes from the current
    ''' settings object, so settings should be loaded first.
    ''' </summary>
    Public Sub InitializeFolders()
        If Not IO.Directory.Exists(APP_PATH + "\Configuration\SMConfig") Then
            IO.Directory.CreateDirectory(APP_PATH + "\Configuration\SMConfig")
        End If
        If Not IO.Directory.Exists(FOLDER_ACTIVITY) Then IO.Directory.CreateDirectory(FOLDER_ACTIVITY)

        If Not IO.Directory.Exists(Settings.LabelFolder) Then IO.Directory.CreateDirectory(Settings.LabelFolder)


        If Not IO.Directory.Exists(FOLDER_TEMP) Then IO.Directory.CreateDirectory(FOLDER_TEMP)
        If Not IO.Directory.Exists(FOLDER_TOOLS) Then IO.Directory.CreateDirectory(FOLDER_TOOLS)

        ' Removes these executables and libraries from the application folder whenever they are
        ' present at startup.
        If IO.File.Exists(APP_PATH & "\ParserDownloader.exe") Then IO.File.Delete(APP_PATH & "\ParserDownloader.exe")
        If IO.File.Exists(APP_PATH & "\Assistence.exe") Then IO.File.Delete(APP_PATH & "\Assistence.exe")
        If IO.File.Exists(APP_PATH & "\Assistance.exe") Then IO.File.Delete(APP_PATH & "\Assistance.exe")
        If IO.File.Exists(APP_PATH & "\DisplayLED.dll") Then IO.File.Delete(APP_PATH & "\DisplayLED.dll")

    End Sub
    ''' <summary>
    ''' Recursive delete removes the temp folder together with all its contents.
    ''' </summary>
    Public Sub DisposeFolders()
        If IO.Directory.Exists(FOLDER_TEMP) Then
            'svuoto e quindi rimuovo la directory temporanea
            IO.Directory.Delete(FOLDER_TEMP, True)
        End If
    End Sub


#End Region

#Region "UTILITY"
    ''' <summary>
    ''' Shifts each character code by twice the password length plus `CodeKey`; for a two-character
    ''' password the shift is 2*2+28=32, so 'a' (97) becomes 129.
    ''' </summary>
    Public Function EncodePassword(ByVal Password As String) As String
        Dim _EncodedPassword As String = String.Empty

        For Each item As Char In Password
            item = Convert.ToChar(AscW(item) + (Password.Length * 2) + CodeKey)
            _EncodedPassword = _EncodedPassword & item
        Next

        Return _EncodedPassword

    End Function
    ''' <summary>
    ''' Reverses `EncodePassword` by subtracting the same shift, which works because the encoded
    ''' text keeps the original length.
    ''' </summary>
    Public Function DecodePassword(ByVal EncodedPassword As String) As String
        Dim _Password As String = String.Empty
        For Each item As Char In EncodedPassword
            item = Convert.ToChar(AscW(item) - (EncodedPassword.Length * 2) - CodeKey)
            _Password = _Password & item
        Next
        Return _Password
    End Function
    Private Const CodeKey As Integer = 28

    ''' <summary>
    ''' Converte il formato dei decimali nel separatore decimale della localizzazione windows
    ''' </summary>
    ''' <param name="str">Numero da convertire</param>
    ''' <returns>Numero Corretto</returns>
    ''' <remarks>La stringa di input può contenere solamente un numero con i . e la , per essere affidabile</remarks>
    Public Function DecimalString(ByVal str As String) As String

        ' Both '.' and ',' become the local separator and square brackets are dropped, e.g.
        ' "[1.5]" gives "1,5" under a comma culture; text containing both a thousands and a
        ' decimal mark would end up with two separators.
        Return str.Replace(".", DECIMAL_SEPARATOR).Replace(",", DECIMAL_SEPARATOR).Replace("[", "").Replace("]", "")

    End Function


    ''' <summary>
    ''' Ritorna True se l'utente corrente ha privilegi di Amministratore
    ''' </summary>
    ''' <returns>True-False</returns>
    Public Function IsUserAdministrator() As Boolean
        'bool value to hold our return value
        Dim IsAdmin As Boolean = False
        ' Any failure while reading the Windows identity leaves the result False instead of
        ' raising.
        Try
            'get the currently logged in user
            Dim User As Security.Principal.WindowsIdentity = Security.Principal.WindowsIdentity.GetCurrent()
            Dim principal As New Security.Principal.WindowsPrincipal(User)
            IsAdmin = principal.IsInRole(Security.Principal.WindowsBuiltInRole.Administrator)
        Catch ex As Exception
        End Try

        Return IsAdmin
    End Function

    ''' <summary>
    ''' With password protection off, access is granted without showing the login form; otherwise
    ''' the result is True only when the dialog closes with OK.
    ''' </summary>
    Public Function askPassword() As Boolean
        If Settings.ProtezionePassword Then
            Using F As New FormLogin
                F.Password = Settings.pswd
                Return (F.ShowDialog() = Windows.Forms.DialogResult.OK)
            End Using
        Else
            Return True
        End If
    End Function

    Public Sub ReleaseRAM()

        SVGEditor.clsMemory.ReleaseMemory()

    End Sub

    ''' <summary>
    ''' The probe selects column DATA21; a Nothing result is taken to mean the table still has the
    ''' old 20-column layout.
    ''' </summary>
    Public Sub UpdateDatabase(ConnectionString As String)
        Using MAN As New DataManager(ConnectionString)
            MAN.ShowMessage = False

            Using DT As DataTable = MAN.ExecuteQuery("SELECT TOP 1 [DATA21] FROM [DATA]")
                If DT Is Nothing Then
                    'il db non è aggiornato
                    Dim eseguito As Boolean = False
                    ' Adds DATA21 through DATA50 one by one, each as varchar(100).
                    For ii = OLD_MAXIMUM_COLUMNS + 1 To MAXIMUM_COLUMNS
                        Dim qry As String = String.Format("ALTER TABLE [DATA] ADD [DATA{0}] varchar(100)", ii)
                        ' The loop stops at the first ALTER for which `ExecuteQueryNon` returns
                        ' False; columns after that one are not attempted.
                        eseguito = Not MAN.ExecuteQueryNon(qry)
                        If eseguito Then Exit For
                    Next
                End If
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' verifica se e un database sqlserver o access e ritorna il PATH o schema o nome del DB a sec che access o sql
    ''' </summary>
    ''' <param name="connection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDb(ByVal connection As String) As String
        Dim isAccess As Boolean = False
        Dim constrBuilder As New OleDb.OleDbConnectionStringBuilder(connection)
        ' A provider name containing "SQL" in any case selects the SQL Server branch; any other
        ' provider is treated as an Access file.
        If constrBuilder.Provider.ToUpper().Contains("SQL") Then
            isAccess = False
        Else
            isAccess = True
        End If
        If isAccess Then
            ' An Access data source that does not exist on disk yields an empty string rather than
            ' the path.
            If IO.File.Exists(constrBuilder.DataSource) Then Return constrBuilder.DataSource Else Return ""
        Else
            ' For SQL Server the database name comes from the Initial Catalog key of the
            ' connection string.
            Return constrBuilder("Initial Catalog")
        End If
    End Function

    ''' <summary>
    ''' Builds 3 fixed macros (scale, date, time) plus one per data column, each with a code equal
    ''' to its list position, then appends a barcode twin for each.
    ''' </summary>
    Public Sub LoadMacros_SVG()
        Dim MACRO_AI As New List(Of Macros.Macro)

        Dim m As New Macros.Macro("@[SCALE]", MACRO_AI.Count)
        m.Description = MultiLanguage("0457", "Bilancia")
        m.DefaultValue = m.Description
        m.FontCode = 0
        m.Code = MACRO_AI.Count
        MACRO_AI.Add(m)

        m = New Macros.Macro("@[DATE]", MACRO_AI.Count)
        m.Description = MultiLanguage("0527", "Data")
        m.DefaultValue = Now.ToShortDateString
        m.FontCode = 0
        m.Code = MACRO_AI.Count
        MACRO_AI.Add(m)


        m = New Macros.Macro("@[TIME]", MACRO_AI.Count)
        m.Description = MultiLanguage("0528", "Ora")
        m.DefaultValue = Now.ToLongTimeString
        m.FontCode = 0
        m.Code = MACRO_AI.Count
        MACRO_AI.Add(m)

        For ii = 1 To MAXIMUM_COLUMNS
            ' Column numbers are zero-padded to two digits, giving names DATA01 to DATA50.
            m = New Macros.Macro("@[DATA" & ii.ToString.PadLeft(2, "0"c) & "]", "", MACRO_AI.Count)
            m.Description = MultiLanguage("0292", "Dato") & " " & ii
            m.DefaultValue = m.Description
            m.FontCode = 0
            m.Code = MACRO_AI.Count
            MACRO_AI.Add(m)
        Next


        ' The array is taken before the barcode twins are added, so the editor's macro list holds
        ' only the 53 base macros, while the manager below receives all 106.
        SVGEditor.Personalization.MacrosAI = MACRO_AI.ToArray

        ' The upper bound is evaluated once when the loop starts, so the clones added inside do
        ' not extend it; e.g. "@[SCALE]" gets the twin "@[BARCODE_SCALE]" with code 53.
        For I = 0 To MACRO_AI.Count - 1
            Dim mc As Macros.Macro = MACRO_AI(I).Clone
            mc.Name = String.Format("@[BARCODE_{0}]", MACRO_AI(I).Name.Replace("@[", "").Replace("]", ""))
            mc.Code = MACRO_AI.Count
            mc.DefaultValue = "123456789123"
            MACRO_AI.Add(mc)
        Next

        Macros.MacroManager.LoadMacros(MACRO_AI)
    End Sub

    ''' <summary>
    ''' Returns the date as eight digits, year, month and day, zero-padded; text that cannot be
    ''' parsed is returned unchanged.
    ''' </summary>
    Public Function FormatDate(_Date As String) As String
        Try
            Dim d As Date = CDate(_Date)
            Return d.Year.ToString.PadLeft(4, "0"c) & d.Month.ToString.PadLeft(2, "0"c) & d.Day.ToString.PadLeft(2, "0")
        Catch ex As Exception
            Debug.WriteLine("ERRORE FORMATO ORARIO: " & ex.Message & " " & ex.StackTrace)
            Return _Date
        End Try
    End Function

    ''' <summary>
    ''' Returns the time as six digits, hours, minutes and seconds, zero-padded; unparseable text
    ''' comes back as given.
    ''' </summary>
    Public Function FormatTime(_Time As String) As String
        Try
            Dim t As Date = CDate(_Time)
            Return t.Hour.ToString.PadLeft(2, "0"c) & t.Minute.ToString.PadLeft(2, "0"c) & t.Second.ToString.PadLeft(2, "0")
        Catch ex As Exception
            Debug.WriteLine("ERRORE FORMATO ORARIO: " & ex.Message & " " & ex.StackTrace)
            Return _Time
        End Try
    End Function

    ''' <summary>
    ''' Looks up the tag in the active language, with `defValue` used when the tag has no entry.
    ''' </summary>
    Public Function MultiLanguage(tag As String, defValue As String) As String
        Return LanguageInterface.ModuleLanguage.Languages.GetValue(tag, defValue)
    End Function
#End Region

#Region "CONFIGURAZIONE SVG"
    ''' <summary>
    ''' Inizializza le configurazioni per l'SVG Editor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitSVG()
        SVGEditor.Personalization.ApplicationFolder = APP_PATH
        SVGEditor.Personalization.UserColorRGB = True
        SVGEditor.Personalization.UseColorGrayscale = True
        SVGEditor.Personalization.UseColorBlackWhite = True


        SVGEditor.Personalization.UseMacros = True
        SVGEditor.Personalization.UseAdvancedBarcodes = True
        SVGEditor.Personalization.Use_QRCode = True
        SVGEditor.Personalization.UseMacro_QRCode = True

        ' Fonts and macros must exist before the editor's language dictionary is loaded; all three
        ' depend on the personalization flags set above.
        LoadFonts()
        LoadMacros_SVG()
        setLanguage_SVG()
    End Sub


    ''' <summary>
    ''' Carica la lista Font disponibili per l'SVG
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadFonts()
        ' The list is replaced before loading, so a missing or unreadable fonts file leaves the
        ' editor with an empty font list.
        SVGEditor.Personalization.Fonts = New List(Of SVGEditor.CustomFont)


        Dim xdo As New Xml.XmlDocument

        Try
            xdo.Load(FILE_FONTs)
            'file esiste procedo
            For Each node As Xml.XmlNode In xdo.FirstChild.ChildNodes
                If node.Name.ToUpper.Trim = "FONT" Then
                    ' Each font element is parsed in its own Try, so one element with a missing
                    ' attribute is skipped without stopping the others.
                    Try
                        Dim font As New SVGEditor.CustomFont(node.Attributes.GetNamedItem("code").InnerText.Trim)
                        font.Family = node.Attributes.GetNamedItem("family").InnerText
                        font.Width = node.Attributes.GetNamedItem("width").InnerText.Replace(".", DECIMAL_SEPARATOR)
                        font.Height = node.Attributes.GetNamedItem("height").InnerText.Replace(".", DECIMAL_SEPARATOR)
                        font.Style = node.Attributes.GetNamedItem("style").InnerText.Trim
                        font.Description = MultiLanguage(node.Attributes.GetNamedItem("tag").InnerText, node.InnerText.Trim)
                        SVGEditor.Personalization.Fonts.Add(font)
                    Catch exFont As Exception
                        Debug.WriteLine("ERRORE FONT: " & exFont.Message & " " & exFont.StackTrace)
                    End Try
                End If
            Next

        Catch ex As Exception
            Debug.WriteLine("ERRORE FILE FONT: " & ex.Message & " " & ex.StackTrace)

        End Try

    End Sub


    Public Sub setLanguage_SVG()
        Dim ListaLingua As New Dictionary(Of String, String)
        ' Probes tags SVG000 through SVG999 and keeps only those whose trimmed value is non-empty.
        For I = 0 To 999
            Dim tag = String.Format("SVG{0}", I.ToString("000"))
            Dim value As String = LanguageInterface.ModuleLanguage.Languages.SelectedLanguage.GetValue(tag, "").Trim

            If value.Length > 0 Then
                ListaLingua.Add(tag, value)
            End If
        Next

        SVGEditor.DictionaryLanguage.LoadDictionary(ListaLingua)
    End Sub


    ''' <summary>
    ''' Carica la lista delle etichette contenute nella cartella delle etichette
    ''' </summary>
    ''' <remarks></remarks>
    Public Function getLabels() As String()
        Dim fileEtichette As New List(Of String)
        Const estensions As String = "*.svg"
        If IO.Directory.Exists(Settings.LabelFolder) Then
            For Each f As String In IO.Directory.GetFiles(Settings.LabelFolder, estensions, IO.SearchOption.TopDirectoryOnly)
                'controllo valitità etichetta
                Dim l As SVGEditor.SVGDocument = SVGEditor.SVGDocument.LoadFromFile(f)
                ' Only files that the editor can load are returned as labels; others are silently
                ' left out.
                If l IsNot Nothing Then
                    fileEtichette.Add(f)
                End If

            Next
        End If
        ' The temporary list is cleared and released and memory is released, since each loaded
        ' document was kept only for validation.
        Dim out As String() = fileEtichette.ToArray
        fileEtichette.Clear()
        fileEtichette = Nothing
        ReleaseRAM()

        Return out
    End Function


#End Region

#Region "LICENSE"

    Public ReadOnly Property SOFTWARE_NAME As String
        Get
            ' Codes 822 and 821 match `eSoftwareCode`; any other code falls back to the product
            ' name from settings.
            Select Case SOFTWARE_CODE()
                Case 822
                    Return "WeiMonitor"
                Case 821
                    Return "ScaleMonitor .Net"
            End Select
            Return Settings.Prodotto
        End Get
    End Property

    Public ReadOnly Property SOFTWARE_CODE As Integer
        Get
            Return Settings.SMode
        End Get
    End Property

    Public ReadOnly Property isDEMO As Boolean
        Get
            ' Each read writes to the log file, so callers such as `MaxScales` add log lines every
            ' time they run.
            Dim out As Boolean = ClassLicense.ModuleCheck.IsDemoMode
            If out Then
                CommunicationInterface.LOG_FILE.FileLog("DEMO MODE 1 ")
            Else
                CommunicationInterface.LOG_FILE.FileLog("NORMAL MODE 1 ")
            End If

            If SERVICE_MODE Then
                CommunicationInterface.LOG_FILE.FileLog("SERVICE MODE 1 ")
            End If

            Return out

        End Get
    End Property
    Public ReadOnly Property MaxScales As Integer
        Get
            Dim out As Integer = 0
            ' Demo licenses allow one scale, service mode 999, and otherwise the count from the
            ' license information.
            If isDEMO Then
                'versione dimostrativa 1 sola bilancia
                out = 1
            Else
                If SERVICE_MODE Then
                    out = 999
                Else
                    out = ClassLicense.ModuleLicense.LicenseInfo.Scales
                End If

            End If
            CommunicationInterface.LOG_FILE.FileLog("SCALE " + Str(out))
            Return out
        End Get
    End Property

    Public Sub CheckLicense()

        ' Licensing library properties are set first because `CheckLicense` below shows them and
        ' uses the product name, code and version.
        If IO.File.Exists(APP_PATH + "\image.png") Then ClassLicense.Common.Logo = Drawing.Image.FromFile(APP_PATH + "\image.png")
        ClassLicense.Common.AppPath = APP_PATH
        ClassLicense.Common.NoWaitCheckLicenseTimeout = True
        ClassLicense.Common.NoSoftwareTimeout = False
        ClassLicense.Common.ApplicationTitle = Settings.Prodotto
        ClassLicense.Common.EMailAddress = Settings.Email
        ClassLicense.Common.PhoneNumber = Settings.Phone

        ClassLicense.ModuleLicense.Application_ProductName = SOFTWARE_NAME
        ClassLicense.ModuleLicense.Application_ProductCode = SOFTWARE_CODE
        ClassLicense.ModuleLicense.Application_ProductVersion = Application.ProductVersion


        Dim args() As String = System.Environment.GetCommandLineArgs
        ' The argument "-ISLICENSEDBYPAR_FULL", in any case, marks the license as full with 9999
        ' scales before the mode check below.
        If args.Length > 1 Then
            Select Case args(1).ToString.ToUpper
                Case "-ISLICENSEDBYPAR_FULL"
                    ClassLicense.ModuleLicense.LicenseInfo.Mode = ClassLicense.ModuleLicense.eDemoMode.NoDemo
                    ClassLicense.ModuleLicense.LicenseInfo.Scales = 9999
            End Select
        End If

        If SERVICE_MODE Then Exit Sub


        ' A full license skips validation entirely; any other mode is checked, and a failed check
        ' ends the process.
        If ClassLicense.ModuleLicense.LicenseInfo.Mode = ClassLicense.ModuleLicense.eDemoMode.NoDemo Then
            'versione full


        Else
            'controllo versione
            If ClassLicense.ModuleCheck.CheckLicense(SOFTWARE_NAME, Application.ProductVersion, SOFTWARE_CODE, True) Then

                ' Registered only after a successful demo check, so the expiry message and exit
                ' apply only to demo runs.
                AddHandler ClassLicense.ModuleCheck.DemoTimerExpired, AddressOf DEMO_TIME_EXPIRED

            Else
                'versione non valida
                End

            End If
        End If
    End Sub

    ''' <summary>
    ''' DATA SCADENZA: formato ritornato AAAAMMDD
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    Public Function getLicenseDate(value As Integer) As Date
        ' Splits an eight-digit YYYYMMDD integer into year, month and day; any value that does not
        ' form a valid date returns the default Date.
        Try
            Return New Date(value.ToString.Substring(0, 4), _
                   value.ToString.Substring(4, 2), value.ToString.Substring(6, 2))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Shows the expiry message and then terminates the application.
    ''' </summary>
    Public Sub DEMO_TIME_EXPIRED(sender As Object, e As EventArgs)
        MsgBox("DEMO TIME EXPIRED!", MsgBoxStyle.Critical, Settings.Prodotto)
        End
    End Sub

#End Region

    Public Sub CheckUpdates()
        If Updater.UpdateManager.CheckNewVersion Then
            Dim newVersion As Object = New Version("0.0")
            newVersion = Updater.UpdateManager.getLastPublishVersion
            ' Offers the update only when a newer version is published, and opens the update form
            ' only after the user answers Yes.
            If MsgBox(String.Format(MultiLanguage("UPD008", "New Version Available {0} !!{1} Download now?"), newVersion, vbCrLf), MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Using FU As New Updater.FormUpdate
                    AddHandler FU.UpdateCompleted, AddressOf Updater_UpdateCompleted
                    AddHandler FU.UpdateError, AddressOf Updater_UpdateError
                    FU.Language_Update = MultiLanguage("UPD001", "Update")
                    FU.Language_No_Update = MultiLanguage("UPD002", "No Updates Available")
                    FU.Language_Backup = MultiLanguage("UPD003", "Backup")
                    FU.Language_Downloading = MultiLanguage("UPD004", "Downloading")
                    FU.Language_Updating = MultiLanguage("UPD005", "Updating")
                    FU.Language_Ask_Update = MultiLanguage("UPD008", "ATTENZIONE!{0}L'aggiornamento potrebbe essere bloccato dai seguenti programmi:{0}{1}{0}{0}E' consigliabile effettuare il download dal link 'Download Setup'{0}Vuoi continuare ugualmente?")

                    FU.ShowDialog()

                End Using
            End If
        End If
    End Sub
    ''' <summary>
    ''' Ends the process after the message, so the updated files are picked up on the next start.
    ''' </summary>
    Public Sub Updater_UpdateCompleted()
        MsgBox("Restart the application in order to apply the update", MsgBoxStyle.Information, ModuleCustomization.NomeProgramma)
        End
    End Sub
    Public Sub Updater_UpdateError()
        MsgBox("There was an error during the update...", MsgBoxStyle.Exclamation, ModuleCustomization.NomeProgramma)
    End Sub

#Region "SETTINGS"
    Public ReadOnly Property Settings As ClassSettings
        Get
            Return _settings
        End Get
    End Property
    Public Sub LoadSettings()
        _settings = ClassSettings.LoadFromFile(FILE_SETTINGS)
    End Sub
    Public Sub SaveSettings()
        _settings.Save(FILE_SETTINGS)
        ' Reloading after save makes `_settings` hold exactly what was written to the file.
        LoadSettings()
    End Sub
#End Region

End Module

Imports System.ServiceProcess
Imports System.IO

Public Module ModuleMain

	<STAThread()>
	Public Sub Main()

		If GLOBAL_VARIABLE.Debug_Service Then
			Diagnostics.Debugger.Launch()
		End If

		AddHandler Application.ThreadException, AddressOf Application_ThreadException
		Application.EnableVisualStyles()

		'get icon
		If File.Exists(Common.APP_PATH & "\icon.ico") Then
			ModuleCustomization.Icon = New Icon(Common.APP_PATH & "\icon.ico")
		End If

		'get logo
		If File.Exists(Common.APP_PATH & "\logo.png") Then
			ModuleCustomization.Logo = New Bitmap(Common.APP_PATH & "\logo.png")
		End If

		'Application Has Started from the service
		Common.MONITORING_MODE = Command().Contains("/MONITOR")
		Common.SERVICE_MODE = Command().Contains("/SERVICE")
		Common.PARSER_DOWNLOADER_MODE = Command().Contains("/PARSER")

		Common.LoadSettings()

		'''''''''' se la stringa di connessione è vuota allora il database verrà
		'''''''''' inzializzato all'interno della cartella CONFIGURATIONS
		If Common.Settings.ConnectionStringDb.Trim.Length = 0 Then
			' The default Jet database under Configuration\SMConfig is saved, so later starts skip
			' this branch.
			Common.Settings.ConnectionStringDb = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Common.APP_PATH & "\Configuration\SMConfig\data.mdb;Persist Security Info=False"
			Common.SaveSettings()
		End If

		''''''''' inizializza le lingue
		LanguageInterface.ModuleLanguage.InitializeLanguages(Common.FILE_LANGUAGE, CInt(Common.Settings.SelectedLanguage))

		''''''''' check database connection
		Using dataM As New DataManager(Common.Settings.ConnectionStringDb)
			If dataM.CheckConnection() = False Then
				' The prompt appears only when both CheckConnection and this query fail.
				Using dataT As DataTable = dataM.ExecuteQuery("SELECT null FROM [DATA]")
					If dataT Is Nothing Then

						If MessageBox.Show(Common.MultiLanguage("0543", "Impossibile stabilire la connessione col database{0}Controllare la connessione?").Replace("{0}", ControlChars.CrLf), Common.Settings.Prodotto, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
							Using FormP As New FormPreferenze(FormPreferenze.ePreferenceSettings.Database)
								FormP.ShowDialog()
							End Using

						End If

					End If
				End Using
			End If
		End Using

		''''''''' check database version
		''''''''' update if necessary
		Common.UpdateDatabase(Common.Settings.ConnectionStringDb)

		''''''''' Initialize folders
		Common.InitializeFolders()

		''''''''' Parser downloader mode
		If (Common.PARSER_DOWNLOADER_MODE) Then
			Using FormP As New FormParserDownloader
				FormP.ShowDialog()
			End Using
			' Parser mode returns before the licence check, the service check and the updater.
			Exit Sub
		End If

		''''''''' initialize svg wrapper
		Common.InitSVG()

		''''''''' Verify License
		Common.CheckLicense()

		' Set only when this instance stopped the service, so it is restarted after the main
		' window closes.
		Dim FLAG_StartService As Boolean = False

		''''''''' service is in control, close it
		If Not Common.SERVICE_MODE Then
			If FindService("ScalemonitorCore", True) Then
				Dim txt As String = Common.MultiLanguage("0522", "ATTENZIONE:{0}Il programma è già presente in modalità servizio.{0}Si desidera interrompere il servizio per avviare il programma?").Replace("{0}", ControlChars.CrLf)
				Select Case MsgBox(txt, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, ModuleCustomization.NomeProgramma)
					Case MsgBoxResult.Yes
						If Common.IsUserAdministrator() Then
							' stop the service
							StopService("ScalemonitorCore")
							FLAG_StartService = True
						Else
							MessageBox.Show(Common.MultiLanguage("0525", "WARNING:{0}Run application as administrator.").Replace("{0}", ControlChars.CrLf), ModuleCustomization.NomeProgramma, MessageBoxButtons.OK, MessageBoxIcon.Error)
							End
						End If
					' Any answer other than Yes ends the program without opening the window.
					Case Else
						End
				End Select
			End If
		End If

		''''''''' Initialize updater manager
		Updater.UpdateManager.ApplicationName = "Weimonitor"
		Updater.UpdateManager.ApplicationVersion = Application.ProductVersion
		Updater.UpdateManager.ApplicationFolder_PC = Common.APP_PATH
		Updater.UpdateManager.BackupsFolder = Common.FOLDER_BACKUPs
		Updater.UpdateManager.MaxBackups = 1
		Updater.UpdateManager.FileUpdateExtension = Updater.UpdateManager.eFileExtension.EXE
		Updater.UpdateManager.Initialize()

		''''''''' Version verification is invoked only on
		''''''''' startup (and if it is not in service mode)
		If (Not Common.SERVICE_MODE AndAlso Common.Settings.TipoAggiornamento <> Common.eUpdateType.NeverUpdate) Then

			''''''''' check the updates
			Common.CheckUpdates()

		End If

		''''''''' RUN APPLICATION
		Using MainForm As New MDIParentMain
			MainForm.ShowInTaskbar = True
			MainForm.WindowState = If(Common.Settings.AvvioModalitaIcona, FormWindowState.Minimized, FormWindowState.Normal)
			Application.Run(MainForm)
			' Overwrite only when the form asks for a restart, so a service stopped at startup is
			' still restarted even if the form's flag is False.
			If MainForm.FLAG_StartService Then
				FLAG_StartService = MainForm.FLAG_StartService
			End If
		End Using

		''''''''' dispose folders
		Common.DisposeFolders()

		'''''''''' start the service
		If FLAG_StartService Then
			StartService("ScalemonitorCore")
		End If

	End Sub

	Private Function ReturnConnectionString(ByVal FileName As String) As String
		Dim fInfo As FileInfo = Nothing
		Dim sr As StreamReader = Nothing
		Dim text As String = String.Empty
		''
		Dim FirstFind As String = ""
		''
		ReturnConnectionString = String.Empty
		Try
			fInfo = New FileInfo(FileName)
			If fInfo.Exists Then
				sr = File.OpenText(FileName)
				text = sr.ReadToEnd
				sr.Close()
				Try
					If (text.IndexOf("Data Source") > -1) Then
						FirstFind = text.Substring(text.IndexOf("=") + 1)
						' Takes the text between the second "=" and the last ";", e.g.
						' "Provider=X;Data Source=C:\a.mdb;" gives "C:\a.mdb". A missing ";" gives
						' a negative length, which is caught and returns empty.
						ReturnConnectionString = FirstFind.Substring(FirstFind.IndexOf("=") + 1, FirstFind.LastIndexOf(";") - FirstFind.IndexOf("=") - 1)
					Else
						ReturnConnectionString = String.Empty
					End If

				Catch ex As Exception
					ReturnConnectionString = String.Empty
				End Try

			Else
				ReturnConnectionString = String.Empty
			End If
		Catch ex As Exception
			ReturnConnectionString = String.Empty
		Finally
			If fInfo IsNot Nothing Then
				fInfo = Nothing
			End If
			If sr IsNot Nothing Then
				sr = Nothing
			End If
		End Try
	End Function

	Public Sub Application_ThreadException(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)

		'''''''' Scrive nel file log, l'eccezzione ricevuta. 
		CommunicationInterface.LOG_FILE.FileLog(e.Exception)

	End Sub

	Private Function FindService(ByVal ServiceName As String, Optional ByVal CheckActive As Boolean = True) As Boolean
		Dim FLAG_Service As Boolean = False
		Dim s As ServiceController
		Dim services As ServiceController() = {}
		Try
			services = ServiceController.GetServices
		Catch ex As NotImplementedException
			' No Windows services where the runtime has none (Mono): none is running.
		End Try
		For Each s In services
			If s.ServiceName = ServiceName Then
				If CheckActive Then
					' With CheckActive, a service that is stopped or only pending counts as not
					' found.
					If s.Status = ServiceControllerStatus.Running Then
						FLAG_Service = True
						Exit For
					End If
				Else
					FLAG_Service = True
					Exit For
				End If
			End If
		Next s
		FindService = FLAG_Service
	End Function

	Private Sub StartService(ByVal serviceName As String)
		' Process.Start returns without waiting for sc, so the service may still be starting when
		' the program exits.
		Diagnostics.Process.Start("cmd", "/c sc start " & serviceName)
	End Sub

	Private Sub StopService(ByVal serviceName As String)
		' Waits for the service to reach the Stopped state before returning, so the main window
		' does not open while the service is still shutting down; sc stop needs administrator
		' rights, hence the check before calling it.
		Using p As Diagnostics.Process = Diagnostics.Process.Start("cmd", "/c sc stop " & serviceName)
			p.WaitForExit()
		End Using
		Using controller As New ServiceController(serviceName)
			controller.WaitForStatus(ServiceControllerStatus.Stopped)
		End Using
	End Sub

End Module

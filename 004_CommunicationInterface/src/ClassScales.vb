' Holds a list of ClassScale objects, builds them from XML configuration files, and re-raises each
' scale's notifications as events of the collection. LoadAllScales scans the Scales configuration
' folder and LoadScale takes a single file. Both create an empty ClassScale, raise GotNewScale so
' a handler can fill it from the file or set it to Nothing to skip it, copy the localized texts
' onto it with SetText, and add it. Adding it also points the scale's Scales property back to this
' collection. Each Scale... method re-raises its arguments as the matching event, so listeners can
' subscribe once here. A wait form is shown around each load, and most failures are logged through
' LOG_FILE instead of being thrown.
Imports System.IO

Public Class ClassScales
    Inherits System.Collections.CollectionBase
    '________________________________________________
    Private _FormWait As FormWait = Nothing
    '________________________________________________
    ' Localization Config
    Private _Text_LoadMessage As String = "Loading Data ..."
    ''' <summary>
    ''' SetText copies these texts into a scale only when that scale is loaded. Changing them later
    ''' does not reach scales already in the list, so set them before calling LoadAllScales or
    ''' LoadScale.
    ''' </summary>
    Private _Text_ConnectionScaleMessage As String = "Connected"
    Private _Text_DisconnectionScaleMessage As String = "Disconnected"
    Private _Text_OnLineScaleMessage As String = "On Line"
    Private _Text_OffLineScaleMessage As String = "Off Line"
    Private _Text_AlreadyDisconnectedScaleMessage As String = "Already Disconnected"
    Private _Text_ObjectNothingMessage As String = "Object is nothing"
    Private _Text_NotConnectedToScale As String = "Not Connected to scale"
    '________________________________________________
    Public WriteOnly Property Text_LoadMessage() As String
        Set(ByVal value As String)
            ' LoadWait reads the load message at the start of every load, so a new value shows
            ' from the next load on.
            Me._Text_LoadMessage = value
        End Set
    End Property
    Public WriteOnly Property Text_ConnectionScaleMessage() As String
        Set(ByVal value As String)
            Me._Text_ConnectionScaleMessage = value
        End Set
    End Property
    Public WriteOnly Property Text_DisconnectionScaleMessage() As String
        Set(ByVal value As String)
            Me._Text_DisconnectionScaleMessage = value
        End Set
    End Property
    Public WriteOnly Property Text_OnLineScaleMessage() As String
        Set(ByVal value As String)
            Me._Text_OnLineScaleMessage = value
        End Set
    End Property
    Public WriteOnly Property Text_OffLineScaleMessage() As String
        Set(ByVal value As String)
            Me._Text_OffLineScaleMessage = value
        End Set
    End Property
    Public WriteOnly Property Text_AlreadyDisconnectedScaleMessage() As String
        Set(ByVal value As String)
            Me._Text_AlreadyDisconnectedScaleMessage = value
        End Set
    End Property
    Public WriteOnly Property Text_ObjectNothingMessage() As String
        Set(ByVal Value As String)
            Me._Text_ObjectNothingMessage = Value
        End Set
    End Property
    Public WriteOnly Property Text_NotConnectedToScale() As String
        Set(ByVal Value As String)
            Me._Text_NotConnectedToScale = Value
        End Set
    End Property
    '________________________________________________
    ' EVENTS 
    '********************************************************************
    Public Event GotScaleData(ByVal Item As ClassScale, ByVal CommandName As String, ByVal Value As String, ByVal XMLValueArray() As String, ByVal Parser As ClassParser)

    '********************************************************************
    Public Event GotConnection(ByVal Scale As ClassScale)
    Public Event GotDisconnection(ByVal Scale As ClassScale)
    Public Event GotTimeout(ByVal Scale As ClassScale, ByVal command As String)
    Public Event GotConnectionError(ByVal Scale As ClassScale, ByVal ErrorMessage As String)
    Public Event GotDisconnectionError(ByVal Scale As ClassScale, ByVal ErrorMessage As String)
    Public Event GotNoAnswer(ByVal Scale As ClassScale)
    Public Event ListenerOnLine(ByVal Scale As ClassScale)
    Public Event ListenerOffLine(ByVal Scale As ClassScale)
    Public Event GotParser(ByVal Scale As ClassScale)
    Public Event GotParserError(ByVal Scale As ClassScale)
    ''' <summary>
    ''' Scale is passed ByRef so the handler can replace the new scale, or set it to Nothing to stop
    ''' both loaders from adding it.
    ''' </summary>
    Public Event GotNewScale(ByRef Scale As ClassScale, ByVal _ConfigurationFileName As String)


#Region "Borrowed from ClassScale"
    ''' <summary>
    ''' An index out of range, or an item that is not a ClassScale (possible through Add(Object) or
    ''' the ItemObjectValue setter), is logged and gives Nothing instead of an exception.
    ''' </summary>
    Default Public ReadOnly Property ItemValue(ByVal Index As Integer) As ClassScale
        Get
            Try
                Return CType(MyBase.List.Item(Index), ClassScale)
            Catch ex As Exception
                LOG_FILE.FileLog(ex)
                Return Nothing
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Untyped access to the same list. The setter stores any object without setting a
    ''' back-reference, and a bad index is only logged.
    ''' </summary>
    Public Property ItemObjectValue(ByVal Index As Integer) As Object
        Get
            Try
                Return MyBase.List.Item(Index)
            Catch ex As Exception
                LOG_FILE.FileLog(ex)
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Object)
            Try
                MyBase.List.Item(Index) = value
            Catch ex As Exception
                LOG_FILE.FileLog(ex)
            End Try
        End Set
    End Property
    Public ReadOnly Property ListCount() As Integer
        Get
            Return MyBase.Count
        End Get
    End Property
    '********************************************************************
    Private Sub SetText(ByRef Value As ClassScale)
        If Not Value Is Nothing Then
            Value.Text_ConnectionScaleMessage = Me._Text_ConnectionScaleMessage
            Value.Text_DisconnectionScaleMessage = Me._Text_DisconnectionScaleMessage
            Value.Text_OnLineScaleMessage = Me._Text_OnLineScaleMessage
            Value.Text_OffLineScaleMessage = Me._Text_OffLineScaleMessage
            Value.Text_AlreadyDisconnectedScaleMessage = Me._Text_AlreadyDisconnectedScaleMessage
            Value.Text_ObjectNothingMessage = Me._Text_ObjectNothingMessage
            Value.Text_NotConnectedToScale = Me._Text_NotConnectedToScale
        End If
    End Sub
    ''' <summary>
    ''' The back-reference is set before the scale is added. A Nothing value throws at that point,
    ''' is logged, and nothing is added. InnerList is used, so CollectionBase's insert hooks are not
    ''' called.
    ''' </summary>
    Public Sub Add(ByVal Value As ClassScale)
        Try
            Value.Scales = Me
            MyBase.InnerList.Add(Value)
        Catch ex As Exception
            LOG_FILE.FileLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Chosen when the argument is typed as Object, even if it holds a ClassScale. In that case
    ''' Scales is not set on the item.
    ''' </summary>
    Public Sub Add(ByVal Value As Object)
        Try
            MyBase.InnerList.Add(Value)
        Catch ex As Exception
            LOG_FILE.FileLog(ex)
        End Try
    End Sub
    '********************************************************************
    Public Sub Remove(ByVal Value As Object)
        Try
            DirectCast(Value, ClassScale).StopDialog()
            DirectCast(Value, ClassScale).StopListen()
            MyBase.InnerList.Remove(Value)
        Catch ex As Exception
            LOG_FILE.FileLog(ex)
        End Try
    End Sub
    '********************************************************************
    Public Sub LoadAllScales(Optional ByVal Connect As Boolean = False, _
                             Optional ByVal MaxScales As Integer = 999)
        Dim ScalesConfigurationPath As String = String.Empty
        Dim _BaseConfigDirectoryInfo As DirectoryInfo = Nothing
        Dim _FilesInfo() As FileInfo = Nothing
        Dim _FileInfo As FileInfo = Nothing
        Dim RetValue As Boolean = Nothing

        LoadWait() ' visualizza il messaggio di caricamento

        Try

            ' Scale files live in a fixed folder under the application's own directory.
            ScalesConfigurationPath = My.Application.Info.DirectoryPath _
                & "\Configuration\ComConfig\Scales\"

            _BaseConfigDirectoryInfo = New DirectoryInfo(ScalesConfigurationPath)
            ' The folder is created on first run, so GetFiles returns an empty array instead of
            ' failing on a missing directory.
            If Not _BaseConfigDirectoryInfo.Exists Then _BaseConfigDirectoryInfo.Create()

            _FilesInfo = _BaseConfigDirectoryInfo.GetFiles("*.xml")
            Dim Cont As Integer = 0
            If Not _FilesInfo Is Nothing Then
                For Each _FileInfo In _FilesInfo
                    ' The shared Configuration.xml in the same folder is not a scale file. The
                    ' comparison is exact, case included.
                    If _FileInfo.Name <> "Configuration.xml" Then
                        Dim CS As ClassScale = Nothing
                        Try
                            ' The limit is checked before a scale is created. For example, with
                            ' MaxScales 2 and three scale files, the third pass finds Cont = 2,
                            ' logs, and leaves the loop. MaxScales 0 loads nothing.
                            If Cont >= MaxScales Then
                                LOG_FILE.FileLog("LoadAllScales  1" + Str(Cont) + " Max " + Str(MaxScales))
                                Exit For
                            End If

                            CS = New ClassScale()
                            ' The handler is expected to read the file named by the second
                            ' argument into CS.
                            RaiseEvent GotNewScale(CS, _FileInfo.FullName)
                            If Not CS Is Nothing Then
                                SetText(CS)
                                Add(CS)
                                Debug.WriteLine("-------------> Aggiunta Bilancia: " + CS.Description + " - " + CS.Address485)
                            End If

                            ' Cont also counts files whose scale the handler set to Nothing, so
                            ' MaxScales limits files tried rather than scales added. An exception
                            ' before this line leaves Cont unchanged.
                            Cont += 1

                            LOG_FILE.FileLog("LoadAllScales 2 " + Str(Cont) + " Max " + Str(MaxScales))
                        Catch ex As Exception
                            LOG_FILE.FileLog(ex)
                        Finally
                            ' Only the local reference is cleared. The scale stays alive through
                            ' the list it was added to.
                            If Not CS Is Nothing Then
                                CS = Nothing
                            End If
                        End Try
                    End If
                    ' Gives up the rest of the time slice after each file.
                    Threading.Thread.Sleep(0)
                Next
            End If
        Catch ex As Exception
            LOG_FILE.FileLog(ex)
            ' Folder-level failures are logged and also shown to the user. UnLoadWait runs
            ' afterwards in every case because it follows the Try block.
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            _BaseConfigDirectoryInfo = Nothing
            _FilesInfo = Nothing
            _FileInfo = Nothing
        End Try
        UnLoadWait() ' nasconde il form di caricamento
    End Sub
    ''' <summary>
    ''' FileName is used as given, not combined with the Scales folder. The result is the loaded
    ''' scale, or Nothing if the file does not exist, the handler cleared it, or creation failed.
    ''' </summary>
    Public Function LoadScale(ByVal FileName As String, _
                             Optional ByVal Connect As Boolean = False) As ClassScale
        Dim ScalesConfigurationPath As String = String.Empty
        Dim _FileInfo As FileInfo = Nothing
        Dim RetValue As Boolean = Nothing
        Dim _Scale As ClassScale
        _Scale = Nothing

        LoadWait() ' visualizza il messaggio di caricamento

        Try

            ScalesConfigurationPath = My.Application.Info.DirectoryPath _
                & "\Configuration\ComConfig\Scales\"

            Dim CS As ClassScale = Nothing
            Try

                _FileInfo = New FileInfo(FileName)

                ' For a missing file, no scale is created and no event is raised, but the wait
                ' form is still shown and closed.
                If _FileInfo.Exists Then
                    CS = New ClassScale()
                    RaiseEvent GotNewScale(CS, FileName)
                    If Not CS Is Nothing Then
                        SetText(CS)
                        Add(CS)
                        Debug.WriteLine("-------------> Aggiunta Bilancia: " + CS.Description + " - " + CS.Address485)
                    End If
                End If
            Catch ex As Exception
                LOG_FILE.FileLog(ex)
            Finally
                ' _Scale takes whatever CS holds when the inner block ends. If the GotNewScale
                ' handler throws after CS was created, that scale is returned without having been
                ' added to the list.
                _Scale = CS
                If Not CS Is Nothing Then
                    CS = Nothing
                End If
            End Try
        Catch ex As Exception
            LOG_FILE.FileLog(ex)
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            _FileInfo = Nothing
        End Try
        UnLoadWait() ' nasconde il form di caricamento
        Return _Scale
    End Function
    '********************************************************************
    '********************************************************************
    '********************************************************************
    Public Sub WriteAdvancedData(ByVal Item As ClassScale, ByVal Value As String)
        If Not Item Is Nothing Then
            Item.WriteAdvancedData(Value)
        End If
    End Sub
    '********************************************************************
    '********************************************************************
    '********************************************************************
    Public Sub ScaleGotData(ByVal Item As ClassScale, ByVal CommandName As String, ByVal Value As String, ByVal XMLValueArray() As String, ByVal Parser As ClassParser)
        RaiseEvent GotScaleData(Item, CommandName, Value, XMLValueArray, Parser)
    End Sub

    '********************************************************************
    '********************************************************************
    '*****************************************************************************
    Public Sub ScaleConnection(ByVal Scale As ClassScale)
        RaiseEvent GotConnection(Scale)
    End Sub
    Public Sub ScaleDisconnection(ByVal Scale As ClassScale)
        RaiseEvent GotDisconnection(Scale)
    End Sub
    Public Sub ScaleTimeout(ByVal Scale As ClassScale, command As String)
        RaiseEvent GotTimeout(Scale, command) ' da visualizzare

    End Sub
    Public Sub ScaleConnectionError(ByVal Scale As ClassScale, ByVal ErrorMessage As String)
        RaiseEvent GotConnectionError(Scale, ErrorMessage) ' da visualizzare
    End Sub
    Public Sub ScaleDisconnectionError(ByVal Scale As ClassScale, ByVal ErrorMessage As String)
        RaiseEvent GotDisconnectionError(Scale, ErrorMessage) ' da visualizzare
    End Sub
    Public Sub ScaleNoAnswer(ByVal Scale As ClassScale)
        RaiseEvent GotNoAnswer(Scale) ' da visualizzare
    End Sub
    Public Sub ScaleListenerOnLine(ByVal Scale As ClassScale)
        RaiseEvent ListenerOnLine(Scale)
    End Sub
    Public Sub ScaleListenerOffLine(ByVal Scale As ClassScale)
        RaiseEvent ListenerOffLine(Scale)
    End Sub
    Public Sub ScaleParser(ByVal Scale As ClassScale)
        RaiseEvent GotParser(Scale) ' da visualizzare
    End Sub
    Public Sub ScaleParserError(ByVal Scale As ClassScale)
        RaiseEvent GotParserError(Scale) ' da visualizzare
    End Sub
    '********************************************************************
    '********************************************************************
    Private Function LoadWait() As Boolean
        Dim RetValue As Boolean = True

        If _FormWait Is Nothing Then _FormWait = New FormWait()

        Try
            _FormWait.Message = _Text_LoadMessage
            _FormWait.Show()
            Threading.Thread.Sleep(100)
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            LOG_FILE.FileLog(ex)
        End Try
        Return RetValue
    End Function
    '********************************************************************
    Private Function UnLoadWait() As Boolean

        Dim RetValue As Boolean = True

        If _FormWait Is Nothing Then
            Return RetValue
        End If

        Try
            _FormWait.Close()
        Catch ex As Exception
            LOG_FILE.FileLog(ex)
        Finally
            If Not _FormWait Is Nothing Then
                _FormWait = Nothing
            End If
        End Try
        Return RetValue
    End Function
#End Region

End Class

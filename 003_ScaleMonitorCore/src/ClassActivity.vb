Imports System.Xml.Serialization
Imports CommunicationInterface

''' <summary>
''' One weighing job bound to one scale: what starts a reading (from the PC by keys or timer, or from
''' the scale) and where each reading goes (a TXT/CSV file, the database, a label). The wizard fills
''' it; it is saved in Common.FOLDER_ACTIVITY and run by the main window.
''' </summary>
Public Class ClassActivity

    Public Property Name As String = "New Scale"
    Public Property ActivityScale As ClassScale = Nothing
    Public Property Funzionamento As FormWizard.eFunzionamento = FormWizard.eFunzionamento.Richiesta
    Public Property RequestByKeys As Boolean = True
    Public Property KeyModifier As String = "None"
    Public Property Key As String = "F2"
    Public Property PID As Boolean = False
    Public Property TimerInterval As Integer = 1000
    Public Property DailyWindow As Boolean = False
    Public Property DayStart As String = "00:00:00"
    Public Property DayEnd As String = "23:59:59"
    Public Property Separator As String = String.Empty
    Public Property MultilineTerminator As String = String.Empty
    Public Property SaveToFile As Boolean = False
    Public Property FileType As String = "TXT"
    Public Property AutomaticFileName As Boolean = True
    Public Property SaveFilePath As String = String.Empty
    Public Property SeparateFiles As Boolean = False
    Public Property TimeInFileName As Boolean = False
    Public Property UsbFile As String = String.Empty
    Public Property DeletePrinterFile As Boolean = False
    Public Property SaveToDatabase As Boolean = False
    Public Property Print As Boolean = False
    Public Property Label As String = String.Empty
    Public Property Printer As String = String.Empty
    Public Property PrintFromScale As Boolean = False
    Public Property FilePrinter As String = String.Empty
    Public Property PrintField As String = String.Empty
    ''' <summary> The DATA01…DATA50 columns the separated values go to, in order; a disabled column takes none. </summary>
    Public Property Colonne As New List(Of Colonna)

    ''' <summary> The values of the last row the activity recorded. </summary>
    <XmlIgnore()> Public ReadOnly Property LastRow As String() = New String() {}
    Public Event GotReading(ByVal sender As ClassActivity, ByVal Row As String())

    Private _Timer As Threading.Timer = Nothing
    Private _Started As Date
    Private _Lines As New List(Of String)

#Region "File"
    Public Sub Save()
        IO.Directory.CreateDirectory(FOLDER_ACTIVITY)
        ' The scale's terminators (CR LF, STX…) are written as character references and read back the same.
        Using w As Xml.XmlWriter = Xml.XmlWriter.Create(FOLDER_ACTIVITY & "\" & Name & ".xml", New Xml.XmlWriterSettings With {.Indent = True, .CheckCharacters = False, .NewLineHandling = Xml.NewLineHandling.Entitize})
            Call New XmlSerializer(GetType(ClassActivity)).Serialize(w, Me)
        End Using
    End Sub

    Public Shared Function Load(ByVal path As String) As ClassActivity
        Using r As Xml.XmlReader = Xml.XmlReader.Create(path, New Xml.XmlReaderSettings With {.CheckCharacters = False})
            Return CType(New XmlSerializer(GetType(ClassActivity)).Deserialize(r), ClassActivity)
        End Using
    End Function

    Public Shared Function LoadAll() As List(Of ClassActivity)
        Dim out As New List(Of ClassActivity)
        If IO.Directory.Exists(FOLDER_ACTIVITY) Then
            For Each f As String In IO.Directory.GetFiles(FOLDER_ACTIVITY, "*.xml")
                Try
                    out.Add(Load(f))
                Catch ex As Exception
                    LOG_FILE.FileLog(ex)
                End Try
            Next
        End If
        Return out
    End Function
#End Region

#Region "Run"
    ''' <summary> Connects the scale and arms the trigger. </summary>
    Public Function Start() As Boolean
        _Started = Now
        AddHandler ActivityScale.GotAnswer, AddressOf ScaleAnswer
        If Not ActivityScale.StartDialog() Then
            RemoveHandler ActivityScale.GotAnswer, AddressOf ScaleAnswer
            Return False
        End If
        If Funzionamento = FormWizard.eFunzionamento.Richiesta AndAlso Not RequestByKeys Then
            _Timer = New Threading.Timer(AddressOf TimerTick, Nothing, TimerInterval, TimerInterval)
        End If
        Return True
    End Function

    Public Sub StopActivity()
        If _Timer IsNot Nothing Then _Timer.Dispose()
        _Timer = Nothing
        RemoveHandler ActivityScale.GotAnswer, AddressOf ScaleAnswer
        ActivityScale.StopDialog()
    End Sub

    ''' <summary> True when the keys are this activity's request keys; the reading is then taken. </summary>
    Public Function KeyPressed(ByVal keyData As Windows.Forms.Keys) As Boolean
        If Funzionamento <> FormWizard.eFunzionamento.Richiesta OrElse Not RequestByKeys Then Return False
        Dim modifier As Windows.Forms.Keys = Windows.Forms.Keys.None
        If KeyModifier <> "None" AndAlso KeyModifier <> "Win" Then modifier = CType([Enum].Parse(GetType(Windows.Forms.Keys), KeyModifier), Windows.Forms.Keys)
        If keyData <> (CType([Enum].Parse(GetType(Windows.Forms.Keys), Key), Windows.Forms.Keys) Or modifier) Then Return False
        Trigger()
        Return True
    End Function

    Private Sub TimerTick(state As Object)
        If DailyWindow AndAlso Not InDailyWindow(Now.TimeOfDay) Then Exit Sub
        Trigger()
    End Sub

    ''' <summary> True from DayStart to DayEnd; when DayEnd is before DayStart, the window runs across midnight. </summary>
    Public Function InDailyWindow(ByVal time As TimeSpan) As Boolean
        Dim start As TimeSpan = TimeSpan.Parse(DayStart), [end] As TimeSpan = TimeSpan.Parse(DayEnd)
        If [end] < start Then Return time >= start OrElse time <= [end]
        Return time >= start AndAlso time <= [end]
    End Function

    ''' <summary> Records the scale's last reading. </summary>
    Public Sub Trigger()
        If Not String.IsNullOrEmpty(ActivityScale.LastAnswer) Then Record(ActivityScale.LastAnswer)
    End Sub

    Private Sub ScaleAnswer(ByVal Scale As Object, ByVal Command As String, ByVal Answer As String, ByVal Parser As ClassParser)
        If Funzionamento <> FormWizard.eFunzionamento.Ascolto Then Exit Sub
        If MultilineTerminator = String.Empty Then
            Record(Answer)
        ElseIf Answer.EndsWith(MultilineTerminator) Then
            _Lines.Add(Answer.Substring(0, Answer.Length - MultilineTerminator.Length))
            Record(String.Join(If(Separator = String.Empty, vbTab, Separator), _Lines.Where(Function(l) l <> String.Empty)))
            _Lines.Clear()
        Else
            _Lines.Add(Answer)
        End If
    End Sub

    ''' <summary> One reading: split by the separator into the columns, then saved, stored and printed as chosen. </summary>
    Public Function Record(ByVal reading As String) As String()
        Dim values As String() = If(Separator = String.Empty, New String() {reading}, reading.Split(New String() {Separator}, StringSplitOptions.None))
        Dim columns As New List(Of String)
        For ii = 0 To Math.Min(values.Length, MAXIMUM_COLUMNS) - 1
            If Colonne.Count <= ii OrElse Colonne(ii).Abilitato Then columns.Add(values(ii).Trim())
        Next
        If Settings.ControllaValoriSalvataggio AndAlso columns.All(Function(v) v = String.Empty) Then Return Nothing
        Dim stamp As Date = Now
        Dim time As String = FormatTime(stamp.ToString())
        If Settings.UseMilliseconds Then time &= stamp.Millisecond.ToString("000")
        Dim row As New List(Of String) From {FormatDate(stamp.ToString()), time}
        row.AddRange(columns)
        _LastRow = row.ToArray()
        If Settings.SoundWeight Then Beep()
        Try
            If SaveToFile Then WriteRow(_LastRow)
            If SaveToDatabase Then InsertRow(columns)
            If Print Then SVGEditor.WindowsPrinter.Print(FillLabel(_LastRow), Printer)
        Catch ex As Exception
            LOG_FILE.FileLog(ex)
        End Try
        RaiseEvent GotReading(Me, _LastRow)
        Return _LastRow
    End Function

    ''' <summary> The file of this reading: the chosen one, or the daily AAAA-MM-GG[-time][-NNNNN] one. </summary>
    Public Function DataFile() As String
        If Not AutomaticFileName Then Return SaveFilePath
        Dim folder As String = FOLDER_SAVE_DATA
        If SaveFilePath <> String.Empty Then folder = FolderOf(SaveFilePath)
        Dim name As String = Now.ToString("yyyy-MM-dd")
        If TimeInFileName Then name &= "-" & _Started.ToString("HHmmss")
        Dim ext As String = "." & FileType.ToLower
        If SeparateFiles Then
            Dim n As Integer = 1
            While IO.File.Exists(folder & "\" & name & "-" & n.ToString("00000") & ext)
                n += 1
            End While
            name &= "-" & n.ToString("00000")
        End If
        Return folder & "\" & name & ext
    End Function

    ''' <summary> The folder of a path written with either separator, as the program's paths are. </summary>
    Private Shared Function FolderOf(ByVal path As String) As String
        Return path.Substring(0, path.LastIndexOfAny({"\"c, "/"c}))
    End Function

    Private Sub WriteRow(ByVal row As String())
        Dim sep As String = If(FileType.ToUpper = "CSV", Settings.CSVseparator, Settings.TXTseparator)
        If sep = "Tab" Then sep = vbTab
        Dim path As String = DataFile()
        IO.Directory.CreateDirectory(FolderOf(path))
        ' A value that holds the separator or a double quote is written in double quotes, inner quotes doubled.
        IO.File.AppendAllText(path, String.Join(sep, row.Select(Function(v) If(v.Contains(sep) OrElse v.Contains(""""), """" & v.Replace("""", """""") & """", v))) & vbCrLf)
        If UsbFile <> String.Empty Then IO.File.Copy(path, UsbFile, True)
    End Sub

    ''' <summary> The activity's label with the row's values in its @[DATE], @[TIME] and @[DATAnn] macros. </summary>
    Public Function FillLabel(ByVal row As String()) As SVGEditor.SVGDocument
        Dim svg As SVGEditor.SVGDocument = SVGEditor.SVGDocument.LoadFromFile(Settings.LabelFolder & "\" & Label)
        Dim names As New List(Of String) From {"@[DATE]", "@[TIME]"}
        For ii = 1 To row.Length - 2
            names.Add("@[DATA" & ii.ToString("00") & "]")
        Next
        For ii = 0 To row.Length - 1
            Dim m As Macros.Macro = Macros.MacroManager.SearchMacro(names(ii))
            If m IsNot Nothing Then svg.ReplaceMacro(m, row(ii))
        Next
        Return svg
    End Function

    Private Sub InsertRow(ByVal columns As List(Of String))
        Dim names As String = String.Join(", ", columns.Select(Function(v, i) "[DATA" & (i + 1).ToString("00") & "]"))
        Using connection As New OleDb.OleDbConnection(Settings.ConnectionStringDb)
            Using cmd As New OleDb.OleDbCommand("INSERT INTO [DATA] (" & names & ") VALUES (" & String.Join(", ", columns.Select(Function(v) "?")) & ")", connection)
                For Each v As String In columns
                    cmd.Parameters.AddWithValue("?", v)
                Next
                connection.Open()
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub
#End Region

End Class

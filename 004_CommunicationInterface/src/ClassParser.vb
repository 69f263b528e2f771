' Loads, holds and saves an XML-described protocol for a scale. It keeps a list of commands, each
' of which cuts a reply string into named fixed-position parameters, and a list of named keyboard
' buttons. Load or LoadExpertMode picks an XML file from the Configuration\ComConfig\Parser folder
' under the application directory and rebuilds it with XmlSerializer through DeSerializeParser;
' SerializeParser writes the same shape back. Callers find a command with GetCommand, check a raw
' reply with ValidateAnswer, then pass it to ParseAnswer. ParseAnswer fills each parameter's Value
' and, for non-touch-screen commands, renders DisplayValue through a lazily created display object
' that InitializeDisplay can prepare beforehand with the scale type.
Option Explicit On

Imports System.Xml.Serialization
Imports System.IO

''' <summary>
''' Root of the XML document. XmlSerializer writes its public read/write properties (the two lists,
''' ScaleType and FirmwareVersion) and rebuilds the object through the parameterless constructor.
''' </summary>
<Serializable()> Public Class ClassParser
    Implements IDisposable

#Region "Events"


#End Region

#Region "Properties"
    ''' <summary>
    ''' Set by Load from the third comma-separated field of the version string and cleared by
    ''' LoadExpertMode; InitializeDisplay hands it to every command as the display model.
    ''' </summary>
    Dim _ScaleType As String = String.Empty

    ''' <summary>
    ''' Set by Load from the second comma-separated field of the version string; empty after
    ''' LoadExpertMode.
    ''' </summary>
    Dim _FirmwareVersion As String = String.Empty

    Dim _KeyboardButtonsList As List(Of ClassKeyboardButton) = Nothing
    Public Property KeyboardButtonsList() As List(Of ClassKeyboardButton)
        Get
            Return _KeyboardButtonsList
        End Get
        Set(ByVal value As List(Of ClassKeyboardButton))
            _KeyboardButtonsList = value
        End Set
    End Property

    Dim _CommandsList As List(Of ClassCommand) = Nothing
    Public Property CommandsList() As List(Of ClassCommand)
        Get
            Return _CommandsList
        End Get
        Set(ByVal value As List(Of ClassCommand))
            _CommandsList = value
        End Set
    End Property
    Public Property ScaleType() As String
        Get
            Return _ScaleType
        End Get
        Set(ByVal value As String)
            _ScaleType = value
        End Set
    End Property
    Public Property FirmwareVersion() As String
        Get
            Return _FirmwareVersion
        End Get
        Set(ByVal value As String)
            _FirmwareVersion = value
        End Set
    End Property
#End Region

#Region "Constructors"

    ''' <summary>
    ''' Starts both lists empty so lookups work on an object built in code; XmlSerializer also goes
    ''' through this constructor before filling the lists from the file.
    ''' </summary>
    Public Sub New()
        _KeyboardButtonsList = New List(Of ClassKeyboardButton)
        _CommandsList = New List(Of ClassCommand)
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Version must hold at least three comma-separated fields. The first XML file whose name
    ''' starts with the third field is deserialized, then fields two and three become
    ''' FirmwareVersion and ScaleType. For example, "A,B,C" loads "C_proto.xml" and sets
    ''' FirmwareVersion "B" and ScaleType "C". The result is Nothing when the folder is missing, no
    ''' name matches, the file cannot be read, or Version has fewer than three fields.
    ''' </summary>
    Public Shared Function Load(ByVal Version As String) As ClassParser
        Dim currentParserObject As ClassParser = Nothing
        Dim _DirectoryInfo As DirectoryInfo = Nothing
        Dim FilesArray As FileInfo() = Nothing
        Dim File As FileInfo = Nothing
        Try

            _DirectoryInfo = New DirectoryInfo(My.Application.Info.DirectoryPath & "\Configuration\ComConfig\Parser")

            If _DirectoryInfo.Exists Then
                FilesArray = _DirectoryInfo.GetFiles("*.xml", SearchOption.TopDirectoryOnly)

                If Not FilesArray Is Nothing Then
                    For Each File In FilesArray
                        ' The prefix test is case-sensitive and follows the order GetFiles
                        ' returns, so when two files share the prefix, the first one listed wins.
                        If File.Name.StartsWith(Version.Split(",")(2)) Then
                            currentParserObject = DeSerializeParser(File.FullName)
                            If Not currentParserObject Is Nothing Then
                                currentParserObject.FirmwareVersion = Version.Split(",")(1)
                                currentParserObject.ScaleType = Version.Split(",")(2)
                            End If
                            ' The loop stops at the first matching name even when deserialization
                            ' returned Nothing, so later files with the same prefix are never
                            ' tried.
                            Exit For
                        End If
                    Next
                End If

            End If

        Catch ex As Exception
            ' Any exception, including the IndexOutOfRangeException from a version string with too
            ' few fields, turns into a Nothing result instead of propagating.
            currentParserObject = Nothing
        Finally
            _DirectoryInfo = Nothing
            FilesArray = Nothing
            File = Nothing
        End Try
        Return currentParserObject
    End Function

    ''' <summary>
    ''' Here Version is a whole file name, compared case-insensitively and including the extension:
    ''' "proto.xml" matches "PROTO.XML", but "proto" matches nothing. FirmwareVersion and ScaleType
    ''' are cleared, so a later InitializeDisplay passes an empty model.
    ''' </summary>
    Public Shared Function LoadExpertMode(ByVal Version As String) As ClassParser
        Dim currentParserObject As ClassParser = Nothing
        Dim _DirectoryInfo As DirectoryInfo = Nothing
        Dim FilesArray As FileInfo() = Nothing
        Dim File As FileInfo = Nothing
        Try

            _DirectoryInfo = New DirectoryInfo(My.Application.Info.DirectoryPath & "\Configuration\ComConfig\Parser")

            If _DirectoryInfo.Exists Then
                FilesArray = _DirectoryInfo.GetFiles("*.xml", SearchOption.TopDirectoryOnly)

                If Not FilesArray Is Nothing Then
                    For Each File In FilesArray
                        If File.Name.ToUpper = Version.ToUpper Then
                            currentParserObject = DeSerializeParser(File.FullName)
                            If Not currentParserObject Is Nothing Then
                                currentParserObject.FirmwareVersion = ""
                                currentParserObject.ScaleType = ""
                            End If
                            Exit For
                        End If
                    Next
                End If

            End If

        Catch ex As Exception
            currentParserObject = Nothing
        Finally
            _DirectoryInfo = Nothing
            FilesArray = Nothing
            File = Nothing
        End Try
        Return currentParserObject
    End Function

    ''' <summary>
    ''' Linear search for the first command named _Name. With the default _Len of -1 any length is
    ''' accepted; otherwise CommandLenght must match too, so one name can carry several lengths. For
    ''' example, GetCommand("X", 8) skips an "X" of length 6 and returns an "X" of length 8. Returns
    ''' Nothing when nothing matches or the list is Nothing.
    ''' </summary>
    Public Function GetCommand(ByVal _Name As String, Optional ByVal _Len As Integer = -1) As ClassCommand
        Dim Command As ClassCommand = Nothing
        If _CommandsList IsNot Nothing Then
            Dim Ubound As Integer
            Ubound = _CommandsList.Count - 1
            Dim Counter As Integer
            For Counter = 0 To Ubound
                If _CommandsList(Counter).CommandName = _Name Then
                    If _Len = -1 Or _Len = _CommandsList(Counter).CommandLenght Then
                        Command = _CommandsList(Counter)
                        Exit For
                    End If
                End If
            Next
        End If
        Return Command
    End Function

    ''' <summary>
    ''' Returns the first button whose ButtonName equals _Name, or Nothing when there is none or the
    ''' list is Nothing.
    ''' </summary>
    Public Function GetKeyboardButton(ByVal _Name As String) As ClassKeyboardButton
        Dim Command As ClassKeyboardButton = Nothing
        If _KeyboardButtonsList IsNot Nothing Then
            Dim Ubound As Integer
            Ubound = _KeyboardButtonsList.Count - 1
            Dim Counter As Integer
            For Counter = 0 To Ubound
                If _KeyboardButtonsList(Counter).ButtonName = _Name Then
                    Command = _KeyboardButtonsList(Counter)
                    Exit For
                End If
            Next
        End If
        Return Command
    End Function

    ''' <summary>
    ''' Each command prepares its display with ScaleType as the model. Call it after Load has set
    ''' ScaleType, because the display built here is the same one ParseAnswer later uses.
    ''' </summary>
    Public Sub InitializeDisplay()
        If Me.ScaleType <> "" Then
            For Each _Command As ClassCommand In _CommandsList
                _Command.InitializeDisplay(Me.ScaleType)
            Next
        Else
            If _CommandsList IsNot Nothing Then
                For Each _Command As ClassCommand In _CommandsList
                    _Command.InitializeDisplay(Me.ScaleType)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file does not exist or its XML cannot be read as a ClassParser,
    ''' because errors are swallowed. The Finally block closes the stream if Deserialize threw
    ''' before the explicit close.
    ''' </summary>
    Public Shared Function DeSerializeParser(ByVal _StrFilePath As String) As ClassParser
        Dim fs As FileStream = Nothing
        Dim xSerialiser As XmlSerializer = New XmlSerializer(GetType(ClassParser))
        Dim _CntConfig As ClassParser = Nothing

        Try
            Dim fInfo As FileInfo = New FileInfo(_StrFilePath)
            If fInfo.Exists Then
                fs = New FileStream(_StrFilePath, FileMode.Open, FileAccess.Read)
                _CntConfig = CType(xSerialiser.Deserialize(fs), ClassParser)
                fs.Close()
                fs.Dispose()
                fs = Nothing
            End If

            fInfo = Nothing
        Catch ex As Exception
            _CntConfig = Nothing
        Finally
            xSerialiser = Nothing
            If Not fs Is Nothing Then
                fs.Close()
                fs = Nothing
            End If
        End Try

        Return _CntConfig
    End Function

    ''' <summary>
    ''' Overwrites _StrFilePath: any existing file is deleted and a new one is created holding this
    ''' object's XML. Failures are shown to the user in a message box and are not rethrown.
    ''' </summary>
    Public Sub SerializeParser(ByVal _StrFilePath As String)
        Dim xSerialiser As XmlSerializer = Nothing
        Dim fs As FileStream = Nothing
        Dim fInfo As FileInfo = Nothing

        Try
            xSerialiser = New XmlSerializer(GetType(ClassParser))

            fInfo = New FileInfo(_StrFilePath)
            If fInfo.Exists Then fInfo.Delete()
            fInfo = Nothing

            fs = New FileStream(_StrFilePath, FileMode.Create, FileAccess.Write)
            xSerialiser.Serialize(fs, Me)
            fs.Flush()
            fs.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            xSerialiser = Nothing

            If Not fs Is Nothing Then
                fs.Close()
                fs = Nothing
            End If
        End Try

    End Sub

#End Region

#Region "IDisposable Support"

    Private disposedValue As Boolean = False

    ''' <summary>
    ''' Drops the references to both lists. After this, GetCommand and GetKeyboardButton return
    ''' Nothing, and the flag makes later calls do nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                _KeyboardButtonsList = Nothing
                _CommandsList = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

    ''' <summary>
    ''' Named button with a string value, found by name through GetKeyboardButton.
    ''' </summary>
    Public Class ClassKeyboardButton

#Region "Constructor"

        Public Sub New(ByVal _Name As String, ByVal _Value As String)
            _ButtonName = _Name
            _ButtonValue = _Value
        End Sub

        Public Sub New()

        End Sub

#End Region

#Region "Properties"

        Dim _ButtonName As String = String.Empty
        Public Property ButtonName() As String
            Get
                Return _ButtonName
            End Get
            Set(ByVal value As String)
                _ButtonName = value
            End Set
        End Property

        Dim _ButtonValue As String = String.Empty
        Public Property ButtonValue() As String
            Get
                Return _ButtonValue
            End Get
            Set(ByVal value As String)
                _ButtonValue = value
            End Set
        End Property

#End Region

#Region "Enums"

        Public Enum eIntrumentButtons As Integer
            F1 = 0
            F2 = 1
            F3 = 2
            F4 = 3
            F5 = 4
            F6 = 5
            ENTER = 6
            C = 7
            ZERO = 8
            TARE = 9
        End Enum

#End Region

    End Class

    ''' <summary>
    ''' One protocol command: a name, an expected reply length, the layout of its parameters, the
    ''' control characters used to validate a reply, and the last reply together with its display
    ''' text.
    ''' </summary>
    <Serializable()> Public Class ClassCommand
        Implements IComparer(Of ClassCommand)

#Region "Constructor"

        Public Sub New(ByVal _Name As String, ByVal _Lenght As Integer)
            _CommandName = _Name
            _CommandLenght = _Lenght
            _ParametersList = New List(Of ClassParameter)
            _ControlCharacters = New List(Of ClassControlCharacter)
        End Sub

        Public Sub New()

        End Sub

#End Region

#Region "Properties"
        Dim _CommandName As String = String.Empty
        Public Property CommandName() As String
            Get
                Return _CommandName
            End Get
            Set(ByVal value As String)
                _CommandName = value
            End Set
        End Property

        ''' <summary>
        ''' Second key after the name, used both by GetCommand's optional length filter and by
        ''' Compare.
        ''' </summary>
        Dim _CommandLenght As Integer = 0
        Public Property CommandLenght() As Integer
            Get
                Return _CommandLenght
            End Get
            Set(ByVal value As Integer)
                _CommandLenght = value
            End Set
        End Property

        ''' <summary>
        ''' Raw reply stored by the latest ParseAnswer call; the parameter substrings are cut from
        ''' it.
        ''' </summary>
        Dim _Answer As String = String.Empty

        Dim _ParametersList As List(Of ClassParameter) = Nothing
        Public Property ParametersList() As List(Of ClassParameter)
            Get
                Return _ParametersList
            End Get
            Set(ByVal value As List(Of ClassParameter))
                _ParametersList = value
            End Set
        End Property

        Dim _ControlCharacters As List(Of ClassControlCharacter) = Nothing
        Public Property ControlCharacters() As List(Of ClassControlCharacter)
            Get
                Return _ControlCharacters
            End Get
            Set(ByVal value As List(Of ClassControlCharacter))
                _ControlCharacters = value
            End Set
        End Property

        ''' <summary>
        ''' The display object is built on demand from Display.xml in the parser folder and is
        ''' shared by InitializeDisplay and DisplayWeight. It is kept out of serialization:
        ''' XmlSerializer ignores private fields, and the attribute covers binary serialization.
        ''' </summary>
        <NonSerialized()> _
        Dim _Display As ClassConfigurableDisplay = Nothing

        Public Property Answer() As String
            Get
                Return _Answer
            End Get
            Set(ByVal value As String)
                _Answer = value
            End Set
        End Property

        ''' <summary>
        ''' Text produced by the display after the last successful DisplayWeight, or the raw reply
        ''' when the display threw. The property is read-only, so XmlSerializer does not write it.
        ''' </summary>
        Dim _DisplayValue As String = String.Empty
        Public ReadOnly Property DisplayValue() As String
            Get
                Return _DisplayValue
            End Get
        End Property

        ''' <summary>
        ''' When True, ParseAnswer skips display rendering and always clears ParserStructureError.
        ''' </summary>
        Dim _IsTouchScreen As Boolean = False
        Public Property IsTouchScreen() As Boolean
            Get
                Return _IsTouchScreen
            End Get
            Set(ByVal value As Boolean)
                _IsTouchScreen = value
            End Set
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Returns the first parameter whose ParameterName equals _Name, or Nothing.
        ''' </summary>
        Public Function GetParameter(ByVal _Name As String) As ClassParameter
            Dim Parameter As ClassParameter = Nothing
            If _ParametersList IsNot Nothing Then
                Dim Ubound As Integer
                Ubound = _ParametersList.Count - 1
                Dim Counter As Integer
                For Counter = 0 To Ubound
                    If _ParametersList(Counter).ParameterName = _Name Then
                        Parameter = _ParametersList(Counter)
                        Exit For
                    End If
                Next
            End If
            Return Parameter
        End Function

        ''' <summary>
        ''' Returns the list position of the parameter found by GetParameter; -1 when the name is
        ''' absent or the list is Nothing.
        ''' </summary>
        Public Function GetParameterIndex(ByVal _Name As String) As Integer
            Dim Index As Integer = -1
            Dim _Parameter As ClassParameter = GetParameter(_Name)

            If _ParametersList IsNot Nothing Then Index = _ParametersList.IndexOf(_Parameter)

            Return Index
        End Function

        ''' <summary>
        ''' Orders commands by ordinal (case-sensitive, culture-free) name, then by CommandLenght,
        ''' so same-named commands sort shortest first.
        ''' </summary>
        Public Function Compare(ByVal x As ClassCommand, ByVal y As ClassCommand) As Integer Implements System.Collections.Generic.IComparer(Of ClassCommand).Compare
            Dim ComparisonResult As Integer = String.CompareOrdinal(x.CommandName, y._CommandName)

            If ComparisonResult = 0 Then
                ComparisonResult = x.CommandLenght.CompareTo(y._CommandLenght)
            End If

            Return ComparisonResult
        End Function

        ''' <summary>
        ''' Stores AnswerStr as Answer and cuts each parameter's Value out of it by start index and
        ''' length. ParserStructureError is reset first and becomes True when any parameter has no
        ''' usable position or when the display produced nothing. Every exception is swallowed, so a
        ''' failure leaves values as far as they got.
        ''' </summary>
        Public Sub ParseAnswer(ByVal AnswerStr As String, ByRef ParserStructureError As Boolean, ByVal Model As String)
            Dim _Array() As String = Nothing
            Dim _Parameter As ClassParameter = Nothing
            Dim Index As Integer = -1

            Try
                ParserStructureError = False
                _Answer = AnswerStr

                If _ParametersList IsNot Nothing Then
                    Try
                        If _ParametersList.Count > 0 Then
                            ' Slots 0 and 1 hold the whole reply and slot 2+i holds parameter i's
                            ' text, so the array has two more entries than there are parameters.
                            ReDim _Array(0 To 2 + _ParametersList.Count - 1)
                            _Array(0) = Me.Answer
                            _Array(1) = Me.Answer
                            Index = 0
                            For Each _Parameter In _ParametersList
                                Try
                                    ' Not binds looser than =, so this reads (start is not -1) And
                                    ' (length > -1). A start of -1 or a negative length marks a
                                    ' parameter that cannot be cut and flags a structure error.
                                    If Not _Parameter.ParameterStartIndex = -1 And _Parameter.ParameterLenght > -1 Then
                                        ' Example: with reply "ABCDEFGH", start 2 and length 3
                                        ' give "CDE".
                                        _Array(2 + Index) = Answer.Substring(_Parameter.ParameterStartIndex, _Parameter.ParameterLenght)
                                        _Parameter.Value = _Array(2 + Index)
                                    Else
                                        ParserStructureError = True
                                        _Array(2 + Index) = ""
                                        _Parameter.Value = ""
                                    End If
                                Catch ex As Exception
                                    ' Substring throws when start+length runs past the reply, for
                                    ' example start 6 and length 5 on "ABCDEFGH". The parameter
                                    ' then gets the whole reply, and no structure error is
                                    ' flagged.
                                    _Array(2 + Index) = Answer
                                    _Parameter.Value = Answer
                                End Try
                                Index += 1
                            Next
                            '----------------------- Chiamata annidata con if inline
                            If Not _IsTouchScreen Then ParserStructureError = ParserStructureError Or Not DisplayWeight()
                            ' Touch-screen commands never report a structure error, even for
                            ' parameters that could not be cut.
                            If (_IsTouchScreen) Then ParserStructureError = False
                        Else
                            ReDim _Array(0 To 2)
                            _Array(0) = Me.Answer
                            _Array(1) = Me.Answer
                        End If
                    Catch ex As Exception
                    Finally
                        _Parameter = Nothing
                    End Try
                Else
                    ReDim _Array(0 To 2)
                    _Array(0) = Me.Answer
                    _Array(1) = Me.Answer
                End If

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Renders this command through the display object, creating it from Display.xml if
        ''' InitializeDisplay has not. A non-blank result is stored in DisplayValue and returns
        ''' True. A blank result returns False and keeps the previous DisplayValue. An exception
        ''' returns False and sets DisplayValue to the raw reply.
        ''' </summary>
        Private Function DisplayWeight() As Boolean
            ' Nothing assigned to a Boolean is False, so every path that does not set Result
            ' returns False.
            Dim Result As Boolean = Nothing
            Try
                If Me.IsTouchScreen Then
                    Return True
                End If
                If _Display Is Nothing Then
                    _Display = New ClassConfigurableDisplay(My.Application.Info.DirectoryPath & "\Configuration\ComConfig\Parser\Display.xml")
                End If
                Dim _StrDisplay As String = _Display.GenerateAnswer(Me)

                If _StrDisplay.Trim() <> "" Then
                    Result = True
                    _DisplayValue = _StrDisplay
                Else
                End If

            Catch ex As Exception
                Result = False
                _DisplayValue = Answer
            End Try
            Return Result
        End Function

        ''' <summary>
        ''' Creates the shared display object if needed and initializes it for Model; ParseAnswer
        ''' later renders through this same instance.
        ''' </summary>
        Public Sub InitializeDisplay(ByVal Model As String)
            If _Display Is Nothing Then
                _Display = New ClassConfigurableDisplay(My.Application.Info.DirectoryPath & "\Configuration\ComConfig\Parser\Display.xml")
            End If

            _Display.Initialize(Model)
        End Sub

        ''' <summary>
        ''' True when there are no control characters. Otherwise each control character whose index
        ''' falls inside the reply must equal the reply's character at that index. Indexes past the
        ''' end are skipped: for reply "AB", a check at index 5 passes, and a check of "B" at index
        ''' 1 passes.
        ''' </summary>
        Public Function ValidateAnswer(ByVal answer As String) As Boolean
            Dim br As Boolean

            If ControlCharacters Is Nothing OrElse ControlCharacters.Count = 0 Then
                br = True
            Else
                br = True
                For Each asp As ClassControlCharacter In ControlCharacters
                    If Not answer.Length <= asp.CharacterIndex Then
                        ' The single reply character is compared as a string, so a CheckCharacter
                        ' of any length other than one never matches and fails validation.
                        If CStr(answer(asp.CharacterIndex)) <> asp.CheckCharacter Then
                            br = False
                            Exit For
                        End If
                    End If
                Next
            End If


            Return br

        End Function

#End Region

    End Class

    ''' <summary>
    ''' One field of a reply, located by start index and length, plus a list of named default values
    ''' and the Value that ParseAnswer last cut out.
    ''' </summary>
    Public Class ClassParameter
        Implements IComparer(Of ClassParameter)

#Region "Constructor"

        ''' <summary>
        ''' Builds a field at a fixed position with an empty default-value list.
        ''' </summary>
        Public Sub New(ByVal _Name As String, ByVal _Startindex As Integer, ByVal _Lenght As Integer)
            _ParameterName = _Name
            _ParameterStartIndex = _Startindex
            _ParameterLenght = _Lenght
            _DefaultValuesList = New List(Of ClassParameterDefaultValue)
            _IsControlParameter = False
        End Sub

        ''' <summary>
        ''' Leaves the default-value list Nothing unless the XML supplies one; both lookups return
        ''' Nothing in that case.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "Properties"


        Dim _ParameterName As String = String.Empty
        Public Property ParameterName() As String
            Get
                Return _ParameterName
            End Get
            Set(ByVal value As String)
                _ParameterName = value
            End Set
        End Property

        ''' <summary>
        ''' A value of -1 makes ParseAnswer flag a structure error and empty this parameter instead
        ''' of cutting it.
        ''' </summary>
        Dim _ParameterStartIndex As Integer = 0
        Public Property ParameterStartIndex() As Integer
            Get
                Return _ParameterStartIndex
            End Get
            Set(ByVal value As Integer)
                _ParameterStartIndex = value
            End Set
        End Property

        Dim _ParameterLenght As Integer = 0
        Public Property ParameterLenght() As Integer
            Get
                Return _ParameterLenght
            End Get
            Set(ByVal value As Integer)
                _ParameterLenght = value
            End Set
        End Property

        Dim _DefaultValuesList As List(Of ClassParameterDefaultValue) = Nothing
        Public Property DefaultValuesList() As List(Of ClassParameterDefaultValue)
            Get
                Return _DefaultValuesList
            End Get
            Set(ByVal value As List(Of ClassParameterDefaultValue))
                _DefaultValuesList = value
            End Set
        End Property

        ''' <summary>
        ''' Written by ParseAnswer: the cut substring, an empty string for an unusable position, or
        ''' the whole reply when the cut runs past its end.
        ''' </summary>
        Dim _Value As String = String.Empty
        Public Property Value() As String
            Get
                Return _Value
            End Get
            Set(ByVal value As String)
                _Value = value
            End Set
        End Property

        Dim _IsControlParameter As Boolean = False
        Public Property IsControlParameter() As Boolean
            Get
                Return _IsControlParameter
            End Get
            Set(ByVal value As Boolean)
                _IsControlParameter = value
            End Set
        End Property


#End Region

#Region "Methods"


        ''' <summary>
        ''' Returns the first default value whose Name equals _Name, or Nothing; together with
        ''' GetDefaultValueByValue it maps between names and raw values in both directions.
        ''' </summary>
        Public Function GetDefaultValueByName(ByVal _Name As String) As ClassParameterDefaultValue
            Dim DefaultParameterValue As ClassParameterDefaultValue = Nothing
            If _DefaultValuesList IsNot Nothing Then
                Dim Ubound As Integer
                Ubound = _DefaultValuesList.Count - 1
                Dim Counter As Integer
                For Counter = 0 To Ubound
                    If _DefaultValuesList(Counter).Name = _Name Then
                        DefaultParameterValue = _DefaultValuesList(Counter)
                        Exit For
                    End If
                Next
            End If
            Return DefaultParameterValue
        End Function

        ''' <summary>
        ''' Returns the first default value whose Value equals _Value, or Nothing. This allows a cut
        ''' Value to be turned back into its named meaning.
        ''' </summary>
        Public Function GetDefaultValueByValue(ByVal _Value As String) As ClassParameterDefaultValue
            Dim DefaultParameterValue As ClassParameterDefaultValue = Nothing
            If _DefaultValuesList IsNot Nothing Then
                Dim Ubound As Integer
                Ubound = _DefaultValuesList.Count - 1
                Dim Counter As Integer
                For Counter = 0 To Ubound
                    If _DefaultValuesList(Counter).Value = _Value Then
                        DefaultParameterValue = _DefaultValuesList(Counter)
                        Exit For
                    End If
                Next
            End If
            Return DefaultParameterValue
        End Function

        ''' <summary>
        ''' Orders parameters by ordinal name, then start index, then length; it returns 0 only when
        ''' all three are equal.
        ''' </summary>
        Public Function Compare(ByVal x As ClassParameter, ByVal y As ClassParameter) As Integer Implements System.Collections.Generic.IComparer(Of ClassParameter).Compare
            Dim ComparisonResult As Integer = String.CompareOrdinal(x.ParameterName, y._ParameterName)

            If ComparisonResult = 0 Then
                ComparisonResult = x._ParameterStartIndex.CompareTo(y._ParameterStartIndex)
                If ComparisonResult = 0 Then
                    ComparisonResult = x._ParameterLenght.CompareTo(y._ParameterLenght)
                End If
            End If

            Return ComparisonResult
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Name and raw value pair listed under a parameter and searched in both directions.
    ''' </summary>
    Public Class ClassParameterDefaultValue

#Region "Constructor"

        Public Sub New(ByVal _N As String, ByVal _V As String)
            _Name = _N
            _Value = _V
        End Sub

        Public Sub New()

        End Sub

#End Region

#Region "Properties"


        Dim _Name As String = String.Empty
        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property

        Dim _Value As String = String.Empty
        Public Property Value() As String
            Get
                Return _Value
            End Get
            Set(ByVal value As String)
                _Value = value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' A check used by ValidateAnswer: the reply character at CharacterIndex must equal
    ''' CheckCharacter whenever the reply is long enough to have that index.
    ''' </summary>
    Public Class ClassControlCharacter

#Region "constructor"
        Public Sub New()

        End Sub

#End Region

#Region "properties"
        Dim _CharacterIndex As Integer = 0
        Public Property CharacterIndex() As Integer
            Get
                Return _CharacterIndex
            End Get
            Set(ByVal value As Integer)
                _CharacterIndex = value
            End Set
        End Property

        Dim _CheckCharacter As String = String.Empty

        Public Property CheckCharacter() As String
            Get
                Return _CheckCharacter
            End Get
            Set(ByVal value As String)
                _CheckCharacter = value
            End Set
        End Property
#End Region

    End Class
End Class

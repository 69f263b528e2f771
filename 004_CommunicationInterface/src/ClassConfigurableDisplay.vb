''' <summary>
''' Builds display text for parsed commands from an XML layout file. The constructor loads the file
''' and keeps its Display element. Initialize must then be called with a model name: it copies that
''' model's ShowData entries into a list of templates. GenerateAnswer finds the template whose name
''' and length match a command and fills it from the command's parameters. A template is a sequence
''' of literal dividers, raw parameter values and arithmetic results on two parameters. A load
''' failure clears _IsCorrect; later errors drop the entry at fault or give an empty answer.
''' </summary>
Public Class ClassConfigurableDisplay
    Private Structure Field
        Dim FType As FieldType
        Dim Value As String
        Dim Operation As String
        Dim Precision As Integer
        Dim Value2 As String
    End Structure
    Private Structure DisplayCommand
        Dim CommandName As String
        Dim CommandLenght As Integer
        Dim Fields() As Field
    End Structure
    Private Enum FieldType
        Value
        Operation
        Dividing
    End Enum
    ''' <summary>
    ''' Stays Nothing when loading failed, and then Initialize adds no templates.
    ''' </summary>
    Private _Document As System.Xml.XmlNode = Nothing
    ''' <summary>
    ''' Holds boxed DisplayCommand structures. Initialize appends without clearing, so calling it
    ''' twice adds duplicates, and GenerateAnswer uses only the first match.
    ''' </summary>
    Private _DisplayCommands As New ArrayList
    ''' <summary>
    ''' Only the constructor changes this, so it stays True even when Initialize finds no matching
    ''' model.
    ''' </summary>
    Public ReadOnly _IsCorrect As Boolean = True

    Sub New(ByVal _XMLFile As String)
        Dim _XmlDoc As System.Xml.XmlDocument = Nothing
        Try
            _XmlDoc = New System.Xml.XmlDocument
            ' With no resolver, the document does not fetch external entities or DTDs while
            ' loading.
            _XmlDoc.XmlResolver = Nothing
            _XmlDoc.Load(_XMLFile)
            ' Item returns the first child element named Display. If the root has another name
            ' this gives Nothing, yet _IsCorrect stays True.
            _Document = _XmlDoc.Item("Display")
        Catch ex As Exception
            _Document = Nothing
            _IsCorrect = False
        Finally
            If (Not (_XmlDoc) Is Nothing) Then _XmlDoc = Nothing
        End Try
    End Sub
    Public Sub Initialize(ByVal Model As String)
        Dim VModel As System.Xml.XmlNode = Nothing
        Dim VNode As System.Xml.XmlNode = Nothing
        Dim VSubnode As System.Xml.XmlNode = Nothing
        Try
            ' Reading a missing Model attribute throws, and the inner catch skips that node. The
            ' first node whose Model equals the argument exactly is chosen.
            For Each VNode In _Document.ChildNodes
                Try
                    VSubnode = VNode
                    If VSubnode.Attributes("Model").Value = Model Then
                        VModel = VNode
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next
            If Not (VModel Is Nothing) Then
                For Each VNode In VModel.ChildNodes
                    Try
                        VSubnode = VNode
                        ' The name is compared upper-cased, so ShowData matches in any letter
                        ' case; other elements are ignored.
                        If VSubnode.Name.ToUpper = "SHOWDATA" Then
                            Dim VAuxDisplayCommand As New DisplayCommand
                            Try
                                VAuxDisplayCommand = New DisplayCommand
                                VAuxDisplayCommand.CommandName = VSubnode.Attributes("Command").Value
                                ' The Lenght text is converted implicitly to Integer. A missing or
                                ' non-numeric value throws, and the catch below drops the whole
                                ' ShowData entry.
                                VAuxDisplayCommand.CommandLenght = VSubnode.Attributes("Lenght").Value
                                ' Gives an empty array, so Length starts at 0 for the appends
                                ' below.
                                ReDim Preserve VAuxDisplayCommand.Fields(-1)
                                ' A ShowData with no children is therefore never added.
                                If VSubnode.ChildNodes.Count = 0 Then Throw New Exception("No fields found.")
                                For I As Integer = 0 To VSubnode.ChildNodes.Count - 1
                                    Dim VAuxField As New Field
                                    Try
                                        VAuxField = New Field
                                        Select Case VSubnode.ChildNodes(I).Name.ToUpper
                                            Case "VALUE"
                                                ' A Value becomes an Operation only when two more
                                                ' siblings follow and they are Operator then Value.
                                                ' With three children, I = 0 passes the test 0 < 1;
                                                ' a Value at I = 1 stays plain.
                                                If I < (VSubnode.ChildNodes.Count - 2) Then
                                                    If (VSubnode.ChildNodes(I + 1).Name.ToUpper = "OPERATOR") _
                                                        And (VSubnode.ChildNodes(I + 2).Name.ToUpper = "VALUE") Then
                                                        VAuxField.FType = FieldType.Operation
                                                    Else
                                                        VAuxField.FType = FieldType.Value
                                                    End If
                                                Else
                                                    VAuxField.FType = FieldType.Value
                                                End If
                                                If VAuxField.FType = FieldType.Value Then
                                                    VAuxField.Value = VSubnode.ChildNodes(I).InnerText
                                                ElseIf VAuxField.FType = FieldType.Operation Then
                                                    VAuxField.Value = VSubnode.ChildNodes(I).InnerText
                                                    Dim VAuxString As String = VSubnode.ChildNodes(I + 1).InnerText
                                                    ' Operator text is "op" or "op,decimals". For
                                                    ' example "/,2" gives "/" with Precision 2, while
                                                    ' "/" alone sets -1, which GenerateAnswer reads as
                                                    ' three decimals. A non-numeric part after the comma
                                                    ' throws and drops only this field.
                                                    If VAuxString.IndexOf(",") > -1 Then
                                                        VAuxField.Operation = VAuxString.Split(",")(0)
                                                        VAuxField.Precision = VAuxString.Split(",")(1)
                                                    Else
                                                        VAuxField.Operation = VAuxString
                                                        VAuxField.Precision = -1
                                                    End If
                                                    VAuxField.Value2 = VSubnode.ChildNodes(I + 2).InnerText
                                                    ' Together with the loop's own step, this skips the
                                                    ' Operator and second Value just used, so they are
                                                    ' not read again as separate fields.
                                                    I += 2
                                                End If
                                                ' The field is appended only after it parsed fully,
                                                ' so a failed field leaves the array unchanged.
                                                ReDim Preserve VAuxDisplayCommand.Fields(VAuxDisplayCommand.Fields.Length)
                                                VAuxDisplayCommand.Fields(VAuxDisplayCommand.Fields.Length - 1) = VAuxField
                                            Case "DIVIDING"
                                                VAuxField.FType = FieldType.Dividing
                                                ' Each CRLF token in a Dividing text becomes a
                                                ' carriage return and line feed, which lets layout
                                                ' files place line breaks.
                                                VAuxField.Value = VSubnode.ChildNodes(I).InnerText.Replace("CRLF", Chr(13) & Chr(10))
                                                ReDim Preserve VAuxDisplayCommand.Fields(VAuxDisplayCommand.Fields.Length)
                                                VAuxDisplayCommand.Fields(VAuxDisplayCommand.Fields.Length - 1) = VAuxField
                                        End Select
                                    Catch ex As Exception
                                    Finally
                                        ' Unrecognised child names, including an Operator without
                                        ' a Value before it, fall through the Select and add
                                        ' nothing.
                                        VAuxField = Nothing
                                    End Try
                                Next
                                ' The structure is stored as a boxed copy, so clearing the local
                                ' variable in Finally leaves the stored entry intact.
                                _DisplayCommands.Add(VAuxDisplayCommand)
                            Catch ex As Exception
                            Finally
                                VAuxDisplayCommand = Nothing
                            End Try
                        End If
                    Catch ex As Exception
                    End Try
                Next
            End If
        Catch ex As Exception
        Finally
            If Not (VModel Is Nothing) Then VModel = Nothing
            If Not (VNode Is Nothing) Then VNode = Nothing
            If Not (VSubnode Is Nothing) Then VSubnode = Nothing
        End Try
    End Sub
    Public Function GenerateAnswer(ByVal PCommand As ClassParser.ClassCommand) As String
        Try
            Dim VAnswer As String = ""
            If Not PCommand Is Nothing Then
                ' A command with no parameters gives an empty string, even if its template holds
                ' only Dividing fields.
                If PCommand.ParametersList.Count = 0 Then Return ""
                For Each _Auxiliar In _DisplayCommands
                    Dim _DisplayCommand As DisplayCommand = _Auxiliar
                    ' A template matches only when both name and length agree. With no match,
                    ' VAnswer stays empty and "" is returned.
                    If (_DisplayCommand.CommandName = PCommand.CommandName) And _
                       (_DisplayCommand.CommandLenght = PCommand.CommandLenght) Then
                        If _DisplayCommand.Fields.Length <> 0 Then
                            For Each field As Field In _DisplayCommand.Fields
                                Select Case field.FType
                                    Case FieldType.Dividing
                                        VAnswer &= field.Value
                                    Case FieldType.Operation
                                        ' "PT" is removed, then the text is converted implicitly
                                        ' to Double under the current culture. For example, "12PT"
                                        ' divided by "3" with "/,1" gives "4.0". A failed
                                        ' conversion reaches the outer catch.
                                        Dim VValue As Double = PCommand.GetParameter(field.Value).Value.Replace("PT", "")
                                        Dim VValue2 As Double = PCommand.GetParameter(field.Value2).Value.Replace("PT", "")
                                        Dim VFormat As String = If(field.Precision >= 0, "F" & field.Precision.ToString(), "F3")
                                        Select Case field.Operation
                                            ' The configured number of decimals (three when none is
                                            ' given) with a dot separator in any culture,
                                            ' e.g. 1,5 + 2 gives "3.500".
                                            Case "+" : VAnswer &= (VValue + VValue2).ToString(VFormat).Replace(",", ".")
                                            Case "-" : VAnswer &= (VValue - VValue2).ToString(VFormat).Replace(",", ".")
                                            Case "*" : VAnswer &= (VValue * VValue2).ToString(VFormat).Replace(",", ".")
                                            ' Dividing Doubles by zero gives infinity or NaN
                                            ' instead of an exception, and the formatted result of
                                            ' that is appended.
                                            Case "/" : VAnswer &= (VValue / VValue2).ToString(VFormat).Replace(",", ".")
                                            ' An unknown operator discards everything built so
                                            ' far.
                                            Case Else : Return ""
                                        End Select
                                    Case FieldType.Value
                                        Dim VValue As String = PCommand.GetParameter(field.Value).Value
                                        If Not (VValue Is Nothing) Then
                                            VAnswer &= VValue
                                        Else
                                            ' A parameter with no value also discards the partial
                                            ' answer.
                                            Return ""
                                        End If
                                End Select
                            Next
                        End If
                        ' Only the first matching template is used.
                        Exit For
                    End If
                Next
            End If
            Return VAnswer
        Catch ex As Exception
            ' Any exception gives an empty string, so callers never receive a partial answer.
            Return ""
        Finally
        End Try
    End Function
End Class

Namespace Global.Macros

    ''' <summary> A placeholder (@[NAME]) that a label's text, barcode or image takes its value from. </summary>
    Public Class Macro

        Public Property Name As String = String.Empty
        ''' <summary> Folder of the macro tree; empty for the root. </summary>
        Public Property ParentName As String = String.Empty
        Public Property Code As Integer = 0
        Public Property Description As String = String.Empty
        ''' <summary> Translation tag of the description. </summary>
        Public Property Tag As String = String.Empty
        Public Property DefaultValue As String = String.Empty
        ''' <summary> The value put in place of the placeholder when printing. </summary>
        Public Property Value As String = String.Empty
        Public Property FontCode As Integer = 0
        ''' <summary> The fonts (CustomFont codes) the macro may use; empty for any. </summary>
        Public Property AvailableFonts As New List(Of String)
        ''' <summary> A fixed macro always takes MaxLenght characters. </summary>
        Public Property isFixed As Boolean = False
        Public Property MaxLenght As Integer = 0
        Public Property H_Align As SVGEditor.TextElement.eTextAlign = SVGEditor.TextElement.eTextAlign.Left
        Public Property H_Align_Enabled As Boolean = False

        Public Sub New(name As String, code As Integer)
            Me.Name = name
            Me.Code = code
        End Sub

        Public Sub New(name As String, parentName As String, code As Integer)
            Me.New(name, code)
            Me.ParentName = parentName
        End Sub

        ''' <summary> A copy that can be changed without touching this macro. </summary>
        Public Function Clone() As Macro
            Dim copy As Macro = DirectCast(MemberwiseClone(), Macro)
            copy.AvailableFonts = New List(Of String)(AvailableFonts)
            Return copy
        End Function

        Public Overrides Function ToString() As String
            Return Description
        End Function

    End Class

    ''' <summary> The macros that labels may use. </summary>
    Public Class MacroManager

        Public Enum eSortMode
            eByName
            eByDescription
            eByCode
        End Enum

        Public Shared ReadOnly Property Macros As New List(Of Macro)

        ''' <summary> Loads the macros that the program set in Personalization.MacrosAI. </summary>
        Public Shared Sub LoadMacros()
            LoadMacros(If(SVGEditor.Personalization.MacrosAI, New Macro() {}).ToList())
        End Sub

        Public Shared Sub LoadMacros(list As List(Of Macro))
            Macros.Clear()
            Macros.AddRange(list)
        End Sub

        ''' <summary> The macro of that name, or Nothing for an empty or unknown name. </summary>
        Public Shared Function SearchMacro(name As String) As Macro
            If String.IsNullOrEmpty(name) Then Return Nothing
            Return Macros.FirstOrDefault(Function(m) m.Name = name)
        End Function

        Public Shared Function SearchMacroCode(code As String) As Macro
            If String.IsNullOrEmpty(code) Then Return Nothing
            Return Macros.FirstOrDefault(Function(m) m.Code.ToString() = code)
        End Function

        ''' <summary> Code, Name and Description (translated) of the standard and/or barcode macros. </summary>
        Public Shared Function getMacrosAdvanced(includeStandard As Boolean, includeBarcodes As Boolean) As DataTable
            Dim table As New DataTable
            table.Columns.Add("Code")
            table.Columns.Add("Name")
            table.Columns.Add("Description")
            For Each m As Macro In Macros
                Dim barcode As Boolean = SVGEditor.Common.isBarcodeMacro(m)
                If (barcode AndAlso includeBarcodes) OrElse (Not barcode AndAlso includeStandard) Then
                    table.Rows.Add(m.Code, m.Name, SVGEditor.DictionaryLanguage.MultiLanguage(m.Tag, m.Description))
                End If
            Next
            Return table
        End Function

        Public Shared Sub SortMacros(list As List(Of Macro), mode As eSortMode)
            Select Case mode
                Case eSortMode.eByName
                    list.Sort(Function(a, b) String.Compare(a.Name, b.Name, StringComparison.CurrentCultureIgnoreCase))
                Case eSortMode.eByDescription
                    list.Sort(Function(a, b) String.Compare(a.Description, b.Description, StringComparison.CurrentCultureIgnoreCase))
                Case eSortMode.eByCode
                    list.Sort(Function(a, b) a.Code.CompareTo(b.Code))
            End Select
        End Sub

    End Class

End Namespace

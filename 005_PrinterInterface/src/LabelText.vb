' Models one text element on a label: its position, content, font index and stretch values, plus a
' per-model font table that maps each font index to a screen font, size, reverse flag, scale
' factors and uppercase flag. Setting Model, directly or through the constructors that take one,
' rebuilds that table; the Get functions, FinalStretchX and FinalStretchY then read the row at
' index Font and fall back to fixed defaults when no such row exists. Most setters raise Changed
' so a listening editor can redraw. Clone makes a shallow copy, and RemoveChangedEventHandlers
' detaches every handler from an instance.
Imports System.Xml.Serialization

Public Class LabelText
    Implements ICloneable
    ''' <summary>
    ''' Raised by the X, Y, Font, Content, stretch and multiline setters; Model, ContentStructure,
    ''' ForPreview and the parent coordinates change without raising it.
    ''' </summary>
    Public Event Changed(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Starts as an empty table with no columns, so an instance built with the parameterless
    ''' constructor, or with Model None, answers every font lookup with its fallback value.
    ''' </summary>
    Private dtFonts As New DataTable
    Private m_Model As ClassPrinterInterface.ePrinterModel = ClassPrinterInterface.ePrinterModel.None
    Private m_X As Integer = 0
    Private m_Y As Integer = 10
    Private m_Font As Integer = 0
    ''' <summary>
    ''' A new label shows TEXT at X 0, Y 10 with font index 0 and both stretch values at 1.
    ''' </summary>
    Private m_Text As String = "TEXT"
    Private m_Stretch_X As Integer = 1
    Private m_Stretch_Y As Integer = 1
    Private m_Multiline As Boolean = False
    Private m_MultilineWidth As Integer = 200
    Private m_MultilineInterline As Integer = 0 'Espressa in pixel
    Private m_ForPreview As Boolean = False

#Region "Properties"

    Public Property Model() As ClassPrinterInterface.ePrinterModel
        Get
            Return m_Model
        End Get
        Set(ByVal value As ClassPrinterInterface.ePrinterModel)
            ' Changing Model replaces the font table with a new one, so the same Font index can
            ' point to a different row afterwards; Font itself is left as it was.
            m_Model = value

            'Riempimento tabella font
            FillFontsTable()
        End Set
    End Property

    Public Property X() As Integer
        Get
            Return m_X
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            m_X = value
            RaiseEvent Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property Y() As Integer
        Get
            Return m_Y
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            m_Y = value
            RaiseEvent Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property Font() As Integer
        Get
            Return m_Font
        End Get
        Set(ByVal value As Integer)
            ' Font is an index into the rows of the font table and is not checked against the row
            ' count here; the lookup functions do that check instead.
            m_Font = value
            RaiseEvent Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property Content() As String
        Get
            Return m_Text
        End Get
        Set(ByVal value As String)
            m_Text = value
            RaiseEvent Changed(Me, New EventArgs)
        End Set
    End Property

    Private _ContentStructure As New List(Of Common.stStructureElement)
    Public Property ContentStructure() As List(Of Common.stStructureElement)
        Get
            Return _ContentStructure
        End Get
        Set(ByVal value As List(Of Common.stStructureElement))
            ' The list is stored by reference, without copying, and no Changed event is raised.
            _ContentStructure = value
        End Set
    End Property

    Public ReadOnly Property DisplayText() As String
        Get
            If ForPreview Then
                Return Content
            Else
                ' Outside preview, blank content is replaced by a marker: Nothing or an empty
                ' string gives "[]", while whitespace such as three spaces gives "[..]", since
                ' only the trim test fails for it.
                If Content IsNot Nothing AndAlso Content.Trim <> "" Then
                    Return Content
                Else
                    If String.IsNullOrEmpty(m_Text) = True Then
                        Return "[]"
                    Else
                        Return "[..]"
                    End If
                End If
            End If
        End Get
    End Property

    Public Property Stretch_X() As Integer
        Get
            Return m_Stretch_X
        End Get
        Set(ByVal value As Integer)
            ' Both stretch values are held in 1 to 20, so 0 is stored as 1 and 25 as 20.
            If value < 1 Then value = 1
            If value > 20 Then value = 20
            m_Stretch_X = value
            RaiseEvent Changed(Me, New EventArgs)
        End Set
    End Property
    ' Se Stretch_X è 9, e il font è 0 o 6, allora il fattore orizzontale è quella definita in tabella
    ' Se Stretch_X è diverso da 9, e il font è 0 o 6, allora il fattore orizzontale è moltiplicato per un fattore calcolato con Stretch_X:
    ' Per valori minori di 9, es. 4, allora il fattore orizzontale è .44 volte quello definito in tabella
    ' Per valori maggiori di 9, es. 11, allora il fattore orizzontale è 1.22 volte quello definito in tabella
    Public Property Stretch_Y() As Integer
        Get
            Return m_Stretch_Y
        End Get
        Set(ByVal value As Integer)
            If value < 1 Then value = 1
            If value > 20 Then value = 20
            m_Stretch_Y = value
            RaiseEvent Changed(Me, New EventArgs)
        End Set
    End Property
    'Stessa cosa di Stretch_X

    Public Property Multiline() As Boolean
        Get
            Return m_Multiline
        End Get
        Set(ByVal value As Boolean)
            m_Multiline = value
            RaiseEvent Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property MultilineWidth() As Integer
        Get
            Return m_MultilineWidth
        End Get
        Set(ByVal value As Integer)
            m_MultilineWidth = value
            RaiseEvent Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property MultilineInterline() As Integer
        Get
            Return m_MultilineInterline
        End Get
        Set(ByVal value As Integer)
            m_MultilineInterline = value
            RaiseEvent Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property ForPreview() As Boolean
        Get
            Return m_ForPreview
        End Get
        Set(ByVal value As Boolean)
            m_ForPreview = value
        End Set
    End Property


    ''' <summary>
    ''' With the default Stretch_X of 1, fonts 0 and 6 get only one ninth of the table factor, e.g.
    ''' 0.937 / 9 ≈ 0.104 for a factor of 0.937. Other fonts multiply the table factor by Stretch_X,
    ''' so a factor of 1.17 with Stretch_X 2 gives 2.34.
    ''' </summary>
    Public ReadOnly Property FinalStretchX() As Single
        Get
            If Me.Font = 0 Or Me.Font = 6 Then
                If Stretch_X < 9 Then
                    Return (GetHorizontalFactor()) * ((1.0F / 9) * Stretch_X)
                ElseIf Me.Stretch_X > 9 Then
                    Return (GetHorizontalFactor()) * (1 + ((1.0F / 9) * (Me.Stretch_X - 9)))
                Else
                    Return GetHorizontalFactor()
                End If
            Else
                Return GetHorizontalFactor() * Stretch_X
            End If
        End Get
    End Property
    ''' <summary>
    ''' Mirrors FinalStretchX with the vertical factor: for font 0 or 6 with factor 1.1 and
    ''' Stretch_Y 12, the result is 1.1 * (1 + 3/9) ≈ 1.467.
    ''' </summary>
    Public ReadOnly Property FinalStretchY() As Single
        Get
            If Me.Font = 0 Or Me.Font = 6 Then
                If Me.Stretch_Y < 9 Then
                    Return (GetVerticalFactor()) * ((1.0F / 9) * Me.Stretch_Y)
                ElseIf Me.Stretch_Y > 9 Then
                    Return (GetVerticalFactor()) * (1 + ((1.0F / 9) * (Me.Stretch_Y - 9)))
                Else
                    Return GetVerticalFactor()
                End If
            Else
                Return GetVerticalFactor() * Me.Stretch_Y
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the live table, not a copy, so rows a caller edits change the values the lookup
    ''' functions read.
    ''' </summary>
    Public ReadOnly Property FontsTable() As DataTable
        Get
            Return dtFonts
        End Get
    End Property
#End Region

#Region "Sub New"
    Public Sub New()
    End Sub

    Public Sub New(ByVal _Model As ClassPrinterInterface.ePrinterModel)
        Me.Model = _Model
        FillFontsTable()
    End Sub

    Public Sub New(ByVal _Model As ClassPrinterInterface.ePrinterModel, ByVal p_Text As String, ByVal p_Font As Integer, ByVal p_X As Integer, ByVal p_Y As Integer)
        Me.Model = _Model
        FillFontsTable()

        ' Fields are written directly, so these values skip the setters' clamping: a negative X or
        ' Y passed here is kept as given.
        m_Text = p_Text
        m_Font = p_Font
        m_X = p_X
        m_Y = p_Y
        RaiseEvent Changed(Me, New EventArgs)
    End Sub
#End Region

#Region "Methods"
    Private Sub FillFontsTable()
        ' Each call starts from a fresh table, so rows never pile up across repeated Model
        ' changes.
        dtFonts = New DataTable
        With dtFonts
            ' Columns added by name only are of type String, so every value is stored as text and
            ' the lookup functions convert it back with CInt, CSng or a comparison with "1".
            .Columns.Add("Desc")
            .Columns.Add("RenderFont")
            .Columns.Add("RenderSize")
            .Columns.Add("Reverse")
            .Columns.Add("HorizontalFactor")
            .Columns.Add("VerticalFactor")
            .Columns.Add("Uppercase")
        End With

        ' Row order defines the font index used by Font: the first row added is index 0. Models
        ' other than the two listed get the columns but no rows.
        Select Case Model
            Case ClassPrinterInterface.ePrinterModel.TSC_LP542Plus
                AddFontRow(dtFonts, "True Type", "Arial", 24, False, 0.937, 1, False)
                AddFontRow(dtFonts, "8 x 12", "Courier New", 17, False, 1, 1.1, False)
                AddFontRow(dtFonts, "12 x 20", "Courier New", 19, False, 1.17, 1.28, False)
                AddFontRow(dtFonts, "16 X 24", "Courier New", 22, False, 1.2, 1.19, False)
                AddFontRow(dtFonts, "24 X 32", "Courier New", 37, False, 1.06, 1.14, False)
                AddFontRow(dtFonts, "32 x 48", "Lucida Sans", 59, False, 1, 1.1, True)
                AddFontRow(dtFonts, "Arial", "Arial", 24, False, 1, 1, False)

            Case ClassPrinterInterface.ePrinterModel.ITALORA_witty280
                AddFontRow(dtFonts, "5 x 7", "Courier New", 50, False, 1.7, 1.35, False)
                AddFontRow(dtFonts, "5 x 5", "Courier New", 7, False, 1.3, 0.95, False)
                AddFontRow(dtFonts, "16 X 24", "Courier New", 25, False, 1.1, 1.25, False)
                AddFontRow(dtFonts, "8 x 13", "Courier New", 10, False, 1.3, 1.5, False)
                AddFontRow(dtFonts, "32 x 48", "Lucida Sans", 57, False, 0.9, 1, True)
                AddFontRow(dtFonts, " h 45", "Arial", 35, False, 1.175, 1, True)
                AddFontRow(dtFonts, " h 32", "Arial", 200, False, 1.3, 1, False)
                AddFontRow(dtFonts, " h 19", "Arial", 17, False, 1.135, 1, False)
                AddFontRow(dtFonts, "5 x 7 Reverse ", "Courier New", 5, True, 1.7, 1.35, False)
                AddFontRow(dtFonts, "5 x 5 Reverse ", "Courier New", 5, True, 1.7, 0.85, False)
                AddFontRow(dtFonts, "16 X 24 Reverse ", "Courier New", 18, True, 1.26, 1.05, False)
                AddFontRow(dtFonts, "8 x 13 Reverse ", "Courier New", 7, True, 1.4, 1.25, False)
                AddFontRow(dtFonts, "32 x 48 Reverse ", "Lucida Sans", 42, True, 1, 0.9, True)
                AddFontRow(dtFonts, " h 45 Reverse ", "Arial", 35, True, 1, 1, True)
                AddFontRow(dtFonts, " h 32 Reverse ", "Arial", 23, True, 0.95, 1, False)
                AddFontRow(dtFonts, " h 19 Reverse ", "Arial", 13, True, 1.15, 1, False)
        End Select
    End Sub

    Private Sub AddFontRow(ByVal dt As DataTable, ByVal Desc As String, ByVal RenderFont As String, ByVal RenderSize As Integer, ByVal Reverse As Boolean, ByVal HorizontalFactor As Single, ByVal VerticalFactor As Single, ByVal Uppercase As Boolean)
        Dim nr As DataRow = dt.NewRow
        nr("Desc") = Desc
        nr("RenderFont") = RenderFont
        nr("RenderSize") = RenderSize
        ' Booleans are kept as 1 or 0, which GetReverse and GetUppercase read back by comparing
        ' the text with "1".
        nr("Reverse") = IIf(Reverse, 1, 0)
        nr("HorizontalFactor") = HorizontalFactor
        nr("VerticalFactor") = VerticalFactor
        nr("Uppercase") = IIf(Uppercase, 1, 0)
        dt.Rows.Add(nr)

    End Sub

    Public Function GetRenderFont() As String
        ' Each lookup checks that Font is below the row count; with an empty table, or Font 20
        ' against a 16-row table, the fallback is returned instead.
        If dtFonts.Rows.Count > Me.Font Then
            Return dtFonts.Rows(Me.Font).Item("RenderFont").ToString
        Else
            Return 1
        End If
    End Function

    Public Function GetRenderSize() As Integer
        If dtFonts.Rows.Count > Me.Font Then
            Return CInt(dtFonts.Rows(Me.Font).Item("RenderSize"))
        Else
            Return 1
        End If
    End Function


    Public Function GetReverse() As Boolean
        If dtFonts.Rows.Count > Me.Font Then
            Dim Reverse As String = dtFonts.Rows(Me.Font).Item("Reverse").ToString
            If Reverse = "1" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The vertical and horizontal factors feed FinalStretchY and FinalStretchX; a missing row
    ''' gives 1, so the stretch values alone decide the scale.
    ''' </summary>
    Private Function GetVerticalFactor() As Single
        If dtFonts.Rows.Count > Me.Font Then
            Return CSng(dtFonts.Rows(Me.Font).Item("VerticalFactor"))
        Else
            Return 1
        End If
    End Function

    Private Function GetHorizontalFactor() As Single
        If dtFonts.Rows.Count > Me.Font Then
            Return CSng(dtFonts.Rows(Me.Font).Item("HorizontalFactor"))
        Else
            Return 1
        End If
    End Function

    Public Function GetUppercase() As Boolean
        If dtFonts.Rows.Count <= Me.Font Then Return False
        Dim Uppercase As String = dtFonts.Rows(Me.Font).Item("Uppercase").ToString
        If Uppercase = "1" Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "Coordinates Parent - no Serialization"
    ''' <summary>
    ''' Placement of an enclosing area, set from outside and excluded from XmlSerializer output by
    ''' the XmlIgnore attributes; these setters raise no Changed event.
    ''' </summary>
    Private m_ParentX1, m_ParentX2, m_ParentY1, m_ParentY2 As Integer
    <XmlIgnore()>
    Public Property ParentX1() As Integer
        Get
            Return m_ParentX1
        End Get
        Set(ByVal value As Integer)
            m_ParentX1 = value
        End Set
    End Property

    <XmlIgnore()>
    Public Property ParentX2() As Integer
        Get
            Return m_ParentX2
        End Get
        Set(ByVal value As Integer)
            m_ParentX2 = value
        End Set
    End Property

    <XmlIgnore()>
    Public Property ParentY1() As Integer
        Get
            Return m_ParentY1
        End Get
        Set(ByVal value As Integer)
            m_ParentY1 = value
        End Set
    End Property

    <XmlIgnore()>
    Public Property ParentY2() As Integer
        Get
            Return m_ParentY2
        End Get
        Set(ByVal value As Integer)
            m_ParentY2 = value
        End Set
    End Property
#End Region


    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' MemberwiseClone is shallow: the copy shares the font table, the ContentStructure list
        ' and the Changed subscribers of the original. Setting Model on the copy builds a table of
        ' its own and leaves the original's untouched.
        Return Me.MemberwiseClone
    End Function


    Public Sub RemoveChangedEventHandlers()
        ' ChangedEvent is the delegate field Visual Basic declares behind the Changed event; it is
        ' Nothing when no handler is attached, so there is nothing to remove.
        If ChangedEvent Is Nothing Then Return
        ' The invocation list is an array taken before the loop, so removing handlers one by one
        ' does not disturb the iteration, and a handler attached twice is removed once per entry.
        Dim DelList As [Delegate]() = ChangedEvent.GetInvocationList
        For Each del As [Delegate] In DelList
            RemoveHandler Changed, CType(del, ChangedEventHandler)
        Next
    End Sub
End Class

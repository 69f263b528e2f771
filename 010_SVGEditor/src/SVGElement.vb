''' <summary>
''' Abstract base for drawable SVG elements, holding position, size, colours, stroke, opacity,
''' rotation, optional macro text and a tree of child elements. The base versions of getCodeSVG,
''' getRectangle, Draw, Resize and ApplyBrightness return empty values or do nothing, so derived
''' classes supply the real markup, bounds and drawing. getChecksum hashes whatever getCodeSVG
''' emits, and FindByID searches the child tree depth-first starting from this element.
''' ShowProperties changes which properties a property grid shows by writing, through reflection,
''' into the BrowsableAttribute instances attached to them.
''' </summary>
<Serializable()> _
Public MustInherit Class SvgElement
    Implements IDisposable

    ''' <summary>
    ''' FindByID reads this through the overridable ID property and compares it after trimming and
    ''' lower-casing.
    ''' </summary>
    Private _id As String = String.Empty
    Private _x As Integer = 0
    Private _y As Integer = 0
    Private _width As Integer = 0
    Private _height As Integer = 0
    Private _fill As Color = Color.Transparent
    Private _stroke As Color = Color.Transparent
    Private _strokeWidth As Decimal = 0
    Private _Bold As Boolean = False
    Private _style As String = String.Empty
    ''' <summary>
    ''' Starts fully opaque; the Opacity setter keeps the value within 0 to 1.
    ''' </summary>
    Private _opacity As Decimal = 1
    Private _rotation As Common.eRotation = Common.eRotation.Rotate_0
    ''' <summary>
    ''' Each instance creates its own list; Clone copies it and Dispose empties it.
    ''' </summary>
    Private _subElements As List(Of SvgElement) = New List(Of SvgElement)
    Private _macro As String = String.Empty

    <System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property Tag As String
        Get
            Return "Element"
        End Get
    End Property

    ''' <summary>
    ''' The property grid shows ID as read-only, but code can still assign it.
    ''' </summary>
    <ComponentModel.ReadOnly(True)> _
    Public Overridable Property ID As String
        Get
            Return _id
        End Get
        Set(ByVal value As String)
            _id = value
        End Set
    End Property

    Public Overridable Property X As Integer
        Get
            Return _x
        End Get
        Set(ByVal Value As Integer)
            _x = Value
        End Set
    End Property

    Public Overridable Property Y As Integer
        Get
            Return _y
        End Get
        Set(ByVal Value As Integer)
            _y = Value
        End Set
    End Property

    Public Overridable Property Width As Integer
        Get
            Return _width
        End Get
        Set(ByVal Value As Integer)
            _width = Value
        End Set
    End Property

    Public Overridable Property Height As Integer
        Get
            Return _height
        End Get
        Set(ByVal Value As Integer)
            _height = Value
        End Set
    End Property

    Public Overridable Property Fill As Color
        Get
            Return _fill
        End Get
        Set(ByVal Value As Color)
            _fill = Value
        End Set
    End Property

    Public Overridable Property Stroke As Color
        Get
            Return _stroke
        End Get
        Set(ByVal Value As Color)
            _stroke = Value
        End Set
    End Property

    Public Overridable Property StrokeWidth As Decimal
        Get
            Return _strokeWidth
        End Get
        Set(ByVal Value As Decimal)
            _strokeWidth = Value
        End Set
    End Property

    Public Overridable Property Bold As Boolean
        Get
            Return _Bold
        End Get
        Set(ByVal Value As Boolean)
            _Bold = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property Style As String
        Get
            Return _style
        End Get
        Set(ByVal value As String)
            ' Double quotes become single quotes before trimming, so ` fill:"red" ` is stored as
            ' `fill:'red'` and the stored style never contains a double quote.
            _style = value.Replace("""", "'").Trim
        End Set
    End Property

    Public Overridable Property Opacity As Decimal
        Get
            Return _opacity
        End Get
        Set(ByVal Value As Decimal)
            ' Out-of-range values are clamped rather than rejected: -0.2 is stored as 0, 1.5 as 1,
            ' and 0.4 unchanged.
            Select Case Value
                Case Is < 0 : _opacity = 0
                Case Is > 1 : _opacity = 1
                Case Else : _opacity = Value
            End Select
        End Set
    End Property

    <ComponentModel.DisplayName("Rotation")> _
    <ComponentModel.ReadOnly(False)> _
    Public Overridable Property Rotation As Common.eRotation
        Get
            Return _rotation
        End Get
        Set(ByVal value As Common.eRotation)
            _rotation = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property SubElements As List(Of SvgElement)
        Get
            Return _subElements
        End Get
        Set(ByVal value As List(Of SvgElement))
            _subElements = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property Macro As String
        Get
            Return _macro
        End Get
        Set(ByVal value As String)
            _macro = value
        End Set
    End Property

    ''' <summary>
    ''' Only the ID is set here; every other field keeps its initializer until the caller or a
    ''' derived class assigns it.
    ''' </summary>
    Sub New(ByVal ID As String)
        _id = ID
    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The list is cleared only on the first call; later calls just set the flag again.
        If Not Me.disposedValue Then
            If disposing Then
            End If

            ' Only empties the child list; the children themselves are not disposed.
            Me._subElements.Clear()
        End If
        Me.disposedValue = True
    End Sub

    Private disposedValue As Boolean

    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        ' Called on every Dispose, including repeated calls that change nothing else.
        clsMemory.ReleaseMemory()
    End Sub

    Public Overridable Function getCodeSVG() As String
        ' The base element emits no markup; derived classes override this.
        Return String.Empty
    End Function

    Public Function getChecksum() As String
        ' The hash depends only on the getCodeSVG output, so elements emitting identical markup
        ' get the same checksum.
        Return Checksum.SHA256(getCodeSVG)
    End Function

    Public Overridable Function getRectangle() As Rectangle
        ' Not derived from X, Y, Width or Height; derived classes must override this to report
        ' real bounds.
        Dim rect As New Rectangle(0, 0, 0, 0)
        Return rect
    End Function

    Public Overridable Function Clone() As SvgElement
        ' Shallow copy: the clone gets its own SubElements list holding the same child elements,
        ' so adding, removing or clearing children of one does not affect the other's list.
        Dim copy As SvgElement = DirectCast(Me.MemberwiseClone, SvgElement)
        copy._subElements = New List(Of SvgElement)(Me._subElements)
        Return copy
    End Function

    Public Overridable Sub Draw(ByRef g As Graphics, ByVal rect As Rectangle, ByVal pattern As Common.eColorType)

    End Sub

    Public Overridable Sub Resize(ByVal newRectangle As Rectangle)

    End Sub

    Public Overridable Sub ApplyBrightness(ByVal brightness As Integer)

    End Sub

    Public Function FindByID(ByVal id As String) As SvgElement
        ' The search starts at this element itself, so the result can be Me.
        Return FindByID(id, Me)
    End Function

    Private Function FindByID(ByVal id As String, ByVal elem As SvgElement) As SvgElement
        If elem IsNot Nothing Then
            ' Trimming and lower-casing both sides means " Rect1" matches "rect1". A parent is
            ' tested before its children and earlier children before later ones, so with duplicate
            ' IDs the first element in that order wins.
            If elem.ID.ToLower.Trim = id.ToLower.Trim Then Return elem
            For Each child As SvgElement In elem.SubElements
                Dim eFound As SvgElement = FindByID(id, child)
                If eFound IsNot Nothing Then
                    Return eFound
                End If
            Next
        End If
        Return Nothing
    End Function

    Public Function isMacroAssigned() As Boolean
        ' Any non-empty text counts as assigned, even a single space.
        Return _macro.Length > 0
    End Function

    Protected Sub ShowProperties(ByVal properties As List(Of String))
        ' Properties named in the list become visible; every other property that carries its own
        ' BrowsableAttribute instance is hidden.
        Dim oProps As System.ComponentModel.PropertyDescriptorCollection = ComponentModel.TypeDescriptor.GetProperties(Me)

        ' loop thru the properties
        For i As Integer = 0 To oProps.Count - 1
            Dim AttributeInfo As ComponentModel.BrowsableAttribute = DirectCast(oProps(i).Attributes(GetType(ComponentModel.BrowsableAttribute)), ComponentModel.BrowsableAttribute)

            ' The shared Default, Yes and No instances are skipped, since writing into them would
            ' change visibility for every property using them.
            If AttributeInfo IsNot Nothing AndAlso _
               Not Object.ReferenceEquals(AttributeInfo, ComponentModel.BrowsableAttribute.Default) AndAlso _
               Not Object.ReferenceEquals(AttributeInfo, ComponentModel.BrowsableAttribute.Yes) AndAlso _
               Not Object.ReferenceEquals(AttributeInfo, ComponentModel.BrowsableAttribute.No) Then
                ' The field is looked up by name, ignoring case, on the attribute's runtime type;
                ' if no such field exists, that property's visibility is left as it was.
                Dim f As System.Reflection.FieldInfo = AttributeInfo.GetType.GetField("Browsable", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
                If f IsNot Nothing Then
                    ' Names must match exactly: with the list {"X", "Fill"}, only X and Fill stay
                    ' visible among the affected properties.
                    Dim v As Boolean = properties.Contains(oProps(i).Name)
                    f.SetValue(AttributeInfo, v)
                End If
            End If
        Next
    End Sub

    Public Overrides Function ToString() As String
        ' Gives the ID followed by the full type name in parentheses.
        Return String.Format("{0} ({1})", _id, MyBase.ToString)
    End Function

End Class

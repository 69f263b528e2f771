Imports System.ComponentModel

''' <summary> Double-buffered MenuStrip. </summary>
Public Class MenuStripOptimized
    Inherits MenuStrip

    Public Sub New()
        Me.DoubleBuffered = True
    End Sub

    Public Sub New(container As IContainer)
        Me.New()
        container.Add(Me)
    End Sub

End Class

''' <summary> Double-buffered FlowLayoutPanel. </summary>
Public Class FlowLayoutPanelOptimized
    Inherits FlowLayoutPanel

    Public Sub New()
        Me.DoubleBuffered = True
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Public Sub New(container As IContainer)
        Me.New()
        container.Add(Me)
    End Sub

End Class

''' <summary> Double-buffered ListView. </summary>
Public Class ListViewExtension
    Inherits ListView

    Public Sub New()
        Me.DoubleBuffered = True
    End Sub

    Public Sub New(container As IContainer)
        Me.New()
        container.Add(Me)
    End Sub

End Class

''' <summary>
''' A PropertyGrid that shows only some properties of its object: those named in
''' BrowsableProperties (all when Nothing), less those named in HiddenProperties and those that
''' carry one of HiddenAttributes.
''' </summary>
Public Class FilteredPropertyGrid
    Inherits PropertyGrid

    Private _BrowsableProperties As String() = Nothing
    Private _HiddenProperties As String() = Nothing
    Private _HiddenAttributes As AttributeCollection = Nothing
    Private _Object As Object = Nothing

    Public Sub New()
        Me.DoubleBuffered = True
    End Sub

    Public Property BrowsableProperties As String()
        Get
            Return _BrowsableProperties
        End Get
        Set(value As String())
            _BrowsableProperties = value
            Refilter()
        End Set
    End Property

    Public Property HiddenProperties As String()
        Get
            Return _HiddenProperties
        End Get
        Set(value As String())
            _HiddenProperties = value
            Refilter()
        End Set
    End Property

    Public Property HiddenAttributes As AttributeCollection
        Get
            Return _HiddenAttributes
        End Get
        Set(value As AttributeCollection)
            _HiddenAttributes = value
            Refilter()
        End Set
    End Property

    ''' <summary> The object whose properties are shown (through the filter). </summary>
    Public Shadows Property SelectedObject As Object
        Get
            Return _Object
        End Get
        Set(value As Object)
            _Object = value
            Refilter()
        End Set
    End Property

    Private Sub Refilter()
        MyBase.SelectedObject = If(_Object Is Nothing, Nothing, New FilteredObject(_Object, Me))
    End Sub

    Friend Function Shows(p As PropertyDescriptor) As Boolean
        If _BrowsableProperties IsNot Nothing AndAlso Not _BrowsableProperties.Contains(p.Name) Then Return False
        If _HiddenProperties IsNot Nothing AndAlso _HiddenProperties.Contains(p.Name) Then Return False
        If _HiddenAttributes IsNot Nothing Then
            For Each a As Attribute In _HiddenAttributes
                If p.Attributes.Contains(a) Then Return False
            Next
        End If
        Return True
    End Function

    ''' <summary> Describes the object to the grid with the filtered property list. </summary>
    Private Class FilteredObject
        Inherits CustomTypeDescriptor

        Private ReadOnly _Target As Object
        Private ReadOnly _Grid As FilteredPropertyGrid

        Public Sub New(target As Object, grid As FilteredPropertyGrid)
            MyBase.New(TypeDescriptor.GetProvider(target).GetTypeDescriptor(target))
            _Target = target
            _Grid = grid
        End Sub

        Public Overrides Function GetProperties(attributes As Attribute()) As PropertyDescriptorCollection
            Return New PropertyDescriptorCollection(TypeDescriptor.GetProperties(_Target, attributes).Cast(Of PropertyDescriptor)().Where(AddressOf _Grid.Shows).ToArray())
        End Function

        Public Overrides Function GetProperties() As PropertyDescriptorCollection
            Return GetProperties(New Attribute() {New BrowsableAttribute(True)})
        End Function

        Public Overrides Function GetPropertyOwner(pd As PropertyDescriptor) As Object
            Return _Target
        End Function

    End Class

End Class

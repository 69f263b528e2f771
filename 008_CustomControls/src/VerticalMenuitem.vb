''' <summary> One row of UcVerticalMenu: icon and text. A change of what it shows raises ItemChanged. </summary>
<Serializable()>
Public Class VerticalMenuitem

    Public Event ItemChanged(sender As VerticalMenuitem)

    ''' <summary> Where the menu lays the item out. </summary>
    Public Property Bounds As Rectangle

    Private _visible As Boolean = True
    Public Property Visible As Boolean
        Get
            Return _visible
        End Get
        Set(value As Boolean)
            _visible = value
            RaiseEvent ItemChanged(Me)
        End Set
    End Property

    Private _icon As Image
    Public Property Icon As Image
        Get
            Return _icon
        End Get
        Set(value As Image)
            _icon = value
            RaiseEvent ItemChanged(Me)
        End Set
    End Property

    Private _text As String = String.Empty
    Public Property Text As String
        Get
            Return _text
        End Get
        Set(value As String)
            _text = value
            RaiseEvent ItemChanged(Me)
        End Set
    End Property

End Class

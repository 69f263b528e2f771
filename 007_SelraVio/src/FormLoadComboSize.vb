''' <summary>
''' Keeps a ComboBox1 reachable through Combo while the form itself stays out of sight whenever
''' ToHide is True, which is the default: Load makes it fully transparent, and each visibility
''' change sets Visible back to False.
''' </summary>
Public Class FormLoadComboSize

    Public Property Combo() As ComboBox
        Get
            Return ComboBox1
        End Get
        Set(ByVal value As ComboBox)
            ComboBox1 = value
        End Set
    End Property

    Private m_ToHide As Boolean = True

    Public Property ToHide() As Boolean
        Get
            Return m_ToHide
        End Get
        Set(ByVal value As Boolean)
            m_ToHide = value
        End Set
    End Property
    
    Private Sub frmLoadComboSize_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If ToHide Then Me.Opacity = 0
    End Sub

    Private Sub frmLoadComboSize_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If ToHide Then Me.Visible = False
    End Sub
End Class

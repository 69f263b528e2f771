''' <summary>
''' A user control for one row of a list: a checkbox showing the description and a quantity box.
''' Checking the box darkens the background, enables the quantity box and raises CheckedChanged with
''' the item as sender. IDAcc and Codice are only stored for the caller and never shown.
''' </summary>
Public Class UCListItem
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised after each change of the checkbox, including changes made through Abilitato, with the
    ''' item itself as the typed sender.
    ''' </summary>
    Public Event CheckedChanged(ByVal sender As UCListItem, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Background colour to put back when the box is unchecked; it is captured again each time the
    ''' box is checked.
    ''' </summary>
    Dim m_backcolor As System.Drawing.Color = System.Drawing.SystemColors.Control
    Private m_IDAcc As Integer
    Private m_Cod As String
    Private m_Desc As String

    Property IDAcc As Integer
        Get
            Return m_IDAcc
        End Get
        Set(ByVal value As Integer)
            m_IDAcc = value
        End Set
    End Property

    Property Codice As String
        Get
            Return m_Cod
        End Get
        Set(ByVal value As String)
            m_Cod = value
        End Set
    End Property

    Property Descrizione() As String
        Get
            Return m_Desc
        End Get
        Set(ByVal value As String)
            m_Desc = value
            Me.chkitem.Text = value
        End Set
    End Property

    ReadOnly Property Qta As Integer
        Get
            ' The box starts as "1"; its DecimalValue reads an empty or non-numeric text as 0.
            Return CInt(txtQta.DecimalValue)
        End Get
    End Property

    ''' <summary>
    ''' Setting a different value fires the checkbox's CheckedChanged, so colour, quantity box and
    ''' the event follow as if a user had clicked.
    ''' </summary>
    Property Abilitato() As Boolean
        Get
            Return chkitem.Checked
        End Get
        Set(ByVal value As Boolean)
            chkitem.Checked = value
        End Set
    End Property


    Private Sub UClistitem_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.chkitem.Font = Me.Font
        Me.chkitem.ForeColor = Me.ForeColor
        ' The description is copied on Load, and the Descrizione setter also updates the shown text.
        Me.chkitem.Text = m_Desc

    End Sub

    Private Sub chkitem_CheckedChanged(sender As Object, e As EventArgs) Handles chkitem.CheckedChanged
        If chkitem.Checked Then
            Me.m_backcolor = Me.BackColor
            Me.BackColor = Color.DarkGray
        Else
            Me.BackColor = Me.m_backcolor
        End If

        ' The quantity can be edited only while the item is checked.
        Me.txtQta.Enabled = chkitem.Checked
        RaiseEvent CheckedChanged(Me, New EventArgs)
    End Sub
End Class

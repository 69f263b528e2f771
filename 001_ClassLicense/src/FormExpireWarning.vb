''' <summary>
''' Warns that the license is about to expire, showing the DaysLeft count the caller sets before
''' showing the form. The user can continue, or open the registration form to renew; the warning
''' closes either way.
''' </summary>
Public Class FormExpireWarning
    Private m_DaysLeft As Integer = 0
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        Me.Close()
    End Sub

    Private Sub btnRenew_Click(sender As Object, e As EventArgs) Handles btnRenew.Click
        Using frm As New FormRegistra()
            frm.ShowDialog()
        End Using
        Me.Close()
    End Sub

    Private Sub FormExpireWarning_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub FormExpireWarning_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Built in Shown so a DaysLeft set after construction is used; DaysLeft 5 gives "La
        ' licenza scadrà tra 5 giorni."
        lblText.Text = String.Format("La licenza scadrà tra {0} giorni.", DaysLeft.ToString)
    End Sub

    Property DaysLeft As Integer
        Get
            Return m_DaysLeft
        End Get
        Set(value As Integer)
            m_DaysLeft = value
        End Set
    End Property

End Class

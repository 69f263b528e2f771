Imports CommunicationInterface

''' <summary>
''' The wizard's advanced mode: the scale's full settings (004's UCCommunication) under a name, saved
''' as Configuration\ComConfig\Scales\&lt;name&gt;.xml, the file ClassScale.LoadScaleConfiguration reads.
''' </summary>
Public Class FormConfiguration
    Inherits Form

    Public Event ConfigurationComplited(ByVal sender As FormConfiguration)

    Friend ReadOnly txtName As New TextBox With {.Name = "txtName", .Dock = DockStyle.Top, .Text = "New Scale"}
    Friend ReadOnly ucCommunication As New UCCommunication(FOLDER_TEMP & "\Scale.xml") With {.Name = "ucCommunication", .Dock = DockStyle.Fill}
    Friend ReadOnly btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Dock = DockStyle.Bottom}

    ''' <summary> The name the scale's file is saved under. </summary>
    Public ReadOnly Property ScaleName As String
        Get
            Return txtName.Text.Trim()
        End Get
    End Property

    Public Sub New()
        Me.Text = "Advanced Mode"
        Me.ClientSize = New Size(ucCommunication.Width, ucCommunication.Height + 60)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Controls.AddRange({ucCommunication, txtName, btnOK})
        ucCommunication.Scale = New ClassScale
        AddHandler btnOK.Click, AddressOf btnOK_Click
        AddHandler ucCommunication.GotSuccess, AddressOf ucCommunication_GotSuccess
        AddHandler ucCommunication.GotInsuccess, AddressOf ucCommunication_GotInsuccess
    End Sub

    ''' <summary> Test Connection's result, shown as the wizard's own test shows it. </summary>
    Private Sub ucCommunication_GotSuccess()
        MsgBox(MultiLanguage("0320", "Bilancia Trovata"), MsgBoxStyle.Information, ModuleCustomization.NomeProgramma)
    End Sub

    Private Sub ucCommunication_GotInsuccess(ByVal ErrorMessage As String)
        MsgBox(MultiLanguage("0321", "Nessuna Bilancia Trovata") & vbNewLine & ErrorMessage, MsgBoxStyle.Exclamation, ModuleCustomization.NomeProgramma)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs)
        If ScaleName = String.Empty Then
            MsgBox(MultiLanguage("0567", "Inserire il nome della bilancia!"), MsgBoxStyle.Exclamation, ModuleCustomization.NomeProgramma)
            Exit Sub
        End If
        If Not ucCommunication.SaveConfiguration() Then
            MsgBox(MultiLanguage("0344", "Inserire l'indirizzo IP e la Porta corretti!"), MsgBoxStyle.Exclamation, ModuleCustomization.NomeProgramma)
            Exit Sub
        End If
        Dim scale As New ClassScale
        scale.LoadScaleConfiguration(FOLDER_TEMP & "\Scale.xml")
        scale.Description = ScaleName
        scale.SaveScaleConfiguration(FOLDER_SCALEs & "\" & ScaleName & ".xml")
        RaiseEvent ConfigurationComplited(Me)
        Me.DialogResult = DialogResult.OK
    End Sub

End Class

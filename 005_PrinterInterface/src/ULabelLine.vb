' A user control that edits a LabelLine in place: the constructor keeps the line and copies its X,
' Y, Width and Tickness into four numeric boxes, and each box's change handler writes its value
' back to that object.
Imports LanguageInterface
Public Class ULabelLine
    Private MyLine As LabelLine = Nothing
    ''' <summary>
    ''' True only while CaricaDati fills the boxes, so the ValueChanged events this raises do not
    ''' write values back.
    ''' </summary>
    Private Loading As Boolean = False
    Public Sub New(ByVal _MyLine As LabelLine)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        MyLine = _MyLine
        CaricaDati()
    End Sub
    Sub CaricaDati()
        Loading = True
        nudX.Value = MyLine.X
        nudY.Value = MyLine.Y
        nudWidth.Value = MyLine.Width
        nudTickness.Value = MyLine.Tickness
        Loading = False
    End Sub

    Private Sub nudX_ValueChanged(sender As Object, e As EventArgs) Handles nudX.ValueChanged
        If Loading = False Then
            MyLine.X = nudX.Value
        End If
    End Sub

    Private Sub nudY_ValueChanged(sender As Object, e As EventArgs) Handles nudY.ValueChanged
        If Loading = False Then
            MyLine.Y = nudY.Value
        End If
    End Sub

    Private Sub nudWidth_ValueChanged(sender As Object, e As EventArgs) Handles nudWidth.ValueChanged
        If Loading = False Then
            MyLine.Width = nudWidth.Value
        End If
    End Sub

    Private Sub nudTickness_ValueChanged(sender As Object, e As EventArgs) Handles nudTickness.ValueChanged
        If Loading = False Then
            MyLine.Tickness = nudTickness.Value
        End If
    End Sub

    Private Sub ULabelLine_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' When Languages is Nothing, the selected language is not applied to this control.
        If Languages IsNot Nothing Then
            Languages.SelectedLanguage.CercaControlli(Me)
        End If
    End Sub
End Class

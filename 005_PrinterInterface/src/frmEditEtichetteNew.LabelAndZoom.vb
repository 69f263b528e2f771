' Exposes the label being edited and a new-record flag, reloads the form's fields whenever a
' different label is assigned, and applies the zoom to the preview in a way that depends on the
' label type.
Imports DataManager

Partial Public Class frmEditEtichetteNew
    Inherits System.Windows.Forms.Form

    Public Property Label As ClassEtichetta
        Get
            Return _Label
        End Get
        Set(value As ClassEtichetta)
            ' Fields are reloaded only when the assigned label is not Equal to the current one, so
            ' assigning the same label again keeps on-screen edits.
            If Not value.Equals(_Label) Then
                _Label = value
                LoadFields()

            End If
        End Set
    End Property

    Public Property IsNew As Boolean
        Get
            Return _isNew
        End Get
        Set(value As Boolean)
            _isNew = value
        End Set
    End Property
    Private Sub SetZoom()
        Select Case _Label.LabelType
            Case ClassEtichetta.enLabelType.Serial
                ULabelPreview1.Scala = Zoom
                ULabelPreview1.LabelHeight = ULabelPreview1.LabelHeight
                ULabelPreview1.LabelWidth = ULabelPreview1.LabelWidth
                ULabelPreview1.Redraw(_Label)

                PictureBoxTopRuler.Refresh()
                PictureBoxLeftRuler.Refresh()
            Case ClassEtichetta.enLabelType.Windows
                RefreshPictures()
            Case ClassEtichetta.enLabelType.SerialText
                ' Serial text labels get no zoom and leave the zoom caption unchanged.
                Exit Sub

        End Select

        ' The caption shows the trackbar value times ten, so a value of 15 reads "150%".
        lblZoom.Text = tbZoom.Value * 10 & "%"
    End Sub

End Class

''' <summary>
''' Gives every element a Description taken from its ToString text after the last dot. A default
''' ToString of a namespaced type, such as "Ns.BoxElement", so yields just "BoxElement".
''' </summary>
Public MustInherit Class BaseElement
    Protected _description As String = String.Empty

    <System.ComponentModel.Browsable(False)> _
    Overridable ReadOnly Property Description() As String
        Get
            Return Me._description
        End Get
    End Property

    Sub New()
        Me._description = Me.ToString

        Try
            If Me._description.Contains(".") Then
                If Me._description.LastIndexOf(".") < Me._description.Length Then
                    Me._description = Me._description.Substring(Me._description.LastIndexOf(".") + 1)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class

' Wraps an inner label, LabelText, in a double-buffered user control and exposes its text and
' alignment as Caption and TextAlignment, which read and write straight through to that label.
Imports System.ComponentModel
Public Class UCGradientLabel

#Region " Construction "

    Sub New()
        InitializeComponent()
        Me.DoubleBuffered = True
    End Sub

#End Region
#Region " Properties "


    <Description("Sets the control text")> _
    Public Property Caption() As String
        Get
            Return Me.LabelText.Text
        End Get
        Set(ByVal value As String)
            Me.LabelText.Text = value
        End Set
    End Property

    <Description("Sets the text alignment")> _
    Public Property TextAlignment() As ContentAlignment
        Get
            Return Me.LabelText.TextAlign
        End Get
        Set(ByVal value As ContentAlignment)
            Me.LabelText.TextAlign = value
        End Set
    End Property

    ''' <summary>
    ''' Setting Font updates both the control and the inner label, keeping the label in step with
    ''' the control's font.
    ''' </summary>
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            MyBase.Font = value
            Me.LabelText.Font = value
        End Set
    End Property

#End Region 'Properties 

End Class

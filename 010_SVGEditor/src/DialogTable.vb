''' <summary>
''' Asks for a row and column count, both starting at 1 in the numeric inputs. The counts are copied
''' into Rows and Columns and the dialog ends with OK only on the OK click or on Return in either
''' input, so callers should read them after an OK result.
''' </summary>
Public Class DialogTable

    Private _loading As Boolean = True
    Private _rows As Integer = 1
    Private _columns As Integer = 1

#Region "PROPERTIES"

    Public ReadOnly Property Rows() As Integer
        Get
            Return _rows
        End Get
    End Property

    Public ReadOnly Property Columns() As Integer
        Get
            Return _columns
        End Get
    End Property

#End Region

#Region "CONSTRUCTORS"

    Public Sub New()
        InitializeComponent()
        Initialize()
    End Sub

#End Region

#Region "PRIVATE FUNCTIONS"

    Private Sub Initialize()
        RefreshLanguage()
        nudRows.Value = 1
        nudColumns.Value = 1
    End Sub

    Private Sub RefreshLanguage()
        DictionaryLanguage.TranslateAll(Me)
    End Sub

#End Region

#Region "EVENTS"

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        _rows = Convert.ToInt32(nudRows.Value)
        _columns = Convert.ToInt32(nudColumns.Value)
        ' Setting this closes the form when it was shown with ShowDialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub nud_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles nudRows.KeyUp, nudColumns.KeyUp
        If e.KeyCode = Keys.Return Then
            ' Reuses the OK handler, which reads neither argument, so Nothing is passed.
            btnOK_Click(sender, Nothing)
        End If
    End Sub

#End Region

End Class

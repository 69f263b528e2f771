''' <summary>
''' A time dialog over a copy of the screen that exchanges the time as an "HH:MM" string through
''' Time, from valOra and valMin. Escape and btnCanc close it with Cancel, and btnok closes it with
''' OK.
''' </summary>
Public Class FormTimePicker

    Sub New()

        MyBase.New()

        Try
            If Not Debugger.IsAttached Then User32.ShowCursor(0)
        Catch ex As Exception
            ' user32 is not there off Windows: the pointer stays shown.
        End Try

        Dim sc As New ScreenCapture

        Me.BackgroundImage = ClassBitmapFilters.ClassBlur.BlurImage(sc.CaptureScreen(), 1, ClassBitmapFilters.ClassBlur.eImageFilters.sxBlur_Average)
        sc = Nothing

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Property Time() As String

        Get

            ' Each part is padded to two digits, so 9 and 5 give "09:05".
            Return String.Format("{0}:{1}", Me.valOra.Value.ToString.PadLeft(2, "0"c), Me.valMin.Value.ToString.PadLeft(2, "0"c))

        End Get

        Set(ByVal value As String)

            Try

                ' The parse is positional, so "7:30" fails at CInt("7:") and changes nothing.
                ' "12:3" sets the hour to 12 and then fails on the minutes, which keep their old
                ' value.
                Me.valOra.Value = CInt(value.Substring(0, 2))
                Me.valMin.Value = CInt(value.Substring(3, 2))

            Catch ex As Exception

            End Try

        End Set

    End Property

    Private Delegate Sub FormBackImageChangeDelegate(ByRef new_bk_image As Drawing.Image)

    ''' <summary>
    ''' Unlike FormSelectNumber, Enter is not handled here, so only btnok confirms.
    ''' </summary>
    Private Sub FormSelection_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then

            Me.DialogResult = Windows.Forms.DialogResult.Cancel

            Me.Close()

        End If

    End Sub

    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub btnCanc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanc.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

End Class

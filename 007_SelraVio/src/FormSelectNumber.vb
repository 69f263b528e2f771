''' <summary>
''' A dialog for picking a number, shown over a copy of the screen: the constructor hides the
''' pointer unless a debugger is attached, captures the screen through ClassBlur.BlurImage as the
''' background, centres pnlContainer and sets the button captions from the language table. Callers
''' preset and read the choice through Value. Enter and Escape call the OK and Cancel handlers,
''' which set DialogResult and close.
''' </summary>
Public Class FormSelectNumber

    Sub New()

        MyBase.New()

        Try
            If Not Debugger.IsAttached Then User32.ShowCursor(0)
        Catch ex As Exception
            ' user32 is not there off Windows: the pointer stays shown.
        End Try

        Dim sc As New ScreenCapture

        ' The screen is captured before the form is ever shown, so the image holds what lies
        ' beneath the dialog and not the dialog itself.
        Me.BackgroundImage = ClassBitmapFilters.ClassBlur.BlurImage(sc.CaptureScreen(), 1, ClassBitmapFilters.ClassBlur.eImageFilters.sxBlur_Average)
        sc = Nothing

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim rec As Rectangle = Screen.GetBounds(Me.Location)

        ' For example, on a 1920-wide screen with a 400-wide panel, the panel goes to 960 − 200 =
        ' 760.
        Me.pnlContainer.Left = CInt(rec.Width / 2) - CInt(Me.pnlContainer.Width / 2)
        Me.pnlContainer.Top = CInt(rec.Height / 2) - CInt(Me.pnlContainer.Height / 2)

        '' setting language
        Me.btnCancel.Text = LanguageInterface.ModuleLanguage.Languages.GetValue("STD003", "Annulla")
        Me.btnOK.Text = LanguageInterface.ModuleLanguage.Languages.GetValue("STD002", "Ok")

    End Sub

    Public Property Value() As Integer

        Get

            Return Me.valOra.Value

        End Get

        Set(ByVal value As Integer)

            ' If the assignment throws, for example on a value valOra does not accept, the
            ' exception is dropped and the previous value stays.
            Try

                Me.valOra.Value = value

            Catch ex As Exception

            End Try

        End Set

    End Property

    Protected Overrides Sub OnCreateControl()

        MyBase.OnCreateControl()

        Me.DoubleBuffered = True

        ' These styles reduce flicker when the large background image is repainted; UpdateStyles
        ' applies them.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)

        Me.UpdateStyles()

    End Sub

    Private Delegate Sub FormBackImageChangeDelegate(ByRef new_bk_image As Drawing.Image)

    Private Sub FormSelection_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode

            Case Keys.Enter

                Me.btnOK_Click(Me, Nothing)

            Case Keys.Escape

                Me.btnCancel_Click(Me, Nothing)

        End Select

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

End Class

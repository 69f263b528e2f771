''' <summary>
''' A form whose background is the blurred picture of the screen behind it, taken when the form is
''' made (as FormSelectNumber and FormTimePicker do by hand).
''' </summary>
Public Class FormBaseBlur
    Inherits Form

    Public Sub New()
        MyBase.New()
        Me.BackgroundImage = ClassBitmapFilters.ClassBlur.BlurImage(New ScreenCapture().CaptureScreen(), 1, ClassBitmapFilters.ClassBlur.eImageFilters.sxBlur_Average)
    End Sub

End Class

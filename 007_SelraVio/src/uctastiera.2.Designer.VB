Partial Class UcTastiera
    Inherits System.Windows.Forms.UserControl

End Class

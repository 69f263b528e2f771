''' <summary> Shows 008's own demo form. </summary>
Module Program

    <STAThread()>
    Sub Main()
        System.Windows.Forms.Application.EnableVisualStyles()
        System.Windows.Forms.Application.Run(New CustomControls.FormDemo())
    End Sub

End Module

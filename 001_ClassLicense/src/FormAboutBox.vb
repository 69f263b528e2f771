''' <summary>
''' Shows the about box for the licensed product and lets the user inspect or revoke the current
''' license. On load it fills the title label from shared product and version helpers and shows the
''' revoke button only outside demo mode. The info button formats fields of the shared license
''' record into a message box. The revoke button hands control to a modal revoke form and restarts
''' the whole application when that form returns OK. Clicking the picture or the product label
''' closes the box.
''' </summary>
Public NotInheritable Class FormAboutBox

    Private Sub FormAboutBox_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.DoubleBuffered = True
        ' Set prodotto
        Dim ApplicationTitle As String
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = "Info"
        ' Three lines joined with CRLF: product title, "v. " plus the version, then the current
        ' year, read at load time, with the reserved-rights text.
        LabelProductName.Text = Common.GetProductTitle & vbCrLf &
                                String.Format("v. {0}", ModuleLicense.Application_ProductVersion) & vbCrLf &
                                Now.Year & " All Right Reserved"
        btnInfoLic.Text = "License Info"
        btnRevoca.Text = "Revoke License"
        If Not ModuleCheck.IsDemoMode Then btnRevoca.Visible = True
    End Sub

    Private Sub btnInfoLic_Click(sender As Object, e As EventArgs) Handles btnInfoLic.Click
        Dim Result As String = String.Empty
        ' In demo mode only a fixed label is shown; otherwise one labelled line per license field
        ' is appended to the initially empty result.
        If ModuleCheck.IsDemoMode Then
            Result = "DEMO Version"
        Else
            Result += String.Format("{0} {1}{2}", "ID Licenza:", ModuleLicense.LicenseInfo.ID, vbCrLf)
            ' Activation and expiry dates are stored as integers and turned into dates by
            ' GetDateFromInt, then shown in the current culture's short date format.
            Result += String.Format("{0} {1}{2}", "Attivazione:", ModuleLicense.GetDateFromInt(ModuleLicense.LicenseInfo.ActivationDate).ToShortDateString, vbCrLf)
            Result += String.Format("{0} {1}{2}", "Scadenza:", ModuleLicense.GetDateFromInt(ModuleLicense.LicenseInfo.ExpireDate).ToShortDateString, vbCrLf)
            Result += String.Format("{0} {1}{2}", "Bilance:", ModuleLicense.LicenseInfo.Scales, vbCrLf)
            ' The mode is shown through the description of its eModes value rather than its raw
            ' number.
            Result += String.Format("{0} {1}{2}", "Modalità:", ModuleLicense.GetEnumDescription(ModuleLicense.LicenseInfo.Mode, GetType(ModuleLicense.eModes)), vbCrLf)
            Result += String.Format("{0} {1}", "Moduli:", ModuleLicense.LicenseInfo.Modules, vbCrLf)
        End If
        MsgBox(Result, MsgBoxStyle.Information)
    End Sub

    Private Sub btnRevoca_Click(sender As Object, e As EventArgs) Handles btnRevoca.Click
        ' The about box is hidden before the revoke dialog opens modally.
        Me.Visible = False
        Dim frm As New FormRevoke()
        If frm.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
            ' Niente
        Else
            frm.Dispose()
            frm = Nothing
            ' After a confirmed revocation the process relaunches, so the license state is read
            ' again at startup; Return skips the disposal below, which has already run.
            Application.Restart()
            Return
        End If
        frm.Dispose()
        frm = Nothing
    End Sub
    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighSpeed
        e.Graphics.CompositingMode = Drawing2D.CompositingMode.SourceCopy
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
    End Sub
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Me.Close()
    End Sub

    Private Sub LabelProductName_Click(sender As Object, e As EventArgs) Handles LabelProductName.Click
        Me.Close()
    End Sub


End Class

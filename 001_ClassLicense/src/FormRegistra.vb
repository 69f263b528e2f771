Imports System.Threading

''' <summary>
''' Activation: shows the request token; activates online (through the licence server), or takes
''' the activation code typed into the code cells.
''' </summary>
Public Class FormRegistra
    Inherits Form

    Private ReadOnly _token As String
    Private ReadOnly _cells As New List(Of Ucasella)
    Private ReadOnly lblStatus As New Label With {.Dock = DockStyle.Bottom, .Height = 40, .TextAlign = ContentAlignment.MiddleCenter}
    Private ReadOnly btnOnline As New Button With {.Name = "btnOnline", .Text = "Activate online", .Width = 140}
    Private ReadOnly btnCode As New Button With {.Name = "btnCode", .Text = "Activate with code", .Width = 140}

    Public Sub New()
        _token = ModuleLicense.GenerateLicenseToken(ModuleLicense.GetPCName(True), ModuleLicense.Application_ProductCode)
        Me.Text = Common.GetProductTitle()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(560, 230)
        Dim info As New Label With {.Dock = DockStyle.Top, .Height = 60, .TextAlign = ContentAlignment.MiddleCenter,
            .Text = String.Format("Request token: {0}{1}Contact: {2} {3}", _token, vbCrLf, Common.EMailAddress, Common.PhoneNumber)}
        Dim cells As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 60}
        For i As Integer = 1 To 8
            Dim cell As New Ucasella With {.Number = i, .CellLenght = 4}
            _cells.Add(cell)
            cells.Controls.Add(cell)
        Next
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 40}
        Dim btnClose As New Button With {.Name = "btnClose", .Text = "Close", .DialogResult = DialogResult.Cancel}
        buttons.Controls.AddRange({btnClose, btnCode, btnOnline})
        Me.Controls.Add(cells)
        Me.Controls.Add(info)
        Me.Controls.Add(lblStatus)
        Me.Controls.Add(buttons)
        Me.CancelButton = btnClose
        AddHandler btnOnline.Click, AddressOf btnOnline_Click
        AddHandler btnCode.Click, AddressOf btnCode_Click
        AddHandler Rtok.SetLicenseValueDelegate, AddressOf ModuleLicense.SetLicenseValue
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        RemoveHandler Rtok.SetLicenseValueDelegate, AddressOf ModuleLicense.SetLicenseValue
        MyBase.OnFormClosed(e)
    End Sub

    ''' <summary> Asks the licence server for the activation code of the token; the code is saved as it arrives. </summary>
    Private Sub btnOnline_Click(sender As Object, e As EventArgs)
        btnOnline.Enabled = False
        lblStatus.Text = "Connecting to the licence server..."
        Dim worker As New Thread(Sub() Rtok.ThreadSafeProc(_token, AddressOf OnlineDone)) With {.IsBackground = True}
        worker.Start()
    End Sub

    Private Sub OnlineDone(ok As Boolean)
        If InvokeRequired Then
            BeginInvoke(New Rtok.EndCheck(AddressOf OnlineDone), ok)
            Return
        End If
        btnOnline.Enabled = True
        If ok Then
            MsgBox("Activated. Restart the program.", MsgBoxStyle.Information, Me.Text)
            Me.DialogResult = DialogResult.OK
        Else
            lblStatus.Text = String.Format("Activation failed (error {0}). {1}", ModuleLicense.LastErrorCode, ModuleLicense.GetErrorDescription(CInt(ModuleLicense.LastErrorCode), GetType(ModuleLicense.eActivationErrorCodes)))
        End If
    End Sub

    ''' <summary> Saves the activation code typed into the cells (it is checked at the next start). </summary>
    Private Sub btnCode_Click(sender As Object, e As EventArgs)
        Dim code As String = String.Concat(_cells.Select(Function(c) c.Text.Trim()))
        If code.Length = 0 Then
            lblStatus.Text = "Type the activation code."
            Return
        End If
        ModuleLicense.SetLicenseValue(code)
        MsgBox("Code saved. Restart the program.", MsgBoxStyle.Information, Me.Text)
        Me.DialogResult = DialogResult.OK
    End Sub

End Class

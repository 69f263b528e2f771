' Shows a dialog where the user picks one printer model from radio buttons created at load time.
' The buttons come from the ePrinterModel enum, leaving out None and DATAMAX_I_Class. The Load
' handler translates the form, adds and sizes the buttons, and checks the first one, which Shown
' then focuses. SelectedModel maps the choice to and from each button's Tag.
Imports LanguageInterface

Public Class frmAskModel

    Property SelectedModel As ClassPrinterInterface.ePrinterModel
        Get
            ' Stays None when no tagged radio button is checked, such as before Load has added
            ' any.
            Dim retval As ClassPrinterInterface.ePrinterModel = ClassPrinterInterface.ePrinterModel.None
            For Each c As Control In FlowLayoutPanel1.Controls
                If TypeOf c Is RadioButton And Not (c.Tag Is Nothing) Then
                    If DirectCast(c, RadioButton).Checked Then
                        retval = DirectCast(c.Tag, ClassPrinterInterface.ePrinterModel)
                    End If
                End If
            Next
            Return retval
        End Get
        Set(value As ClassPrinterInterface.ePrinterModel)
            ' A value that matches no button leaves the current choice alone; checking a button
            ' unchecks its siblings in the same panel.
            For Each c As Control In FlowLayoutPanel1.Controls
                If TypeOf c Is RadioButton And Not (c.Tag Is Nothing) Then
                    If DirectCast(c.Tag, ClassPrinterInterface.ePrinterModel) = value Then
                        DirectCast(c, RadioButton).Checked = True
                    End If
                End If
            Next
        End Set
    End Property

    Private Sub frmAskModel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not (ModuleLanguage.Languages Is Nothing) AndAlso Not (ModuleLanguage.Languages.SelectedLanguage Is Nothing) Then
            ModuleLanguage.Languages.SelectedLanguage.CercaControlli(Me)
        End If
        Dim bFirstChecked As Boolean = True
        ' The form later grows by exactly the height the panel gained from the new buttons.
        Dim iOldHeight As Integer = FlowLayoutPanel1.Height
        For Each m As ClassPrinterInterface.ePrinterModel In System.Enum.GetValues(GetType(ClassPrinterInterface.ePrinterModel))
            If m <> ClassPrinterInterface.ePrinterModel.None And m <> ClassPrinterInterface.ePrinterModel.DATAMAX_I_Class Then
                Dim r As New RadioButton
                r.Tag = m
                r.Text = m.ToString
                r.AutoSize = True
                r.TextAlign = ContentAlignment.MiddleLeft
                FlowLayoutPanel1.Controls.Add(r)
                ' Only the first listed model starts checked, so SelectedModel returns a real
                ' model after Load.
                If bFirstChecked Then
                    r.Checked = True
                    CtlToFocus = r
                End If
                bFirstChecked = False
            End If
        Next
        Me.Height = Me.Height + (FlowLayoutPanel1.Height - iOldHeight)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private CtlToFocus As Control = Nothing
    Private Sub frmAskModel_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            Button1.PerformClick()
        End If
    End Sub

    Private Sub frmAskModel_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Focus is set here because a control cannot take focus before the form is visible.
        If CtlToFocus IsNot Nothing Then CtlToFocus.Focus()
    End Sub
End Class

''' <summary>
''' A user control that edits one LabelText object. The constructor fills the font and macro lists,
''' then CaricaDati copies the object's values into the controls. Each control's change handler
''' writes its new value back to the object. The shared Loading flag stops those handlers from
''' writing back while the code itself is filling the controls. A font change also re-applies the
''' text rules and, for the TSC_LP542Plus model, resets the stretch values.
''' </summary>
Public Class ULabelText
  Private MyText As LabelText = Nothing
  ''' <summary>
  ''' True while controls are being set from code, so the ValueChanged and TextChanged handlers skip
  ''' their write-back.
  ''' </summary>
  Private Loading As Boolean = False

  Public Sub New(ByVal _MyText As LabelText)

    ' This call is required by the designer.
    Loading = True
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    If Me.DesignMode Then Exit Sub
    MyText = _MyText
    ' The font list must be bound before CaricaDati sets cbFont.SelectedIndex, otherwise the index
    ' has nothing to point at.
    LoadsycbFont()
    CaricaMacro()
    CaricaDati()
    Loading = False

  End Sub

  Public Sub CaricaDati()
    Loading = True
    nudX.Value = MyText.X
    nudY.Value = MyText.Y
    nudStretchX.Value = MyText.Stretch_X
    nudStretchY.Value = MyText.Stretch_Y
    ' An index outside the bound font table makes the setter throw; the font then falls back to 0,
    ' but the combo shows no selection.
    Try
      cbFont.SelectedIndex = MyText.Font
    Catch ex As Exception
      MyText.Font = 0
      cbFont.SelectedItem = Nothing
    End Try
    If MyText.ContentStructure.Count > 0 Then
      txtTesto.Text = MyText.Content
    Else
      txtTesto.Text = MyText.Content
    End If
    chkMultiline.Checked = MyText.Multiline
    nudMultilineWidth.Value = MyText.MultilineWidth
    nudInterlinea.Value = MyText.MultilineInterline
    Loading = False
  End Sub

  Private Sub CaricaMacro()
    Dim Macros As List(Of Common.stMacro) = Common.Macros
    ' An empty macro is added first so the list offers a blank choice.
    Dim myMacro As New Common.stMacro("", "", "")
    cbMacro.Items.Clear()
    cbMacro.Items.Add(myMacro)
    For Each myMacro In Macros
      cbMacro.Items.Add(myMacro)
    Next
  End Sub

  Private Sub LoadsycbFont()
    cbFont.DisplayMember = "Desc"
    cbFont.DataSource = MyText.FontsTable
  End Sub

  Private Sub nudX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudX.ValueChanged
    If Not Loading Then
      MyText.X = nudX.Value
    End If
  End Sub

  Private Sub nudY_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudY.ValueChanged
    If Not Loading Then
      MyText.Y = nudY.Value
    End If
  End Sub

  Private Sub sycbFont_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbFont.SelectedValueChanged
    If Not Loading Then
      ' The old stretch and font values are read before Font changes so that a switch between
      ' fonts 0 and 6 can restore them. From font 2 to 6 both stretches become 9; from 0 to 6 they
      ' keep their values.
      Dim oldValueX As Integer = MyText.Stretch_X
      Dim oldValueY As Integer = MyText.Stretch_Y
      Dim oldFont As Integer = MyText.Font
      MyText.Font = cbFont.SelectedIndex
      ' Re-runs the text handler so the uppercase rule and Content are applied under the new font.
      txtTesto_TextChanged(txtTesto, New EventArgs)
      If MyText.Model = ClassPrinterInterface.ePrinterModel.TSC_LP542Plus Then
        If MyText.Font = 0 Or MyText.Font = 6 Then
          If oldFont = 0 Or oldFont = 6 Then
            ' Setting the numeric controls fires their handlers with Loading False, so the values
            ' also reach MyText.
            nudStretchX.Value = oldValueX
            nudStretchY.Value = oldValueY
          Else
            nudStretchX.Value = 9
            nudStretchY.Value = 9
          End If
        Else
          nudStretchX.Value = 1
          nudStretchY.Value = 1
        End If
      End If
    End If
  End Sub


  Private Sub txtTesto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTesto.TextChanged
    If Not Loading Then
      If MyText.GetUppercase Then
        ' Replacing Text moves the caret, so its position is saved and put back. Loading stops the
        ' nested TextChanged from running again.
        Dim pos As Integer = txtTesto.SelectionStart
        Loading = True
        txtTesto.Text = txtTesto.Text.ToUpper
        txtTesto.SelectionStart = pos
        Loading = False
      End If
      MyText.Content = txtTesto.Text
    End If
  End Sub

  Private Sub nudStretchX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudStretchX.ValueChanged
    If Not Loading Then
      MyText.Stretch_X = nudStretchX.Value
    End If
  End Sub

  Private Sub nudStretchY_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudStretchY.ValueChanged
    If Not Loading Then
      MyText.Stretch_Y = nudStretchY.Value
    End If
  End Sub

  Private Sub sycbMacro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbMacro.KeyPress
    For i As Integer = 0 To cbMacro.Items.Count - 1
      ' Selects the first macro whose text, with "@[" removed, starts with the typed key, ignoring
      ' case; typing "d" matches "@[date..." as well as "date...".
      If CType(cbMacro.Items(i), Common.stMacro).ToString.Replace("@[", "").ToLower.StartsWith(e.KeyChar.ToString.ToLower) Then
        cbMacro.SelectedItem = cbMacro.Items(i)
        Exit For
      End If
    Next
  End Sub

  Private Sub chkMultiline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMultiline.CheckedChanged
    ' Visibility is updated even while loading, so the first display matches the Multiline value.
    lblMultilineWidth.Visible = chkMultiline.Checked
    nudMultilineWidth.Visible = chkMultiline.Checked
    lblInterlinea.Visible = chkMultiline.Checked
    nudInterlinea.Visible = chkMultiline.Checked
    If Not Loading Then
      MyText.Multiline = chkMultiline.Checked
    End If
  End Sub

  Private Sub nudMultilineWidth_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMultilineWidth.ValueChanged
    If Not Loading Then
      MyText.MultilineWidth = nudMultilineWidth.Value
    End If
  End Sub

  Private Sub nudInterlinea_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudInterlinea.ValueChanged
    If Not Loading Then
      MyText.MultilineInterline = nudInterlinea.Value
    End If
  End Sub

  Private Sub ULabelText_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    If Not LanguageInterface.ModuleLanguage.Languages Is Nothing Then
      If Not LanguageInterface.ModuleLanguage.Languages.SelectedLanguage Is Nothing Then
        LanguageInterface.ModuleLanguage.Languages.SelectedLanguage.CercaControlli(Me)
      End If
    End If
  End Sub

  Private Sub cmdAddMacro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddMacro.Click
    If cbMacro.SelectedItem Is Nothing Then Exit Sub
    ' The macro name is appended at the end of the text, not at the caret; the TextChanged handler
    ' then stores it in Content.
    txtTesto.Text += CType(cbMacro.SelectedItem, Common.stMacro).Name
  End Sub


  Private Sub cmdStruct_Click(sender As Object, e As EventArgs) Handles cmdStruct.Click
    Dim frmStructure As New FormBarcodeStructureNew(Common.Macros)
    frmStructure.Content = MyText.Content
    frmStructure.ContentStructure = MyText.ContentStructure
    ' The structure changes only reach MyText when the dialog returns OK. Setting the textbox to
    ' the preview text stores it as Content through TextChanged.
    If frmStructure.ShowDialog = Windows.Forms.DialogResult.OK Then
      MyText.ContentStructure = frmStructure.ContentStructure
      txtTesto.Text = frmStructure.lblBarcodePreview.Text
    End If
    ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
    frmStructure.Dispose()
  End Sub
End Class

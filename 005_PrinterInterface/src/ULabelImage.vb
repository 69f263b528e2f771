''' <summary>
''' Lets the user edit a LabelImage's position, image file and preloaded flag, and shows its height
''' and width read-only. The constructor that takes an image fills the macro list and then the
''' controls. Each control's change handler writes its value straight back to that image. The
''' Loading flag is raised while controls are filled in code, so those handlers ignore the changes
''' made by that filling. Macros can be appended to the file path text, whose TextChanged handler
''' then updates the image's file name.
''' </summary>
Public Class ULabelImage

	Dim MyImage As LabelImage = Nothing
	Dim Loading As Boolean = False

	Private Sub nudX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudX.ValueChanged
		If Not Loading Then
			MyImage.X = nudX.Value
		End If
	End Sub

	Private Sub nudY_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudY.ValueChanged
		If Not Loading Then
			MyImage.Y = nudY.Value
		End If
	End Sub

	Private Sub cmdSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSfoglia.Click
		If Not Loading Then
			Dim MyFd As New OpenFileDialog
			MyFd.Filter = "Immagine|*.bmp;*.png;*.jpg;*.jpeg"
			If MyFd.ShowDialog() = Windows.Forms.DialogResult.OK Then
				txtFile.Text = MyFd.FileName
			End If
			MyFd.Dispose()
			MyFd = Nothing
			' If the dialog is cancelled, the current text is written back unchanged.
			MyImage.FileName = txtFile.Text
		End If
	End Sub

	Public Sub New()

		' Chiamata richiesta dalla finestra di progettazione.
		InitializeComponent()

		' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

	End Sub

	Public Sub New(ByVal _Image As LabelImage)
		' Raised before InitializeComponent so change events fired while the designer code sets
		' initial values are ignored.
		Loading = True
		' Chiamata richiesta dalla finestra di progettazione.
		InitializeComponent()
		If Me.DesignMode Then Exit Sub

		' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
		MyImage = _Image
		CaricaMacro()
		CaricaDati()
		Loading = False
	End Sub

	Public Sub CaricaDati()
		' Sets and clears Loading itself, so it can be called alone to refresh the controls from
		' the image; it always leaves Loading False.
		Loading = True
		nudX.Value = MyImage.X
		nudY.Value = MyImage.Y
		lblHeight.Text = MyImage.Height
		lblWidth.Text = MyImage.Width
		txtFile.Text = MyImage.FileName
		chkPreLoaded.Checked = MyImage.PreLoaded
		Loading = False
	End Sub

    Private Sub CaricaMacro()
        Dim MyMacro = Common.Macros
        Dim MyMacroDefault As New Common.stMacro("", "", "")
        cbMacro.Items.Clear()
        ' An empty entry is listed ahead of every macro from Common.Macros.
        cbMacro.Items.Add(MyMacroDefault)

        For Each oMacro As Common.stMacro In MyMacro
            cbMacro.Items.Add(oMacro)
        Next
        cbMacro.AutoSizeDropDown()
    End Sub
	Private Sub sycbMacro_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbMacro.KeyPress
		For iCont As Integer = 0 To cbMacro.Items.Count - 1
			' Compares case-insensitively, with "@[" stripped, so typing "d" selects the first
			' item whose text starts with "d" or "@[d".
			If CType(cbMacro.Items(iCont), Common.stMacro).ToString.Replace("@[", "").ToLower.StartsWith(e.KeyChar.ToString.ToLower) Then
				cbMacro.SelectedItem = cbMacro.Items(iCont)
				Exit For
			End If
		Next
	End Sub

	Private Sub ULabelImage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		If LanguageInterface.ModuleLanguage.Languages IsNot Nothing Then LanguageInterface.ModuleLanguage.Languages.SelectedLanguage.CercaControlli(Me)
	End Sub

	Private Sub sychkPreLoaded_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPreLoaded.CheckedChanged
		If Not Loading Then
			MyImage.PreLoaded = chkPreLoaded.Checked
		End If
	End Sub

	Private Sub cmdAddMacro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddMacro.Click
		If cbMacro.SelectedItem Is Nothing Then Exit Sub
		' Appending fires txtFile_TextChanged, which copies the new path to the image; clearing
		' the selection readies the list for the next pick.
		txtFile.Text &= CType(cbMacro.SelectedItem, Common.stMacro).Name
		cbMacro.SelectedIndex = -1
	End Sub

	Private Sub txtFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFile.TextChanged
		If Not Loading Then
			MyImage.FileName = txtFile.Text
		End If
	End Sub
End Class

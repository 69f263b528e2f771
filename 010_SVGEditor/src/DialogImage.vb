' Lets the user choose an image for an ImageElement, either from a file or from a macro, and hands
' back an edited copy through SelectedImage. Each constructor fills the macro drop-down, and the
' element-taking one also preselects the macro matching the element. The _loading flag keeps the
' radio and combo handlers silent while the form is being filled. OK writes the URL (a file path,
' a base64 PNG or the macro value) and the macro name into the copy. Cancel sets the copy to
' Nothing.
Imports System.IO

Public Class DialogImage

    ''' <summary>
    ''' Stays True until a constructor has set up the controls, so that CheckedChanged and
    ''' SelectedIndexChanged raised by that setup do not overwrite _image.Macro.
    ''' </summary>
    Private _loading As Boolean = True
    Private _image As ImageElement = New ImageElement(String.Empty)

    Public ReadOnly Property SelectedImage As ImageElement
        Get
            Return _image
        End Get
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Initialize()

        _image = New ImageElement(String.Empty)
        _image.URL = String.Empty

        _loading = False

    End Sub

    Public Sub New(ByVal element As ImageElement)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Initialize()

        ' Edits go to a clone, so the caller's element is unchanged whether the dialog is
        ' confirmed or cancelled.
        _image = element.Clone()

        ' Cleared before the radio button and index are set below, so those assignments do run the
        ' handlers, which write the chosen macro name back into _image.
        _loading = False

        ' Matching ignores case and outer spaces: a stored macro " logo" selects a row whose Name
        ' is "LOGO".
        Dim name As String = _image.Macro.ToUpper().Trim()
        If name.Length > 0 Then
            rdbMacro.Checked = True
            For i As Integer = 0 To ddlMacro.Items.Count - 1
                Dim macroName As String = CType(ddlMacro.Items(i), DataRowView)("Name").ToString().ToUpper().Trim()
                If macroName = name Then
                    ddlMacro.SelectedIndex = i
                    Exit For
                End If
            Next
        Else
            rdbMacro.Checked = False
        End If

    End Sub


    ' Metodo di conveniena per l'inizializzazione del dialog
    Private Sub Initialize()

        ' Refresh language in form
        RefreshLanguage()

        LoadMacros()

    End Sub

    Private Sub RefreshLanguage()

        DictionaryLanguage.TranslateAll(Me)

    End Sub

    Private Sub LoadMacros()

        ddlMacro.Items.Clear()
        ' The bound rows are read back as DataRowView; Description is shown and Name is the
        ' SelectedValue the handlers look up.
        ddlMacro.DataSource = Macros.MacroManager.getMacrosAdvanced(True, True)
        ddlMacro.DisplayMember = "Description"
        ddlMacro.ValueMember = "Name"

        ' Preselects the first row so a macro is already chosen when the macro option is switched
        ' on.
        If ddlMacro.Items.Count > 0 Then
            ddlMacro.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Loads the file, shrinks it to fit EditorMaxImageSize with its aspect ratio kept, and returns
    ''' it as base64 PNG text, or an empty string if loading gives Nothing.
    ''' </summary>
    Public Shared Function getImage(ByVal file As String) As String
        Dim res As String = String.Empty

        ' GetTempFileName creates an empty file; the PNG goes to a name derived from it, and both
        ' are removed before returning.
        Dim tmpBase As String = Path.GetTempFileName()
        Dim tmpFile As String = tmpBase & "_SVGeditor_.png"
        Using img As Bitmap = ImageUtils.LoadImage(file)
            If img IsNot Nothing Then
                ' ridimensiona e salva come PNG
                Dim newSize As New Size(0, 0)
                If img.Width > Personalization.EditorMaxImageSize.Width OrElse img.Height > Personalization.EditorMaxImageSize.Height Then
                    Dim w As Decimal = CType(Personalization.EditorMaxImageSize.Width / img.Width, Decimal)
                    Dim h As Decimal = CType(Personalization.EditorMaxImageSize.Height / img.Height, Decimal)
                    ' The smaller ratio wins so both sides fit: with a 800x600 limit and a
                    ' 1600x900 image, w=0.5 and h≈0.67, giving 800x450.
                    Dim ratio As Decimal = Math.Min(w, h)
                    newSize = New Size(Convert.ToInt32(img.Width * ratio), Convert.ToInt32(img.Height * ratio))
                Else
                    newSize = New Size(img.Width, img.Height)
                End If
                Using bmp As New Bitmap(newSize.Width, newSize.Height)
                    Using grf As Graphics = Graphics.FromImage(bmp)
                        grf.DrawImage(img, 0, 0, bmp.Width, bmp.Height)
                    End Using
                    bmp.Save(tmpFile, Imaging.ImageFormat.Png)
                End Using
            End If
        End Using

        ' The PNG exists only when the image loaded and was saved.
        If IO.File.Exists(tmpFile) Then
            res = Base64Encoder.ConvertImageToBASE64(tmpFile)
            IO.File.Delete(tmpFile)
        End If
        IO.File.Delete(tmpBase)

        Return res
    End Function

    Private Sub DialogImage_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' When macro images are disabled, an element that used a macro is switched to file mode
        ' and the macro controls are hidden.
        If rdbMacro.Checked AndAlso Not Personalization.UseMacroImage Then
            rdbFile.Checked = True
        End If

        rdbMacro.Visible = Personalization.UseMacroImage
        ddlMacro.Visible = Personalization.UseMacroImage

    End Sub

    Private Sub chkMacro_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdbMacro.CheckedChanged, rdbFile.CheckedChanged

        If _loading Then
            Return
        End If

        Me.ddlMacro.Enabled = Me.rdbMacro.Checked

        If rdbMacro.Checked Then
            ' An unmatched selection clears the macro name instead of keeping the old one.
            Dim selectedMacro As Macros.Macro = Macros.MacroManager.SearchMacroCode(CType(ddlMacro.SelectedValue, String))
            If selectedMacro IsNot Nothing Then
                _image.Macro = selectedMacro.Name
            Else
                _image.Macro = String.Empty
            End If
        Else
            _image.Macro = String.Empty
        End If

    End Sub

    Private Sub ddlMacro_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ddlMacro.SelectedIndexChanged

        If _loading Then
            Return
        End If

        ' SelectedIndex is -1 when nothing is selected, so no lookup is made.
        If ddlMacro.SelectedIndex > -1 Then
            Dim selectedMacro As Macros.Macro = Macros.MacroManager.SearchMacro(CType(ddlMacro.SelectedValue, String))
            _image.Macro = selectedMacro.Name
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click

        If rdbFile.Checked Then
            ' images from file
            Dim filePath As String = lblFilePath.Text
            ' Returns without setting DialogResult, so the dialog stays open until a valid file is
            ' chosen.
            If Not IO.File.Exists(lblFilePath.Text) Then
                Return
            End If

            ' converti in base64 PNG
            _image.Macro = String.Empty

            ' Decides whether the image is embedded as base64 or linked by its path.
            If Personalization.ImageBASE64 Then
                _image.URL = getImage(filePath)
            Else
                _image.URL = filePath
            End If

        ElseIf rdbMacro.Checked Then
            ' images from macro
            Dim selectedMacro As Macros.Macro = Macros.MacroManager.SearchMacro(CType(ddlMacro.SelectedValue, String))
            _image.Macro = selectedMacro.Name
            _image.URL = selectedMacro.Value
        End If

        DialogResult = DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click

        ' A cancelled dialog therefore reports Nothing through SelectedImage.
        _image = Nothing
        DialogResult = DialogResult.Cancel

    End Sub

    Private Sub btnFileChooser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFileChooser.Click

        Using dlg As New OpenFileDialog
            dlg.Filter = "Images|*.png;*.bmp*;*.gif;*.jpg"
            dlg.Multiselect = False
            dlg.RestoreDirectory = True

            If dlg.ShowDialog() = DialogResult.OK Then
                lblFilePath.Text = dlg.FileName
                ' The previous preview bitmap is disposed only after the new one is shown,
                ' releasing its resources.
                Dim oldImage As Image = imgFilePreview.Image
                imgFilePreview.Image = ImageUtils.LoadImage(dlg.FileName)
                If oldImage IsNot Nothing Then
                    oldImage.Dispose()
                End If
            End If
        End Using

    End Sub
End Class

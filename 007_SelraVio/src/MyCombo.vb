' A ComboBox that keeps a requested height (MyHeight) apart from its native height and reaches
' that height by changing the font size that Common.GetSizeForCombo computes. It hooks the
' parent's SizeChanged event so that the requested height follows parent resizes when the control
' is docked Fill or anchored both top and bottom. While the list is open it parks the
' AutoCompleteMode and restores it after a selection made once the list is closed. In touch screen
' mode it holds back the native button-down and shows a FormComboBoxTouch dialog to pick the item
' instead.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Public Class MyCombo
    Inherits System.Windows.Forms.ComboBox


#Region "new property"
    Private PrevParentHeight As Integer
    Private MyHeight As Integer
    Private AutoChangingFont As Boolean
    Private PreviousAutoCompleteMode As System.Windows.Forms.AutoCompleteMode
    Private _autoUpdateSearch As Boolean
    Private HookedParent As Control

    Public Shadows Property Size() As System.Drawing.Size
        Get
            Return New Size(MyBase.Size.Width, MyHeight)
        End Get
        Set(ByVal Value As Size)
            ' Width goes straight to the base control, but height is only stored and turned into a
            ' font size. For example, Size(120,40) with MyHeight 21 sets the width to 120, sets
            ' MyHeight to 40 and refits the font; the native height then follows the new font.
            MyBase.Size = New Size(Value.Width, MyBase.Size.Height)
            If Value.Height <> MyHeight Then
                MyHeight = Value.Height
                SetHeight()
            End If
        End Set
    End Property
    Public Overloads Property Height() As Integer
        Get
            Return MyHeight
        End Get
        Set(ByVal value As Integer)
            ' Goes through Size, so Height changes take the same font-resizing path.
            Size = New Size(Width, value)
        End Set
    End Property
#End Region

    Public Property AutoUpdateSearch() As Boolean
        Get
            Return _autoUpdateSearch
        End Get
        Set(ByVal value As Boolean)
            _autoUpdateSearch = value
        End Set
    End Property
    Protected Overloads Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        MyBase.OnParentChanged(e)
        ' Unhooks the previous parent so that a control moved to another container no longer
        ' reacts to the old container's resizes.
        If HookedParent IsNot Nothing Then
            RemoveHandler HookedParent.SizeChanged, New EventHandler(AddressOf OnParentResize)
        End If
        HookedParent = Me.Parent
        If Me.Parent IsNot Nothing Then
            ' The parent's current height becomes the baseline for the deltas in OnParentResize.
            PrevParentHeight = Me.Parent.Height
            MyHeight = MyBase.Height
            AddHandler Me.Parent.SizeChanged, New EventHandler(AddressOf OnParentResize)
        End If
    End Sub
    Protected Overloads Overrides Sub OnDockChanged(ByVal e As System.EventArgs)
        MyBase.OnDockChanged(e)
        If Me.Parent IsNot Nothing AndAlso (Me.Dock = DockStyle.Fill Or Me.Dock = DockStyle.Left Or Me.Dock = DockStyle.Right) Then
            ' Docking to Fill, Left or Right stretches the control vertically, so it takes on the
            ' full parent height.
            Height = Me.Parent.Height
            PrevParentHeight = Me.Parent.Height
        End If
    End Sub

    Protected Sub OnParentResize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' And binds tighter than Or here, so this runs for Dock Fill, or for anchoring to both top
        ' and bottom.
        If Me.Parent IsNot Nothing AndAlso (Me.Dock = DockStyle.Fill Or (Me.Anchor And AnchorStyles.Top) <> 0 And (Me.Anchor And AnchorStyles.Bottom) <> 0) Then
            ' Applies only the change in parent height. For example, a parent growing from 200 to
            ' 260 takes a height of 25 to 85.
            Me.Height += (Me.Parent.Height - PrevParentHeight)
            PrevParentHeight = Me.Parent.Height
        End If
    End Sub

    Protected Overloads Overrides Sub OnFontChanged(ByVal e As System.EventArgs)
        MyBase.OnFontChanged(e)
        ' When the font is set from outside, the native height becomes the new requested height;
        ' SetHeight raises AutoChangingFont so that its own font changes keep MyHeight.
        If Not AutoChangingFont Then
            MyHeight = MyBase.Height
        End If
    End Sub
    Public Function RealHeight() As Integer
        ' Returns the native height, which can differ from the requested Height property.
        Return MyBase.Height
    End Function


    Private Sub SetHeight()
        Dim newFontSize As Single = 1.0F
        If MyHeight > 0 Then
            ' With no positive requested height, the font is set to 1 point.
            newFontSize = Common.GetSizeForCombo(Me, MyHeight)
        End If
        If newFontSize > 0.0F Then
            AutoChangingFont = True
            If newFontSize < 0 Then
                Me.Font = Me.Font
            Else
                ' Keeps the family and style and changes only the size.
                Me.Font = New System.Drawing.Font(Me.Font.FontFamily, newFontSize, Me.Font.Style, GraphicsUnit.Point)
            End If
            AutoChangingFont = False
        End If
    End Sub

    Protected Delegate Sub SizerLoadDoneDelegate()
    Public Sub SizerLoadDone()
        ' Marshals to the UI thread when called from another thread, then reapplies the requested
        ' height.
        If Me.InvokeRequired Then
            Dim d As New SizerLoadDoneDelegate(AddressOf SizerLoadDone)
            Me.Invoke(d)
        Else
            SetHeight()
        End If
    End Sub
    Public Function GetIsDesignMode() As Boolean
        Return Me.DesignMode
    End Function


    Public Sub New()
        PrevParentHeight = 0
        MyHeight = MyBase.Height
        AutoChangingFont = False
        PreviousAutoCompleteMode = AutoCompleteMode.None
        _autoUpdateSearch = False
        Common.GetSizeForCombo(Me, MyHeight)
    End Sub

    Protected Overloads Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            ' In touch mode the native button-down is not passed on, so the native list never
            ' opens and the touch dialog is shown through SimulateClick.
            Case 513 'WM_LBUTTONDOWN
                If Common.TouchScreenMode Then
                    SimulateClick()
                    Exit Sub
                Else
                    MyBase.WndProc(m)
                    Exit Sub
                End If
        End Select
        MyBase.WndProc(m)
    End Sub

    Protected Overrides Sub OnDropDown(ByVal e As EventArgs)
        MyBase.OnDropDown(e)
        ' Saves a real mode only, so opening the list again does not overwrite the saved mode with
        ' None.
        If AutoCompleteMode <> AutoCompleteMode.None Then
            PreviousAutoCompleteMode = AutoCompleteMode
        End If
        AutoCompleteMode = AutoCompleteMode.None
    End Sub
    Public Sub SimulateClick()
        MyCombo_MouseDown(Me, New MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    Private Sub MyCombo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If Common.TouchScreenMode Then
            If Items.Count > 0 Then
                ' Shows the dialog only when there are items; a negative dialog index leaves the
                ' selection as it was.
                Using comboForm As New FormComboBoxTouch(Me)
                    comboForm.ShowDialog()
                    If comboForm.SelectedIndex >= 0 Then
                        SelectedIndex = comboForm.SelectedIndex
                    End If
                End Using
            End If
        End If

    End Sub

    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
        MyBase.OnSelectedIndexChanged(e)
        ' Restores the saved mode only once the list is closed, then clears it so the restore
        ' happens once.
        If Not DroppedDown And (PreviousAutoCompleteMode <> AutoCompleteMode.None) Then
            AutoCompleteMode = PreviousAutoCompleteMode
            PreviousAutoCompleteMode = AutoCompleteMode.None
        End If
    End Sub
End Class

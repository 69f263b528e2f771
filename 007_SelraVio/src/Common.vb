' Finds, for a font family and style, the point size that gives a combo box a wanted pixel height,
' caching one measured table per font, next to module-wide helpers for touch input, decimal
' separators and control positions. GetSizeForCombo looks up a cComboSizer through GetComboSizer;
' when none exists it builds one, either directly in design mode or through AsincLoadSizer, which
' also calls the control's SizerLoadDone. A table is built by resizing a real combo on a
' FormLoadComboSize window, on the caller's thread. IsDesignMode is shared state that
' GetSizeForCombo sets before any table is built, because table building reads it.
Imports System.Windows.Forms

Public Module Common

    ''' <summary>
    ''' Each size table holds one entry per pixel height from 1 to this cap, and larger requested
    ''' heights are clamped to it.
    ''' </summary>
    Friend Const MAX_COMBOHEIGHT As Integer = 300
    Friend Const MIN_COMBOHEIGHT As Integer = 20
    Friend Const MAX_COMBOWIDTH As Integer = Int32.MaxValue
    Friend Const MIN_COMBOWIDTH As Integer = 22

    Private IsDesignMode As Boolean = False
    Private SyControls As New List(Of Windows.Forms.Control)

#Region "ComboHelper"
    ''' <summary>
    ''' Lets concurrent requests for one family and style share a single table build; Done marks
    ''' that build as finished.
    ''' </summary>
    Private Class stPendingComboSizer
        Public FontFamily As String
        Public FontStyle As System.Drawing.FontStyle
        Public Done As Boolean
    End Class

    ''' <summary>
    ''' Values(h - 1) holds the point size that gives a combo of pixel height h in this family and
    ''' style.
    ''' </summary>
    Private Class cComboSizer
        Public FontFamily As String
        Public FontStyle As System.Drawing.FontStyle
        Public Values() As Single
        Public Sub New(ByVal _Family As String, _
                       ByVal _Style As System.Drawing.FontStyle)
            Me.FontFamily = _Family
            Me.FontStyle = _Style
            CaricaValori()
        End Sub

        Private Sub CaricaValori()

            ReDim Preserve Values(MAX_COMBOHEIGHT - 1)

            Dim myForm As New FormLoadComboSize
            If IsDesignMode Then
                myForm.ToHide = False
            Else
                myForm.ToHide = True
            End If
            myForm.Show()
            myForm.Refresh()
            Dim iVal As Single = 1
            Dim iLast As Integer = 0
            Dim usedFont As System.Drawing.Font = Nothing
            ' Steps the font by whole points from 1 and records each height reached; when several
            ' sizes give the same height the largest one wins, and heights above the cap are not
            ' stored.
            Do While iLast < MAX_COMBOHEIGHT
                Dim oldFont As System.Drawing.Font = usedFont
                usedFont = New System.Drawing.Font(FontFamily, iVal, FontStyle, GraphicsUnit.Point)
                myForm.Combo.Font = usedFont
                ' The old font is disposed only after the combo holds the new one, so the control
                ' never refers to a disposed font.
                If oldFont IsNot Nothing Then oldFont.Dispose()
                If myForm.Combo.Height <= MAX_COMBOHEIGHT Then
                    Values(myForm.Combo.Height - 1) = iVal
                End If
                iLast = myForm.Combo.Height
                iVal = iVal + 1
            Loop

            ' Slots below the first measured height are set to 1 point; if height 1 itself was
            ' measured, minPoint stays 0 and the gap filling below is skipped.
            Dim minPoint As Integer = 0
            For npoint = 0 To (Values.Length - 1)
                If Values(npoint) > 0 Then
                    minPoint = npoint
                    Exit For
                Else
                    Values(npoint) = 1
                End If
            Next
            If minPoint > 0 Then
                For nImpost = minPoint To Values.Length - 1
                    ' A height skipped by whole-point steps is bisected between the previous slot
                    ' and the next measured one, or previous + 1 if none follows; if 8 pt gives 20
                    ' px and 9 pt gives 23 px, height 21 tries 8.5, then 8.25 or 8.75.
                    If Values(nImpost) = 0 Then
                        Dim fFromValue As Single = Values(nImpost - 1)
                        Dim fToValue As Single = 0
                        If nImpost < Values.Length - 1 Then
                            For npost = nImpost + 1 To Values.Length - 1
                                If Values(npost) > 0 Then
                                    fToValue = Values(npost)
                                    Exit For
                                End If
                            Next
                        End If
                        If fToValue = 0 Then
                            fToValue = fFromValue + 1
                        End If
                        ' At most five halvings; a size is stored only on an exact height match,
                        ' otherwise the slot copies its predecessor just below.
                        For n = 0 To 4
                            Dim newSize As Single = (fFromValue + fToValue) / 2
                            Dim prevFont As System.Drawing.Font = usedFont
                            usedFont = New System.Drawing.Font(FontFamily, newSize, FontStyle, GraphicsUnit.Point)
                            myForm.Combo.Font = usedFont
                            If prevFont IsNot Nothing Then prevFont.Dispose()
                            If myForm.Combo.Height = nImpost + 1 Then
                                Values(nImpost) = newSize
                                Exit For
                            Else
                                If myForm.Combo.Height < nImpost + 1 Then
                                    fFromValue = newSize
                                Else
                                    fToValue = newSize
                                End If
                            End If
                        Next
                        If Values(nImpost) = 0 Then
                            Values(nImpost) = Values(nImpost - 1)
                        End If
                    End If
                Next
            End If
            myForm.Dispose()
            myForm = Nothing
            If usedFont IsNot Nothing Then usedFont.Dispose()
        End Sub
    End Class


    Private ComboSizers As New System.Collections.Generic.List(Of cComboSizer)
    Private ComboPendingLoads As New System.Collections.Generic.List(Of stPendingComboSizer)

    ''' <summary>
    ''' Linear search under the ComboSizers lock; Nothing means no table has been built for that
    ''' family and style yet.
    ''' </summary>
    Private Function GetComboSizer(ByVal _Family As String, _
                                   ByVal _Style As System.Drawing.FontStyle) As cComboSizer
        Dim Impl As cComboSizer = Nothing
        SyncLock ComboSizers
            For Each cs As cComboSizer In ComboSizers
                If cs.FontFamily = _Family And cs.FontStyle = _Style Then
                    Impl = cs
                    Exit For
                End If
            Next
        End SyncLock
        Return Impl
    End Function

    ''' <summary>
    ''' Returns the stored point size, or -1 when no table was cached at call time; a height of 400
    ''' is clamped and reads Values(299), and _Height must be at least 1 because there is no slot
    ''' below that.
    ''' </summary>
    Friend Function GetSizeForCombo(ByVal ctl As MyCombo, _
                                    ByVal _Height As Integer) As Single
        IsDesignMode = ctl.GetIsDesignMode
        If _Height > MAX_COMBOHEIGHT Then _Height = MAX_COMBOHEIGHT
        Dim iRet As Single
        Dim mySizer As cComboSizer
        mySizer = GetComboSizer(ctl.Font.FontFamily.Name, ctl.Font.Style)
        If ctl.GetIsDesignMode AndAlso mySizer Is Nothing Then
            mySizer = New cComboSizer(ctl.Font.FontFamily.Name, ctl.Font.Style)
            SyncLock ComboSizers
                ComboSizers.Add(mySizer)
            End SyncLock
        End If
        ' Outside design mode the table is built through AsincLoadSizer, which then calls
        ' ctl.SizerLoadDone; this call still returns -1.
        If mySizer Is Nothing Then
            Dim myP As New System.Threading.ParameterizedThreadStart(AddressOf AsincLoadSizer)
            ' The table is built on the calling thread: under Mono, libgdiplus measuring on a pool
            ' thread while the UI thread draws corrupts its heap and ends the process.
            myP.Invoke(ctl)
            iRet = -1
        Else
            iRet = mySizer.Values(_Height - 1)
        End If
        Return iRet
    End Function

    ''' <summary>
    ''' The first caller for a family and style registers a pending entry, builds and caches the
    ''' table inside the ComboPendingLoads lock, then sets Done; a caller that finds an existing
    ''' entry waits for Done. Locks nest ComboPendingLoads then ComboSizers, and no method here
    ''' takes them in the other order.
    ''' </summary>
    Private Sub AsincLoadSizer(ByVal par As Object)
        Dim ctl As MyCombo = par
        Dim mySizer As stPendingComboSizer = Nothing
        SyncLock ComboPendingLoads
            For Each s As stPendingComboSizer In ComboPendingLoads
                If s.FontFamily = ctl.Font.FontFamily.Name And s.FontStyle = ctl.Font.Style Then
                    mySizer = s
                    Exit For
                End If
            Next
            If mySizer Is Nothing Then
                mySizer = New stPendingComboSizer
                mySizer.FontFamily = ctl.Font.FontFamily.Name
                mySizer.FontStyle = ctl.Font.Style
                ComboPendingLoads.Add(mySizer)
                Dim myS As New cComboSizer(ctl.Font.FontFamily.Name, ctl.Font.Style)
                SyncLock ComboSizers
                    ComboSizers.Add(myS)
                End SyncLock
                mySizer.Done = True
            Else
                Do While Not mySizer.Done
                    Threading.Thread.Sleep(1)
                Loop
            End If
        End SyncLock
        ctl.SizerLoadDone()
    End Sub

#End Region


#Region "Common"


    Private m_TouchScreenMode As Boolean = False
    Public Property TouchScreenMode As Boolean
        Get
            Return m_TouchScreenMode
        End Get
        Set(ByVal value As Boolean)
            If value <> m_TouchScreenMode Then
                m_TouchScreenMode = value
            End If
        End Set
    End Property

    Private m_KeyboardLayout As enKeyboardLayout = enKeyboardLayout.Querty
    Public Property KeyboardLayout As enKeyboardLayout
        Get
            Return m_KeyboardLayout
        End Get
        Set(ByVal value As enKeyboardLayout)
            m_KeyboardLayout = value
        End Set
    End Property



    Friend Function DecimalSeparator() As Char
        Return Convert.ToChar(System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
    End Function

    ''' <summary>
    ''' Turns both commas and dots into the culture's decimal separator, so "3.5" and "3,5" give the
    ''' same text, but "1.234,5" becomes "1,234,5" under a comma culture; input should carry one
    ''' such mark at most.
    ''' </summary>
    Friend Function DecimalString(ByVal Str As String) As String
        Dim myDec As Char = DecimalSeparator()
        Str = Str.Replace(",", myDec).Replace(".", myDec)
        Return Str
    End Function

    Friend Sub AddTouchScreenManagedControl(ByVal ctl As Windows.Forms.Control)
        If SyControls.Contains(ctl) = False Then SyControls.Add(ctl)
    End Sub

    Friend Sub RemoveTouchScreenManagedControl(ByVal ctl As Windows.Forms.Control)
        If SyControls.Contains(ctl) Then SyControls.Remove(ctl)
    End Sub

    ''' <summary>
    ''' Sums Location up the parent chain, stopping below the first Form, so the form's own position
    ''' is left out; a button at (5, 5) in a panel at (10, 20) gives (15, 25).
    ''' </summary>
    Friend Function GetAbsoluteLocationOnForm(ByVal ctl As Windows.Forms.Control) As System.Drawing.Point
        Dim ptRet As System.Drawing.Point = ctl.Location
        Dim myPar As Control = ctl.Parent
        If myPar IsNot Nothing Then
            If TypeOf (myPar) Is Form = False Then
                Dim myPRet As Drawing.Point = GetAbsoluteLocationOnForm(myPar)
                ptRet.X = ptRet.X + myPRet.X
                ptRet.Y = ptRet.Y + myPRet.Y
            End If
        End If
        Return ptRet
    End Function

    ''' <summary>
    ''' Picks a dialog by sender: a time picker for a Time-type SYMaskedTextBox, a number picker for
    ''' an integer SYTextBox, and FormKeyboard for everything else, other masked boxes included; a
    ''' sender hosted on a FormKeyboard gets nothing.
    ''' </summary>
    Public Sub ManageKeyboard(ByRef sender As Object, ByRef parent As Object)
        Dim mK As Object = sender
        If Not TypeOf mK.parent Is FormKeyboard Then
            If TypeOf (sender) Is SYMaskedTextBox Then
                Dim fr As SYMaskedTextBox = sender
                If fr.ContentType = SYMaskedTextBox.enContentType.Time Then
                    Dim myF As New FormTimePicker
                    myF.Time = fr.Text
                    If myF.ShowDialog() = DialogResult.OK Then
                        fr.Text = myF.Time
                    End If
                    myF.Dispose()
                    myF = Nothing
                    Exit Sub
                End If
            ElseIf TypeOf (sender) Is SYTextBox AndAlso CType(sender, SYTextBox).ContentType = SYTextBox.enContentType.IntegerNumbers Then
                Dim myF As New FormSelectNumber
                If CType(sender, SYTextBox).Text <> "" Then
                    ' CInt throws when the box holds text that is not a number; empty text starts
                    ' the picker at 0 instead.
                    myF.Value = CInt(CType(sender, SYTextBox).Text)
                Else
                    myF.Value = 0
                End If
                If myF.ShowDialog() = DialogResult.OK Then
                    CType(sender, SYTextBox).Text = myF.Value.ToString
                End If

                myF.Dispose()
                myF = Nothing
                Exit Sub
            End If

            Dim mFK As FormKeyboard
            mFK = New FormKeyboard(CType(sender, Windows.Forms.Control))
            mFK.TopMost = True
            mFK.ShowDialog()
            mFK.Dispose()
            ' Once the keyboard closes, sender is re-added to parent's Controls and brought in
            ' front of its siblings.
            If parent IsNot Nothing Then
                parent.Controls.Add(sender)
                CType(sender, Control).BringToFront()
            End If
        End If
    End Sub

    Public Enum enKeyboardLayout As Byte
        Querty = 0
        Azerty = 1
    End Enum

#End Region

End Module

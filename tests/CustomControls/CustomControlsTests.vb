Imports CustomControls
Imports Xunit

Public Class CustomControlsTests

    Private Shared Sub Press(calc As UcCalculator, ParamArray keys As String())
        For Each k As String In keys
            Find(Of ButtonCorner)(calc, k).PerformClick()
        Next
    End Sub

    <Fact>
    Public Sub Calculator_ChainsOperationsAndShowsErrors()
        Using form As New Form(), calc As New UcCalculator()
            form.Controls.Add(calc)
            form.Show()
            Dim display As Label = Find(Of Label)(calc, "lblDisplay")
            Press(calc, "btn1", "btn2", "btnPlus", "btn3", "btnResult")
            Assert.Equal(15D, Decimal.Parse(display.Text))
            Press(calc, "btnPlus", "btn4", "btnResult")
            Assert.Equal(19D, Decimal.Parse(display.Text))
            Press(calc, "btnMoltiplicator", "btn2", "btnMinus", "btn8", "btnResult")
            Assert.Equal(30D, Decimal.Parse(display.Text))
            Press(calc, "btnCancel", "btn5", "btnDivision", "btn0", "btnResult")
            Assert.True(Find(Of Label)(calc, "lblErrorLed").Visible)
            Press(calc, "btnCancel", "btn5", "btnResult", "btnPlus", "btn2", "btnResult")
            Assert.Equal(7D, Decimal.Parse(display.Text))
        End Using
    End Sub

    <Fact>
    Public Sub Password_IsMaskedUntilTheEyeIsHeld()
        Using pwd As New UcPassword()
            pwd.Text = "1234"
            Dim box As TextBox = Find(Of TextBox)(pwd, "txtPassword")
            Dim eye As PictureBox = Find(Of PictureBox)(pwd, "imgShow")
            Assert.Equal("1234", box.Text)
            Assert.Equal("●"c, box.PasswordChar)
            Raise(eye, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            Assert.Equal(ChrW(0), box.PasswordChar)
            Raise(eye, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            Assert.Equal("●"c, box.PasswordChar)
        End Using
    End Sub

    <Fact>
    Public Sub ToggleAndRadios_KeepOneChoice()
        Using panel As New Panel(), toggle As New Toggle With {.Size = New Size(100, 30)}
            Dim changes As Integer = 0
            AddHandler toggle.CheckedChanged, Sub(t) changes += 1
            MouseUp(toggle, 80, 15)
            Assert.True(toggle.Checked)
            MouseUp(toggle, 80, 15)
            MouseUp(toggle, 10, 15)
            Assert.False(toggle.Checked)
            Assert.Equal(2, changes)

            Dim radios As RadioOptimized() = Enumerable.Range(0, 3).Select(Function(i) New RadioOptimized With {.Size = New Size(100, 24)}).ToArray()
            Dim other As New RadioOptimized With {.RadioGroup = "Other", .Checked = True}
            panel.Controls.AddRange(radios)
            panel.Controls.Add(other)
            MouseUp(radios(1), 5, 5)
            Assert.Equal({False, True, False}, radios.Select(Function(r) r.Checked).ToArray())
            radios(2).Checked = True
            Assert.Equal({False, False, True}, radios.Select(Function(r) r.Checked).ToArray())
            Assert.True(other.Checked)
        End Using
        ' A new window handle (a style change, a new parent) keeps the images the radio paints.
        Using form As New Form(), radio As New RadioOptimized With {.Size = New Size(100, 24)}
            form.Controls.Add(radio)
            form.Show()
            GetType(Control).GetMethod("RecreateHandle", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(radio, Nothing)
            Simulate.Paint(radio)
        End Using
        ' A clone of a shown checkbox is a control of its own, with no shared handle or parent.
        Using form As New Form(), box As New CheckboxOptimized With {.Size = New Size(100, 24), .Text = "A", .Checked = True}
            form.Controls.Add(box)
            form.Show()
            Using copy As CheckboxOptimized = box.Clone()
                Assert.Null(copy.Parent)
                Assert.True(copy.Checked)
                form.Controls.Add(copy)
                Assert.NotEqual(box.Handle, copy.Handle)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub IPBox_TakesAndReturnsAnAddress()
        Using form As New Form(), ip As New TTextboxIP()
            form.Controls.Add(ip)
            form.Show()
            ip.IP = "192.168.001.300"
            Assert.Equal("192.168.1.0", ip.IP)
            ip.IP = "10.1"
            Assert.Equal("10.1.0.0", ip.IP)
        End Using
    End Sub

    <Fact>
    Public Sub ProgressBars_FollowValueAndIndeterminateState()
        Using form As New Form(), ring As New CircularProgressbar With {.IndeterminateState = True}, bar As New SelraVio.FlatProgressBar With {.Size = New Size(100, 10), .BorderWidth = 0, .ColorProgress = Color.Red}
            ring.Maximum = 200
            ring.Value = 50
            Assert.Equal(25D, ring.Percent)
            form.Controls.Add(ring)
            form.Controls.Add(bar)
            form.Show()
            Dim angle As Reflection.FieldInfo = GetType(CircularProgressbar).GetField("_indeterminateAngle", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Threading.Thread.Sleep(200)
            ring.IndeterminateState = False
            Threading.Thread.Sleep(100)
            Dim stopped As Object = angle.GetValue(ring)
            Threading.Thread.Sleep(300)
            Assert.Equal(stopped, angle.GetValue(ring))

            Dim maximums As Integer = 0
            AddHandler bar.OnMaximum, Sub(s) maximums += 1
            bar.Value = 100
            Simulate.Paint(bar)
            Simulate.Paint(bar)
            Assert.Equal(1, maximums)
            bar.Value = 25
            Dim drawn As Bitmap = Simulate.Paint(bar)
            Assert.Equal(Color.Red.ToArgb(), drawn.GetPixel(10, 5).ToArgb())
            Assert.NotEqual(Color.Red.ToArgb(), drawn.GetPixel(60, 5).ToArgb())
            bar.IndeterminateState = True
            Dim first As Bitmap = Simulate.Paint(bar)
            Dim until As Date = Now.AddSeconds(1)
            While Now < until
                Application.DoEvents()
            End While
            Dim later As Bitmap = Simulate.Paint(bar)
            Dim firstRed As Integer() = Enumerable.Range(0, 100).Where(Function(x) first.GetPixel(x, 5).ToArgb() = Color.Red.ToArgb()).ToArray()
            Dim laterRed As Integer() = Enumerable.Range(0, 100).Where(Function(x) later.GetPixel(x, 5).ToArgb() = Color.Red.ToArgb()).ToArray()
            Assert.Equal(25, firstRed.Length)
            Assert.Equal(25, laterRed.Length)
            Assert.NotEqual(firstRed(0), laterRed(0))
        End Using
    End Sub

    <Fact>
    Public Sub AdvancedTextbox_FiltersKeysAndOpensThePickerInTouchMode()
        Dim separator As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Using whole As New AdvancedTextbox With {.InputType = AdvancedTextbox.eInputType.Number_Integer},
              dec As New AdvancedTextbox With {.InputType = AdvancedTextbox.eInputType.Number_Decimals, .Decimals = 2},
              text As New AdvancedTextbox()
            Type(whole, "-1a2" & separator & "-3")
            Assert.Equal("-123", whole.Text)
            Type(dec, "7" & separator & "1" & separator & "234")
            Assert.Equal("7" & separator & "12", dec.Text)
            Type(text, "a-1" & separator)
            Assert.Equal("a-1" & separator, text.Text)
        End Using
        Using demo As New FormDemo()
            demo.Show()
            Find(Of CheckBox)(demo, "chkTouch2").Checked = True
            WhenOpen(Of SelraVio.FormSelectNumber)(Sub(f)
                                                       f.Value = 7
                                                       Find(Of SelraVio.SYButton)(f, "btnOK").PerformClick()
                                                   End Sub)
            Dim box As AdvancedTextbox = Find(Of AdvancedTextbox)(demo, "AdvancedTextbox2")
            Raise(box, "OnClick", EventArgs.Empty)
            Assert.Equal("7", box.Text)
        End Using
    End Sub

End Class

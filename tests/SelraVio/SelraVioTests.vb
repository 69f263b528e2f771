Imports System.IO
Imports SelraVio
Imports Xunit

Public Class SelraVioTests

    Private Class TouchedNumeric
        Inherits SYNumericUpDown
        Public Sub Touch()
            OnClick(EventArgs.Empty)
        End Sub
    End Class

    Private Class TouchedMasked
        Inherits SYMaskedTextBox
        Public Sub Touch()
            OnMouseClick(New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End Sub
    End Class

    Private Shared Function Key(keyboard As Control, text As String) As SYButton
        For Each pnl As Control In keyboard.Controls
            For Each btn As Control In pnl.Controls
                If btn.Text = text Then Return DirectCast(btn, SYButton)
            Next
        Next
        Throw New InvalidOperationException("no key " & text)
    End Function

    <Fact>
    Public Sub Keyboard_TypesIntoItsTextBox()
        Using form As New Form(), box As New SYUCTastieraMultilinea() With {.Dock = DockStyle.Fill}
            form.Controls.Add(box)
            form.Show()
            Application.DoEvents()
            Dim keys As UcTastiera = box.Tastiera
            For Each k As String In {"c", "i", "a", "o", "1"}
                Key(keys, k).PerformClick()
            Next
            Key(keys, "Canc").PerformClick()
            Key(keys, "maiusc").PerformClick()
            Key(keys, "A").PerformClick()
            Key(keys, "Invio").PerformClick()
            Key(keys, ";").PerformClick()
            Key(keys, "&?!").PerformClick()
            Key(keys, "@").PerformClick()
            Assert.Equal("ciaoA" & vbCrLf & ";@", box.CasellaDiTesto.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TextBox_ContentTypesFilterTheKeys()
        Using whole As New SYTextBox With {.ContentType = SYTextBox.enContentType.IntegerNumbers},
              dec As New SYTextBox With {.ContentType = SYTextBox.enContentType.DecimalNumbers},
              text As New SYTextBox With {.ContentType = SYTextBox.enContentType.Text}
            Type(whole, "-12.,a-3")
            Assert.Equal("-123", whole.Text)
            Type(dec, "4,5.6x")
            Assert.Equal("4" & Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator & "56", dec.Text)
            Type(text, "a-1.b")
            Assert.Equal("a-1.b", text.Text)
            Assert.Equal("'it''s'", New SYTextBox With {.Text = "it's"}.QueryValue)
        End Using
        ' A row whose quantity box was emptied reads 0.
        Using item As New UCListItem()
            item.Abilitato = True
            Find(Of TextBox)(item, "txtQta").Text = ""
            Assert.Equal(0, item.Qta)
        End Using
    End Sub

    <Fact>
    Public Sub Pickers_ReturnTheChosenValueInTouchMode()
        Common.TouchScreenMode = True
        Try
            Using form As New Form(), number As New TouchedNumeric With {.Maximum = 999}, time As New TouchedMasked With {.ContentType = SYMaskedTextBox.enContentType.Time}
                form.Controls.Add(number)
                form.Controls.Add(time)
                form.Show()
                WhenOpen(Of FormSelectNumber)(Sub(f)
                                                  f.Value = 42
                                                  Find(Of SYButton)(f, "btnOK").PerformClick()
                                              End Sub)
                number.Touch()
                Assert.Equal(42D, number.Value)
                WhenOpen(Of FormTimePicker)(Sub(f)
                                                f.Time = "14:30"
                                                Find(Of Button)(f, "btnok").PerformClick()
                                            End Sub)
                time.Touch()
                Assert.Equal("14:30", time.Text)
            End Using
        Finally
            Common.TouchScreenMode = False
        End Try
    End Sub

    <Fact>
    Public Sub Combo_MeetsItsRequestedHeightThroughItsFont()
        Using form As New Form(), combo As New MyCombo()
            form.Controls.Add(combo)
            form.Show()
            combo.Height = 40
            Assert.Equal(40, combo.RealHeight())
        End Using
    End Sub

    <Fact>
    Public Sub Forms_ShowTheSelectedLanguage()
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, "[Italiano]" & vbCrLf & "STD002=Conferma" & vbCrLf & "[English]" & vbCrLf & "STD002=Confirm" & vbCrLf & "STD005 = Choose a folder" & vbCrLf)
        Try
            LanguageInterface.ModuleLanguage.InitializeLanguages(file, 2)
            Using picker As New FormSelectNumber()
                Assert.Equal("Confirm", Find(Of SYButton)(picker, "btnOK").Text)
                Assert.Equal("Annulla", Find(Of SYButton)(picker, "btnCancel").Text)
            End Using
            Using folders As New FormFolderDialog()
                Dim cancel As String = Find(Of Control)(folders, "btnCancel").Text
                LanguageInterface.ModuleLanguage.Languages.SelectedLanguage.CercaControlli(folders)
                Assert.Equal("Choose a folder", Find(Of Control)(folders, "lblTitolo").Text)
                Assert.Equal("Confirm", Find(Of Control)(folders, "btnOk").Text)
                Assert.Equal(cancel, Find(Of Control)(folders, "btnCancel").Text)
            End Using
        Finally
            LanguageInterface.ModuleLanguage.Languages = Nothing
            IO.File.Delete(file)
        End Try
    End Sub

End Class

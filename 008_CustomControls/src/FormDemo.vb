''' <summary>
''' Connects the demo form's inputs to custom controls. Each touch checkbox toggles touch mode on
''' its own textbox. The trackbar sets the circular progress bar's maximum, value and captions, and
''' the circular bar's ValueChanged event copies those numbers onto the flat bar. One checkbox
''' switches both bars into or out of indeterminate state, and the circular bar's StateChanged event
''' swaps its top title to match.
''' </summary>
Public Class FormDemo

    Private Sub chkTouch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTouch1.CheckedChanged
        AdvancedTextbox1.TouchMode = chkTouch1.Checked
    End Sub
    Private Sub chkTouch2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTouch2.CheckedChanged
        AdvancedTextbox2.TouchMode = chkTouch2.Checked
    End Sub
    Private Sub chkTouch3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTouch3.CheckedChanged
        AdvancedTextbox3.TouchMode = chkTouch3.Checked
    End Sub

    Private Sub TrackBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged
        ' Maximum is copied before Value on every move, so the value is always applied against the
        ' trackbar's current range.
        CircularProgressbar1.Maximum = TrackBar1.Maximum
        CircularProgressbar1.Value = TrackBar1.Value
        ' Two decimals are kept, so a percent of 45.5 shows as "45.50%".
        CircularProgressbar1.Text = CircularProgressbar1.Percent.ToString("0.00") & "%"
        ' Shows the raw counts, for example "30/200".
        CircularProgressbar1.TextSubtitle = String.Format("{0}/{1}", CircularProgressbar1.Value, CircularProgressbar1.Maximum)
    End Sub
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        CircularProgressbar1.IndeterminateState = CheckBox1.Checked
        FlatProgressBar1.IndeterminateState = CheckBox1.Checked
    End Sub
    ''' <summary>
    ''' Keeps the flat bar mirroring the circular bar's maximum and value whenever the circular bar
    ''' reports a change.
    ''' </summary>
    Private Sub CircularProgressbar1_ValueChanged(ByVal sender As CircularProgressbar) Handles CircularProgressbar1.ValueChanged
        FlatProgressBar1.MaximumValue = sender.Maximum
        FlatProgressBar1.Value = sender.Value
    End Sub
    Private Sub CircularProgressbar1_StateChanged(ByVal sender As CircularProgressbar) Handles CircularProgressbar1.StateChanged
        If sender.IndeterminateState = True Then
            sender.TextToptitle = "Indeterminate State"
        Else
            sender.TextToptitle = "DEMO"
        End If
    End Sub
End Class

''' <summary>
''' The jobs on the settings tabs that need no reader.
''' </summary>
Public Class SettingsTests

    ''' <summary>
    ''' Clicking a checked emulation again still refills its defaults.
    ''' </summary>
    <Fact>
    Sub EmulationFillsItsDefaultsAlsoWhenClickedWhileChecked()
        Dim f = StartForm1()

        f.OPOS.PerformClick()
        Assert.Equal("^Q^R^S^T", f.MSRDataPreamble.Text)
        Assert.Equal("^[", f.TrackSeparator.Text)
        f.MSRDataPreamble.Text = "x"
        ' Index 9 is set so that the second OPOS click is seen resetting the delay to 3.
        f.Delay.SelectedIndex = 9
        f.OPOS.PerformClick()
        Assert.Equal("^Q^R^S^T", f.MSRDataPreamble.Text)
        Assert.Equal(3, f.Delay.SelectedIndex)

        f.Normal.PerformClick()
        Assert.Equal("", f.MSRDataPreamble.Text)
        Assert.Equal("^M", f.EndofDataTerminator.Text)
        f.TrackSeparator.Text = "x"
        ' Normal is expected to recheck Track1 as well as reset the text.
        f.Track1.Checked = False
        f.Normal.PerformClick()
        Assert.Equal("", f.TrackSeparator.Text)
        Assert.True(f.Track1.Checked)
        Assert.Equal("||||||`", f.iButtonLiftOff.Text)
    End Sub

    <Fact>
    Sub ClearAdvancedDataEmptiesTheThirteenFields()
        Dim f = StartForm1()
        f.TabControl1.SelectedIndex = 1

        f.btnClearAll.PerformClick()

        ' The text boxes are collected from each group inside GroupBox9. Thirteen is the same
        ' count as Form2's fields array.
        Dim fields = f.GroupBox9.Controls.Cast(Of Control).SelectMany(Function(g) g.Controls.OfType(Of TextBox)).ToList()
        Assert.Equal(13, fields.Count)
        Assert.All(fields, Sub(t) Assert.Equal("", t.Text))
    End Sub

    <Fact>
    Sub OKAndEscapeOnTheAdvancedButtonsReturnToBasicSettings()
        Dim f = StartForm1()
        f.TabControl1.SelectedIndex = 1
        f.btnOK.PerformClick()
        Assert.Equal(0, f.TabControl1.SelectedIndex)

        ' OnKeyPress is protected, so it is invoked through reflection to deliver a key press
        ' without focus. Chr(27) is Escape.
        Dim onKeyPress = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each b In f.GroupBox9.Controls.Cast(Of Control).SelectMany(Function(g) g.Controls.OfType(Of Button)).Concat({f.btnOK})
            ' Returning to tab 1 before each button keeps one button's pass from carrying over to
            ' the next. b.Name names the failing button.
            f.TabControl1.SelectedIndex = 1
            onKeyPress.Invoke(b, {New KeyPressEventArgs(Chr(27))})
            Assert.True(f.TabControl1.SelectedIndex = 0, b.Name)
        Next
    End Sub

    <Fact>
    Sub FirmwareTabHidesTheLoadAndSaveButtonsAndTheOthersShowThem()
        Dim f = StartForm1()
        Dim buttons = {f.LoadFromFile, f.SaveToFile, f.LoadFromMSR, f.SaveToMSR}

        ' Index 2 is the firmware tab.
        f.TabControl1.SelectedIndex = 2
        Assert.All(buttons, Sub(b) Assert.False(b.Visible))
        f.TabControl1.SelectedIndex = 1
        Assert.All(buttons, Sub(b) Assert.True(b.Visible))
    End Sub

End Class

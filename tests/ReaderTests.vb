''' <summary>
''' The jobs that read or write the reader, through Form1's own handlers against the j2util
''' stand-in.
''' </summary>
Public Class ReaderTests

    ''' <summary>
    ''' Normal is clicked before loading so that each assert sees a value read back from the reader,
    ''' not one left on the form.
    ''' </summary>
    <Fact>
    Sub SaveSettingsToMSRThenRetrieveGivesBackWhatTheFormHeld()
        Dim f = StartForm1()
        f.OPOS.PerformClick()
        f.BeepOff.Checked = True
        f.ErrBeepOff.Checked = True
        f.LRC.Checked = True
        f.Track2.Checked = False
        f.Delay.SelectedIndex = 17
        ' As ConvertControl shows, "^Q|x" goes to the reader as three bytes plus padding.
        f.Track3Postamble.Text = "^Q|x"
        f.iButtonPreamble.Text = "ab"
        f.SaveToMSR.PerformClick()

        f.Normal.PerformClick()
        f.LoadFromMSR.PerformClick()

        Assert.True(f.OPOS.Checked)
        Assert.True(f.BeepOff.Checked)
        Assert.True(f.ErrBeepOff.Checked)
        Assert.True(f.LRC.Checked)
        Assert.False(f.Track2.Checked)
        Assert.Equal(17, f.Delay.SelectedIndex)
        Assert.Equal("^Q|x", f.Track3Postamble.Text)
        Assert.Equal("ab", f.iButtonPreamble.Text)
        Assert.Equal("^M", f.EndofDataTerminator.Text)
        Assert.True(f.Enabled)
    End Sub

    ''' <summary>
    ''' After a non-default save, Button5 is expected to leave Normal's values and delay index 3 on
    ''' the form.
    ''' </summary>
    <Fact>
    Sub LoadDefaultsAndSaveToMSRBringsTheDefaultsBack()
        Dim f = StartForm1()
        f.OPOS.PerformClick()
        f.BeepOff.Checked = True
        f.Delay.SelectedIndex = 40
        f.SaveToMSR.PerformClick()

        f.Button5.PerformClick()

        Assert.True(f.Normal.Checked)
        Assert.True(f.BeepOn.Checked)
        Assert.Equal(3, f.Delay.SelectedIndex)
        Assert.Equal("", f.MSRDataPreamble.Text)
        Assert.Equal("", f.TrackSeparator.Text)
        Assert.Equal("^M", f.EndofDataTerminator.Text)
        Assert.Equal("||||||`", f.iButtonLiftOff.Text)
        Assert.True(f.Enabled)
    End Sub

    <Fact>
    Sub ProgramFlashFirmwareProgramsVerifiesAndShowsTheRevision()
        Dim hex = IO.Path.GetTempFileName()
        ' An address record, then data records at 0x00, 0x80 and 0x90, then the end record. The
        ' revision text asserted below comes from this file's data.
        IO.File.WriteAllLines(hex, {":020000020000FC", ":100000000C9434000C9446000C9446000C9446006A",
            ":10008000363530204D5352206669726D7761726546", ":0500900020312E3000BC", ":00000001FF"})
        Try
            Dim f = StartForm1()
            f.TabControl1.SelectedIndex = 2
            f.TextBox1.Text = hex
            ' Button1 is expected to program from the shared FileName, so both FileName and the
            ' text box are set.
            FileName = hex

            f.Button1.PerformClick()

            ' The last record starts at 0x90 and holds five bytes, giving 0x95 bytes. The gap from
            ' 0x10 to 0x7F is filled.
            Assert.Equal(&H95, Filedata.Count)
            Assert.Equal("650 MSR firmware 1.0", f.Label1.Text)
            Assert.True(f.Enabled)
        Finally
            IO.File.Delete(hex)
        End Try
    End Sub

End Class

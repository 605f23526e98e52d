''' <summary>
''' Lets the user edit a device's option flags, a delay and thirteen text fields written in caret
''' notation, and can program a firmware file into the device. The settings can be saved to or
''' loaded from a key=value text file, or written to and read back from device memory. On the
''' device, the nine option bytes go to addresses 1 to 9. Each field is encoded by ConvertControl
''' into ten bytes and stored at addresses 10 to 139, then verified by reading it back. Device work
''' in the handlers runs between SetProgramMode and ResetProgramMode, and the device load and save
''' handlers also disable the form and show panel1's progress bar. Fields are edited in Form2,
''' opened by ShowEdit. The emulation radio buttons reset all fields to presets, so each loader sets
''' the emulation before the values that depend on it.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Starts the form only when PrevInstance.IsInstanceRunning reports no running instance. If
    ''' that check throws, the exception text is shown and the program exits without opening the
    ''' form.
    ''' </summary>
    Public Shared Sub Main(ByVal args As String())

        Try
            If PrevInstance.IsInstanceRunning() Then Return
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return
        End Try
        ' Runs the message loop on Form1's default instance rather than on a newly constructed
        ' one.
        Application.Run(Form1)
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Byte
        ' Centres the window on the primary screen. The halved sizes are Doubles and are rounded
        ' when assigned to Top and Left.
        Me.Top = (Screen.PrimaryScreen.Bounds.Height / 2) - (Me.Height / 2)
        Me.Left = (Screen.PrimaryScreen.Bounds.Width / 2) - (Me.Width / 2)


        Me.Text = Me.Text & "  v1.3"

        ' Index i of Delay is the entry for i ms, and index 0 is None. The list therefore holds
        ' 255 entries, indices 0 to 254, matching the delay byte kept in device memory and the
        ' delay= file line.
        Delay.Items.Add("None")
        For i = 1 To 254
            Delay.Items.Add(i & " ms")
            Delay.SelectedIndex = 0
        Next i
        Form2.MakeKeyBoard()
        BeepOn.Checked = True
        ErrBeepOff.Checked = True
        LRC.Checked = False
        Sentinels.Checked = True
        Track1.Checked = True
        Track2.Checked = True
        Track3.Checked = True
        ' If this changes Normal's state, Normal_CheckedChanged runs at this point and applies its
        ' presets, which include the text fields and both beep options.
        Normal.Checked = True
        ' Index 3 selects the 3 ms entry.
        Delay.SelectedIndex = 3

        panel1.Width = 304
        panel1.Height = 132
        ProgressBar1.Width = 261
        ProgressBar1.Height = 25
        ProgressBar1.Top = 74
        ProgressBar1.Left = 21
        Label2.Width = 195
        Label2.Height = 20
        Label2.Top = 37
        Label2.Left = 55
        ' Centres the progress panel over TabControl1, using the fixed size set just above.
        panel1.Top = (Me.TabControl1.Top + ((TabControl1.Height / 2) - (panel1.Height / 2)))
        panel1.Left = (Me.TabControl1.Left + ((TabControl1.Width / 2) - (panel1.Width / 2)))

        SetProgramMode()
        ' When NCflag is True after SetProgramMode, the label reports no device and the device
        ' load and save buttons, Button5 and GroupBox17 are disabled. Otherwise GetFirmwareRev
        ' runs while still in program mode.
        If NCflag = False Then
            GetFirmwareRev()
        Else
            Label1.Text = "DEVICE NOT CONNECTED"
            LoadFromMSR.Enabled = False
            SaveToMSR.Enabled = False
            Button5.Enabled = False

            GroupBox17.Enabled = False
        End If
        ' Program mode is left on both branches.
        ResetProgramMode()
    End Sub

    ''' <summary>
    ''' The first ShowEdit argument numbers the field. Numbers 3 to 12 are the MSR and track fields,
    ''' and 13 to 15 are the iButton fields.
    ''' </summary>
    Private Sub btnMsrDataPreamble_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMSRDataPreamble.Click

        ShowEdit(3, Me.MSRDataPreamble.Text, True, "MSR Preamble Data")

    End Sub
    Private Sub btnMsrDataPostamble_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMSRDataPostamble.Click

        ShowEdit(4, Me.MSRDataPostamble.Text, True, "MSR Postamble Data")

    End Sub
    Private Sub btnTrack1Preamble_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTrack1Preamble.Click
        ShowEdit(5, Me.TRack1Preamble.Text, True, "Track 1 Preamble Data")

    End Sub
    Private Sub btnTrack1Postamble_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTrack1Postamble.Click

        ShowEdit(6, Me.Track1Postamble.Text, True, "Track 1 Postamble Data")
    End Sub
    Private Sub btnTrack2Preamble_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTrack2Preamble.Click

        ShowEdit(7, Me.Track2Preamble.Text, True, "Track 2 Preamble Data")

    End Sub

    Private Sub btnTrack2Postamble_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTrack2Postamble.Click

        ShowEdit(8, Me.Track2Postamble.Text, True, "Track 2 Postamble Data")

    End Sub

    Private Sub btnTrack3Preamble_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTrack3Preamble.Click

        ShowEdit(9, Me.Track3Preamble.Text, True, "Track 3 Preamble Data")
    End Sub

    Private Sub btnTrack3Postamble_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTrack3Postamble.Click
        ShowEdit(10, Me.Track3Postamble.Text, True, "Track 3 Postamble Data")

    End Sub

    Private Sub btnTrackSeparator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTrackSeparator.Click
        ShowEdit(11, Me.TrackSeparator.Text, True, "Track Separator")

    End Sub

    Private Sub btnEndofDataTerminator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEndofDataTerminator.Click
        ShowEdit(12, Me.EndofDataTerminator.Text, True, "End of Data Terminator")

    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        ShowEdit(13, Me.iButtonPreamble.Text, True, "iButton Preamble")

    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        ShowEdit(14, Me.iButtonPostamble.Text, True, "iButton Postamble")

    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        ShowEdit(15, Me.iButtonLiftOff.Text, True, "iButton LiftOff")

    End Sub
    ''' <summary>
    ''' Opens Form2 on one field: the number goes to ButtonNumber, and the heading and current text
    ''' go to Form2's label and box. Form2.Show is not modal, so this returns at once and leaves
    ''' Form1 disabled. The parameters are untyped, so Bnum is compared as a number at run time.
    ''' </summary>
    Sub ShowEdit(ByVal Bnum, ByVal ShowData, ByVal MSRAdvancef, ByVal heading)

        ' Fields 3 to 12 are locked in OPOS mode, so only the three iButton fields can be edited
        ' there. The check comes before the form is disabled, so a refusal leaves the form usable.
        If Bnum >= 3 And Bnum <= 12 And OPOS.Checked = True Then
            MsgBox("Advanced Data can not be modified in OPOS mode")
            Exit Sub
        End If

        Me.Enabled = False
        ButtonNumber = Bnum
        Form2.Lb1.Text = heading
        Form2.tb1.Text = ShowData
        ' The text is selected from its first character so typing replaces it.
        Form2.tb1.SelectionStart = 0
        Form2.tb1.SelectionLength = 99
        Form2.DrawTextUpper()

        Form2.Show()
        Form2.BringToFront()
        ' DoEvents lets Form2 paint before the click handler returns.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Blanks all thirteen text fields. The check boxes, the delay and the emulation mode are left
    ''' as they are.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        MSRDataPreamble.Text = ""
        MSRDataPostamble.Text = ""
        TRack1Preamble.Text = ""
        Track1Postamble.Text = ""
        Track2Preamble.Text = ""
        Track2Postamble.Text = ""
        Track3Preamble.Text = ""
        Track3Postamble.Text = ""
        TrackSeparator.Text = ""
        EndofDataTerminator.Text = ""
        iButtonPreamble.Text = ""
        iButtonPostamble.Text = ""
        iButtonLiftOff.Text = ""
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        TabControl1.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Returns to the first tab when the key is Esc (character 27). Each button's KeyPress handler
    ''' below routes its keys here.
    ''' </summary>
    Sub CheckEsc(ByVal data)
        If data = Chr(27) Then
            TabControl1.SelectedIndex = 0
        End If
    End Sub
    Private Sub btnOK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnOK.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnMsrDataPreamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnMSRDataPreamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnMsrDataPostamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnMSRDataPostamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnTrack1Preamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnTrack1Preamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnTrack1Postamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnTrack1Postamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnTrack2Preamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnTrack2Preamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnTrack2Postamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnTrack2Postamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnTrack3Preamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnTrack3Preamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnTrack3Postamble_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnTrack3Postamble.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnTrackSeparator_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnTrackSeparator.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub btnEndofDataTerminator_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnEndofDataTerminator.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub Button3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Button3.KeyPress
        CheckEsc(e.KeyChar)
    End Sub

    Private Sub Button4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Button4.KeyPress
        CheckEsc(e.KeyChar)

    End Sub

    Private Sub Button6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Button6.KeyPress
        CheckEsc(e.KeyChar)

    End Sub

    ''' <summary>
    ''' Applies the OPOS presets. It runs whenever OPOS's checked state changes, in either
    ''' direction, and again from OPOS_Click, so it replaces any manual edits to these fields and
    ''' options.
    ''' </summary>
    Private Sub OPOS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPOS.CheckedChanged

        MSRDataPreamble.Text = ("^Q^R^S^T")          'Control - Q, Control - R, Control - S, Control - T
        EndofDataTerminator.Text = ("^M")
        ' ConvertControl turns ^[ into code 27 (Asc("[") 91 minus 64).
        TrackSeparator.Text = "^["
        MSRDataPostamble.Text = ""
        TRack1Preamble.Text = ""
        Track1Postamble.Text = ""
        Track2Preamble.Text = ""
        Track2Postamble.Text = ""
        Track3Preamble.Text = ""
        Track3Postamble.Text = ""
        Sentinels.Checked = True
        LRC.Checked = False
        Track1.Checked = True
        Track2.Checked = True
        Track3.Checked = True
        ' The iButton presets contain no caret, so ConvertControl passes them through as plain
        ' characters.
        iButtonPreamble.Text = "||||||"
        iButtonPostamble.Text = "`"
        iButtonLiftOff.Text = "||||||`"
        Delay.SelectedIndex = 3
        BeepOn.Checked = True
        ErrBeepOn.Checked = True
    End Sub

    ''' <summary>
    ''' Applies the same presets as the OPOS handler, except that the MSR preamble and the track
    ''' separator are empty. It runs on every change of Normal's state and again from Normal_Click.
    ''' </summary>
    Private Sub Normal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Normal.CheckedChanged

        MSRDataPreamble.Text = ("")
        EndofDataTerminator.Text = "^M"
        TrackSeparator.Text = ""
        MSRDataPostamble.Text = ""
        TRack1Preamble.Text = ""
        Track1Postamble.Text = ""
        Track2Preamble.Text = ""
        Track2Postamble.Text = ""
        Track3Preamble.Text = ""
        Track3Postamble.Text = ""
        iButtonPreamble.Text = "||||||"
        iButtonPostamble.Text = "`"
        iButtonLiftOff.Text = "||||||`"
        Sentinels.Checked = True
        LRC.Checked = False
        Track1.Checked = True
        Track2.Checked = True
        Track3.Checked = True
        Delay.SelectedIndex = 3
        BeepOn.Checked = True
        ErrBeepOn.Checked = True

    End Sub
    ''' <summary>
    ''' Reads a file in the layout SavetoFile writes: nine key=value lines, then ten field lines,
    ''' then either three iButton lines or the word end. Exactly nine lines are taken as key=value
    ''' lines, and a key that matches no case is ignored.
    ''' </summary>
    Private Sub LoadfromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadFromFile.Click

        Dim junk As String, Lg As Byte, bytedata As String, t As Byte
        Dim errBeepData As String = "", beepData As String = ""


        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

        Dim fs As New System.IO.StreamReader(OpenFileDialog1.FileName)
        junk = ""
        For t = 1 To 9
            junk = fs.ReadLine()
            ' Lg is the zero-based position of '=', which equals the key's length. For "beep=yes",
            ' Lg is 4, Mid(junk, 1, 4) gives "beep" and Mid(junk, 6) gives "yes".
            Lg = junk.IndexOf("=")
            bytedata = Mid(junk, 1, Lg)
            Select Case bytedata
                Case "errbeep"
                    errBeepData = Mid(junk, Lg + 2)
                Case "beep"
                    beepData = Mid(junk, Lg + 2)
                ' Selecting an emulation may fire that mode's handler, which resets LRC,
                ' sentinels, tracks, delay and the text fields. The option lines therefore take
                ' effect only if they follow the emulation line, as they do in SavetoFile's order,
                ' and the text fields are read only after this loop.
                Case "emulation"
                    If Mid(junk, Lg + 2) = "normal" Then
                        Normal.Checked = True
                    Else
                        OPOS.Checked = True
                    End If
                Case "sendlrc"
                    ' Any value other than "no" turns LRC on, whereas the sentinel and track lines
                    ' below need exactly "yes" to turn on.
                    If Mid(junk, Lg + 2) = "no" Then
                        LRC.Checked = False
                    Else
                        LRC.Checked = True
                    End If
                Case "sendsentinels"
                    If Mid(junk, Lg + 2) = "yes" Then
                        Sentinels.Checked = True
                    Else
                        Sentinels.Checked = False
                    End If
                Case "track1enable"
                    If Mid(junk, Lg + 2) = "yes" Then
                        Track1.Checked = True
                    Else
                        Track1.Checked = False
                    End If
                Case "track2enable"
                    If Mid(junk, Lg + 2) = "yes" Then
                        Track2.Checked = True
                    Else
                        Track2.Checked = False
                    End If
                Case "track3enable"
                    If Mid(junk, Lg + 2) = "yes" Then
                        Track3.Checked = True
                    Else
                        Track3.Checked = False
                    End If
                Case "delay"
                    ' The text value is converted to an index, so delay=3 selects the 3 ms entry.
                    Delay.SelectedIndex = Mid(junk, Lg + 2)

            End Select
        Next t
        ' The beeps are set after the loop, since the emulation line's CheckedChanged handler turns
        ' both on.
        If errBeepData = "yes" Then
            ErrBeepOn.Checked = True
        Else
            ErrBeepOff.Checked = True
        End If
        If beepData = "yes" Then
            BeepOn.Checked = True
        Else
            BeepOff.Checked = True
        End If
        ' The ten field lines follow in a fixed order. Past the end of the file ReadLine returns
        ' Nothing, which a text box shows as empty.
        MSRDataPreamble.Text = fs.ReadLine
        MSRDataPostamble.Text = fs.ReadLine
        TRack1Preamble.Text = fs.ReadLine
        Track1Postamble.Text = fs.ReadLine
        Track2Preamble.Text = fs.ReadLine
        Track2Postamble.Text = fs.ReadLine
        Track3Preamble.Text = fs.ReadLine
        Track3Postamble.Text = fs.ReadLine
        TrackSeparator.Text = fs.ReadLine
        EndofDataTerminator.Text = fs.ReadLine
        bytedata = fs.ReadLine

        ' A file with end right after the terminator carries no iButton lines, so those fields get
        ' the same presets both emulation handlers use.
        If bytedata = "end" Then
            iButtonPreamble.Text = "||||||"
            iButtonPostamble.Text = "`"
            iButtonLiftOff.Text = "||||||`"
            fs.Close()
            Exit Sub
        End If
        iButtonPreamble.Text = bytedata
        iButtonPostamble.Text = fs.ReadLine
        iButtonLiftOff.Text = fs.ReadLine
        fs.Close()
    End Sub
    ''' <summary>
    ''' Writes the lines in the order LoadfromFile reads them: eight yes/no or mode lines, then
    ''' delay= as the ninth key line, then the thirteen fields verbatim in caret notation, then end.
    ''' That makes 23 lines in all.
    ''' </summary>
    Private Sub SavetoFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToFile.Click

        Dim savedata As New Collections.ArrayList
        Dim sdat As String
        savedata.Clear()

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

        If ErrBeepOn.Checked = True Then
            savedata.Add("errbeep=yes")
        Else
            savedata.Add("errbeep=no")
        End If
        If BeepOn.Checked = True Then
            savedata.Add("beep=yes")
        Else
            savedata.Add("beep=no")
        End If
        If Normal.Checked = True Then
            savedata.Add("emulation=normal")
        Else
            savedata.Add("emulation=opos")
        End If
        If LRC.Checked = True Then
            savedata.Add("sendlrc=yes")
        Else
            savedata.Add("sendlrc=no")
        End If
        If Sentinels.Checked = True Then
            savedata.Add("sendsentinels=yes")
        Else
            savedata.Add("sendsentinels=no")
        End If
        If Track1.Checked = True Then
            savedata.Add("track1enable=yes")
        Else
            savedata.Add("track1enable=no")
        End If
        If Track2.Checked = True Then
            savedata.Add("track2enable=yes")
        Else
            savedata.Add("track2enable=no")
        End If
        If Track3.Checked = True Then
            savedata.Add("track3enable=yes")
        Else
            savedata.Add("track3enable=no")
        End If
        savedata.Add("delay=" & Delay.SelectedIndex)
        savedata.Add(MSRDataPreamble.Text)
        savedata.Add(MSRDataPostamble.Text)
        savedata.Add(TRack1Preamble.Text)
        savedata.Add(Track1Postamble.Text)
        savedata.Add(Track2Preamble.Text)
        savedata.Add(Track2Postamble.Text)
        savedata.Add(Track3Preamble.Text)
        savedata.Add(Track3Postamble.Text)
        savedata.Add(TrackSeparator.Text)
        savedata.Add(EndofDataTerminator.Text)
        savedata.Add(iButtonPreamble.Text)
        savedata.Add(iButtonPostamble.Text)
        savedata.Add(iButtonLiftOff.Text)
        savedata.Add("end")
        ' The file is opened only after the dialog is confirmed and every line is built, and an
        ' existing file is overwritten.
        Dim fs As New System.IO.StreamWriter(SaveFileDialog1.FileName)

        For Each sdat In savedata
            fs.WriteLine(sdat)
        Next
        fs.Close()

    End Sub

    Sub Label2Setup(ByVal label As String)
        Label2.Text = label
    End Sub
    ''' <summary>
    ''' Writes the option bytes to addresses 1 to 9 and the encoded fields to addresses 10 to 139,
    ''' then reads every address back to verify it. This byte layout must match the order of reads
    ''' in LoadFromMSR.
    ''' </summary>
    Private Sub SaveToMSR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToMSR.Click

        Dim j As Integer
        Dim savedata As New Collections.ArrayList
        Dim savedata2 As New Collections.ArrayList
        Dim dat As Byte
        Dim sdat2 As String
        Dim c As Byte
        Me.Enabled = False
        savedata.Clear()
        savedata2.Clear()
        ProgressBar1.Value = 0

        Label2Setup("Saving to MSR")

        Application.DoEvents()
        panel1.Show()
        panel1.BringToFront()
        Application.DoEvents()

        If ErrBeepOn.Checked = True Then
            savedata.Add(1)
        Else
            savedata.Add(0)
        End If
        If BeepOn.Checked = True Then
            savedata.Add(1)
        Else
            savedata.Add(0)
        End If
        If Normal.Checked = True Then
            savedata.Add(1)
        Else
            savedata.Add(0)
        End If
        ' LRC is stored inverted: 0 when sending is on and 1 when it is off. LoadFromMSR reads 1
        ' as off.
        If LRC.Checked = True Then
            savedata.Add(0)
        Else
            savedata.Add(1)
        End If
        If Sentinels.Checked = True Then
            savedata.Add(1)
        Else
            savedata.Add(0)
        End If
        If Track1.Checked = True Then
            savedata.Add(1)
        Else
            savedata.Add(0)
        End If
        If Track2.Checked = True Then
            savedata.Add(1)
        Else
            savedata.Add(0)
        End If
        If Track3.Checked = True Then
            savedata.Add(1)
        Else
            savedata.Add(0)
        End If
        ' The delay byte is the list index, 0 to 254.
        savedata.Add(Delay.SelectedIndex)

        ' ConvertControl gives each field ten character codes, padded with 255.
        savedata2.Add(ConvertControl(MSRDataPreamble.Text))
        savedata2.Add(ConvertControl(MSRDataPostamble.Text))
        savedata2.Add(ConvertControl(TRack1Preamble.Text))
        savedata2.Add(ConvertControl(Track1Postamble.Text))
        savedata2.Add(ConvertControl(Track2Preamble.Text))
        savedata2.Add(ConvertControl(Track2Postamble.Text))
        savedata2.Add(ConvertControl(Track3Preamble.Text))
        savedata2.Add(ConvertControl(Track3Postamble.Text))
        savedata2.Add(ConvertControl(TrackSeparator.Text))
        savedata2.Add(ConvertControl(EndofDataTerminator.Text))
        savedata2.Add(ConvertControl(iButtonPreamble.Text))
        savedata2.Add(ConvertControl(iButtonPostamble.Text))
        savedata2.Add(ConvertControl(iButtonLiftOff.Text))

        SetProgramMode()

        ' The bar counts items, not bytes: 9 options plus 13 fields gives a maximum of 22.
        ProgressBar1.Maximum = (savedata.Count + savedata2.Count)
        j = 1
        For Each dat In savedata
            WriteEEprom(dat, j)
            ProgressBar1.Value += 1
            j += 1
        Next

        ' j continues from 10. Field n, counted from 0, occupies addresses 10 + 10n to 19 + 10n,
        ' so the terminator (n = 9) is at 100 to 109 and iButtonLiftOff (n = 12) is at 130 to 139.
        For Each sdat2 In savedata2
            For c = 1 To 10
                ' Only a field's first ten characters are written.
                WriteEEprom(Asc(Mid(sdat2, c, 1)), j)
                j += 1
            Next
            ProgressBar1.Value += 1
        Next

        ' The read-back pass starts again at address 1 and passes incit 0, so ReadEEProm leaves
        ' the bar alone. The bar is reset here and stepped once per item.
        Label2Setup("Verifying Saved Settings")
        Application.DoEvents()
        ProgressBar1.Value = 0
        j = 1
        For Each dat In savedata
            If dat <> ReadEEProm(j, 0) Then
                ' The reported bad value comes from a second read of the same address. OK goes on
                ' to the next address. Cancel leaves program mode, hides the panel, sets
                ' FlagCancel and re-enables the form before returning.
                If MsgBox("Verify ERROR  good = " & Hex(dat) & "  bad = " & Hex(ReadEEProm(j, 0)) & "     address = " & Hex(j), vbOKCancel) = vbCancel Then
                    ResetProgramMode()
                    panel1.Hide()
                    FlagCancel = True
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            ProgressBar1.Value += 1
            j += 1
        Next
        For Each sdat2 In savedata2
            For c = 1 To 10
                If ReadEEProm(j, 0) <> Asc(Mid(sdat2, c, 1)) Then
                    If MsgBox("Verify ERROR  good = " & Hex(Asc(Mid(sdat2, c, 1))) & "  bad = " & Hex(ReadEEProm(j, 0)) & "     address = " & Hex(j), vbOKCancel) = vbCancel Then
                        ResetProgramMode()
                        panel1.Hide()
                        FlagCancel = True
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                j += 1
            Next
            ProgressBar1.Value += 1
        Next
        ' On the normal path FlagCancel is left unchanged.
        ResetProgramMode()
        panel1.Hide()
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Reads the address first and skips the write when it already holds x, so unchanged bytes cost
    ''' neither a write nor a PollRdy wait.
    ''' </summary>
    Sub WriteEEprom(ByVal x As Byte, ByVal address As Integer)
        Dim hibyte, lobyte, z As Byte

        ' The address is split into bits 8-9 and bits 0-7, which covers 0 to 1023. For example,
        ' 300 gives hibyte 1 (300 And 768 is 256) and lobyte 44, and any higher bits are dropped.
        hibyte = (address And 768) / 256
        lobyte = (address And 255)

        z = Sendtoatmelx(&HA0, hibyte, lobyte, 0, "r")
        If z = x Then Exit Sub
        Sendtoatmelx(&HC0, hibyte, lobyte, x, "n")
        PollRdy()

    End Sub
    ''' <summary>
    ''' Encodes a field for the reader. Each "^X" pair becomes the control character Asc(X) - 64,
    ''' and other characters, a "^" at the end among them, pass through unchanged. The result is
    ''' padded with Chr(255) to exactly 10 characters. Example: "^M" gives Chr(13) followed by nine
    ''' Chr(255), and "^Q^R^S^T" gives codes 17, 18, 19 and 20 followed by six padding bytes.
    ''' </summary>
    Function ConvertControl(ByVal data As String) As String
        Dim i As Byte
        Dim returndata As String = ""
        Dim rad As String = ""
        Dim t As String
        Dim Ctrlval
        For i = 1 To data.Length
            If Mid(data, i, 1) = "^" And i < data.Length Then
                t = Mid(data, i + 1, 1)
                Ctrlval = Asc(t) - 64
                returndata = returndata & Chr(Ctrlval)
                ' Advancing i here makes the loop's own step skip the letter that followed the
                ' caret.
                i += 1
            Else
                returndata = returndata & Mid(data, i, 1)
            End If
        Next

        For i = 1 To 10
            rad = rad & Chr(255)
        Next

        ' A result that is already ten characters long gets no padding.
        If returndata.Length <> 10 Then
            returndata &= Mid(rad, 1, 10 - returndata.Length)
        End If
        Return returndata
    End Function

    ''' <summary>
    ''' Holds the address of the next byte to read. Every ReadEEProm call adds 1 to it, whatever
    ''' address it was given. LoadFromMSR sets it to 1 and reads onward in order, and
    ''' GetEEPromString continues from where it stands.
    ''' </summary>
    Private ead As Integer

    ''' <summary>
    ''' Reads addresses 1 to 139 in the order SaveToMSR writes them and fills the form. Each read
    ''' steps the bar once, hence the maximum of 139 (9 option bytes plus 13 × 10 field bytes).
    ''' </summary>
    Private Sub LoadFromMSR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadFromMSR.Click
        Me.Enabled = False
        ProgressBar1.Maximum = 139
        ProgressBar1.Value = 0

        Label2Setup("Retrieving MSR Settings")

        Application.DoEvents()
        panel1.Show()
        panel1.BringToFront()
        Application.DoEvents()

        SetProgramMode()

        ead = 1
        ' ead is passed by value and advanced inside ReadEEProm, so these two declarators read
        ' addresses 1 and 2 in turn. The next read is address 3, the emulation byte.
        Dim errBeepData As Byte = ReadEEProm(ead, 1), beepData As Byte = ReadEEProm(ead, 1)

        ' Setting the emulation may run its handler, which resets every field and option, so it is
        ' applied before anything else that is read here.
        If ReadEEProm(ead, 1) = 1 Then
            Normal.Checked = True
        Else
            OPOS.Checked = True
        End If

        ' The beeps are set after the emulation, whose CheckedChanged handler turns both on.
        If errBeepData = 1 Then
            ErrBeepOn.Checked = True
        Else
            ErrBeepOff.Checked = True
        End If

        If beepData = 1 Then
            BeepOn.Checked = True
        Else
            BeepOff.Checked = True
        End If

        ' Here 1 means LRC off, the inverse of the other option bytes.
        If ReadEEProm(ead, 1) = 1 Then
            LRC.Checked = False
        Else
            LRC.Checked = True
        End If

        If ReadEEProm(ead, 1) = 1 Then
            Sentinels.Checked = True
        Else
            Sentinels.Checked = False
        End If

        If ReadEEProm(ead, 1) = 1 Then
            Track1.Checked = True
        Else
            Track1.Checked = False
        End If

        If ReadEEProm(ead, 1) = 1 Then
            Track2.Checked = True
        Else
            Track2.Checked = False
        End If

        If ReadEEProm(ead, 1) = 1 Then
            Track3.Checked = True
        Else
            Track3.Checked = False
        End If

        ' An erased delay byte (&HFF) is past the list's last index, 254, and leaves the list as it is.
        Dim delayData As Byte = ReadEEProm(ead, 1)
        If delayData < Delay.Items.Count Then Delay.SelectedIndex = delayData

        ' Each call consumes the next ten addresses, starting at 10.
        MSRDataPreamble.Text = GetEEPromString()
        MSRDataPostamble.Text = GetEEPromString()
        TRack1Preamble.Text = GetEEPromString()
        Track1Postamble.Text = GetEEPromString()
        Track2Preamble.Text = GetEEPromString()
        Track2Postamble.Text = GetEEPromString()
        Track3Preamble.Text = GetEEPromString()
        Track3Postamble.Text = GetEEPromString()
        TrackSeparator.Text = GetEEPromString()
        EndofDataTerminator.Text = GetEEPromString()
        iButtonPreamble.Text = GetEEPromString()
        iButtonPostamble.Text = GetEEPromString()
        iButtonLiftOff.Text = GetEEPromString()
        ResetProgramMode()
        panel1.Hide()
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Decodes ten bytes from ead onward as the reverse of ConvertControl. A 255 byte is skipped
    ''' wherever it appears, and a byte below 32 goes back to caret notation. For example, 13
    ''' becomes "^" followed by Chr(77), giving ^M, while other bytes become their own character.
    ''' </summary>
    Function GetEEPromString() As String
        Dim s As String = ""
        Dim i As Byte, j As Byte
        For i = 1 To 10
            j = ReadEEProm(ead, 1)
            If j <> &HFF Then
                If j < 32 Then
                    j += 64
                    s &= "^"
                End If
                s &= Chr(j)
            End If
        Next i
        Return s
    End Function
    ''' <summary>
    ''' Reads a byte using the same high/low address split as WriteEEprom. When incit is 1 it steps
    ''' the bar. It always advances ead, so the verify reads in SaveToMSR move ead too, which
    ''' LoadFromMSR undoes by resetting it to 1.
    ''' </summary>
    Function ReadEEProm(ByVal address, ByVal incit) As Byte
        Dim hibyte, lobyte, z As Byte

        hibyte = (address And 768) / 256
        lobyte = (address And 255)

        z = Sendtoatmelx(&HA0, hibyte, lobyte, 0, "r")

        If incit = 1 Then ProgressBar1.Value += 1

        ead += 1
        Return z
    End Function
    ''' <summary>
    ''' Programs the file chosen with Button2. After the empty-name check it sends the &amp;HAC,
    ''' &amp;H80 request and waits on PollRdy. GetFileData, Program and Verify then work on
    ''' FileName, and GetFirmwareRev runs before program mode is left.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If (TextBox1.Text = "") Then
            MsgBox("Please select a file.")
            Exit Sub
        End If

        Me.Enabled = False

        SetProgramMode()
        Sendtoatmelx(&HAC, &H80, 0, 0, "n")
        PollRdy()
        GetFileData(FileName)
        Program()
        Verify()
        GetFirmwareRev()

        ' FlagCancel is set back to False once the sequence ends, whatever it held before.
        FlagCancel = False
        panel1.Hide()
        Me.Enabled = True
        ResetProgramMode()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' On the tab at index 2 the four load and save buttons are hidden, and every other tab
        ' shows them.
        If TabControl1.SelectedIndex = 2 Then
            LoadFromFile.Hide()
            SaveToFile.Hide()
            LoadFromMSR.Hide()
            SaveToMSR.Hide()
        Else
            LoadFromFile.Show()
            SaveToFile.Show()
            LoadFromMSR.Show()
            SaveToMSR.Show()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' The path is kept both in TextBox1, which Button1 checks for emptiness, and in FileName,
        ' which Button1 passes to GetFileData.
        TextBox1.Text = OpenFileDialog1.FileName
        FileName = TextBox1.Text
    End Sub

    ''' <summary>
    ''' Clicking a radio button that is already selected raises no CheckedChanged, so Click
    ''' reapplies the presets. When the selection does change, they are applied twice with the same
    ''' values.
    ''' </summary>
    Private Sub OPOS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPOS.Click
        OPOS_CheckedChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Reapplies the Normal presets in the same way as OPOS_Click.
    ''' </summary>
    Private Sub Normal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Normal.Click
        Normal_CheckedChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Writes &amp;HFF to address 0 with the same &amp;HC0 request WriteEEprom uses, but without
    ''' its read-first check. It then leaves program mode, steps the bar through fifteen wait(100)
    ''' calls and reloads all settings.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim i As Byte
        Me.Enabled = False
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = 15

        Label2Setup("Saving Settings to MSR")
        Application.DoEvents()
        panel1.Show()
        panel1.BringToFront()
        Application.DoEvents()

        SetProgramMode()
        Sendtoatmelx(&HC0, 0, 0, &HFF, "n")
        PollRdy()
        ResetProgramMode()

        For i = 1 To 15
            wait(100)
            ProgressBar1.Value += 1
        Next
        ' LoadFromMSR_Click re-enters program mode and resets the bar to a maximum of 139. It is
        ' also what re-enables the form and hides the panel shown here.
        LoadFromMSR_Click(sender, e)
    End Sub

    Private Sub ExitProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitProgram.Click
        Me.Close()
    End Sub
End Class

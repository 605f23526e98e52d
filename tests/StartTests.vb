''' <summary>
''' Starts the program as a user would and checks the tab captions and the firmware label, first
''' with the reader erased and then with it absent. One test holds the instance lock in the test
''' process and expects a second copy to exit by itself, with code 0.
''' </summary>
Public Class StartTests

    <Fact>
    Sub StartShowsTheTabsAndTheReadersFirmwareState()
        ' The chip is erased before start, so the label must read NOT PROGRAMMED.
        SetProgramMode()
        Sendtoatmelx(&HAC, &H80, 0, 0, "n")
        PollRdy()
        ResetProgramMode()

        Dim f = StartForm1()

        Assert.Equal({"Basic Settings", "Advanced Settings", "Program MSR Firmware"}, f.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
        Assert.Equal("Firmware NOT PROGRAMMED", f.Label1.Text)
        ' The label must be tall enough to show its whole text.
        Assert.True(f.Label1.PreferredHeight <= f.Label1.Height)
    End Sub

    <Fact>
    Sub SecondStartEndsAtOnceWithNoWindow()
        ' The test process takes the lock itself, so the launched copy finds it held.
        PrevInstance.IsInstanceRunning()
        Dim start As New ProcessStartInfo("mono", """" & GetType(Form1).Assembly.Location & """") With {.UseShellExecute = False}
        Using p = Process.Start(start)
            Dim ended = p.WaitForExit(30000)
            ' A copy that hangs is killed, so it cannot outlive the test.
            If Not ended Then p.Kill()
            Assert.True(ended)
            Assert.Equal(0, p.ExitCode)
        End Using
    End Sub

    <Fact>
    Sub StartWithNoReaderShowsDeviceNotConnectedAndDisablesTheReadersControls()
        ' The variable is expected to make the reader appear absent when Form1 starts.
        Environment.SetEnvironmentVariable("J2UTIL_NO_MSR", "1")
        Try
            Dim f = StartForm1()

            Assert.Equal("DEVICE NOT CONNECTED", f.Label1.Text)
            Assert.False(f.LoadFromMSR.Enabled)
            Assert.False(f.SaveToMSR.Enabled)
            Assert.False(f.Button5.Enabled)
            Assert.False(f.GroupBox17.Enabled)
        Finally
            Environment.SetEnvironmentVariable("J2UTIL_NO_MSR", Nothing)
            ' NCflag is shared module state. It is cleared so that later tests start with a
            ' connected reader.
            NCflag = False
        End Try
    End Sub

End Class

''' <summary>
''' Edit on Advanced Settings: Form1.ShowEdit and Form2, the on-screen keyboard.
''' </summary>
Public Class EditTests

    ''' <summary>
    ''' Selects the Advanced Settings tab and seeds TRack1Preamble with "old" before clicking its
    ''' edit button. It then returns the default Form2, which is the instance that ShowEdit shows.
    ''' </summary>
    Private Function OpenEditor(ByVal f As Form1) As Form2
        f.TabControl1.SelectedIndex = 1
        f.TRack1Preamble.Text = "old"
        f.btnTrack1Preamble.PerformClick()
        Return My.MyProject.Forms.Form2
    End Function

    ''' <summary>
    ''' Clicks the first button whose caption equals each string, in the order given. A key is found
    ''' only if the current shift state is showing that caption.
    ''' </summary>
    Private Sub Press(ByVal edit As Form2, ByVal ParamArray captions() As String)
        For Each caption In captions
            edit.Controls.OfType(Of Button).First(Function(b) b.Text = caption).PerformClick()
        Next
    End Sub

    <Fact>
    Sub KeysTypeIntoTheFieldAndOKPutsItIntoForm1()
        Dim f = StartForm1()
        Dim edit = OpenEditor(f)
        Assert.False(f.Enabled)
        Assert.True(edit.Visible)
        Assert.Equal("Track 1 Preamble Data", edit.Lb1.Text)
        Assert.Equal("old", edit.tb1.Text)

        ' The keys start upper-case, so "^" and "J" are found and replace the selected "old".
        ' Shift turns the keys lower-case, "1" is typed and then removed by Backspace, and "`",
        ' Space and "a" come from the lower set.
        Press(edit, "^", "J", "Shift", "1", "Backspace", "`", "Space", "a")
        Assert.Equal("^J` a", edit.tb1.Text)
        ' OK counts "^J" as one byte, so the text is four bytes, within the limit of 10.
        Press(edit, "OK")

        Assert.Equal("^J` a", f.TRack1Preamble.Text)
        Assert.True(f.Enabled)
        Assert.False(edit.Visible)
    End Sub

    <Fact>
    Sub CancelAndTheCloseBoxLeaveTheFieldAsItWas()
        Dim f = StartForm1()
        Dim edit = OpenEditor(f)
        Press(edit, "X", "Cancel")
        Assert.Equal("old", f.TRack1Preamble.Text)
        Assert.True(f.Enabled)
        Assert.False(edit.Visible)

        ' Reopens the same hidden instance, and its tb1 is refilled with "old".
        edit = OpenEditor(f)
        Press(edit, "Y")
        ' Close raises FormClosing with UserClosing, so the close is cancelled and the form is
        ' hidden rather than disposed.
        edit.Close()
        Assert.Equal("old", f.TRack1Preamble.Text)
        Assert.True(f.Enabled)
        Assert.False(edit.IsDisposed)
    End Sub

End Class

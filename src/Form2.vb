''' <summary>
''' The on-screen keyboard that edits one advanced field at a time (the terminal has a touch screen
''' and no keyboard). Form1.ShowEdit fills Lb1 and tb1, disables Form1 and shows this form; OK,
''' Cancel and the close box hide it again and enable Form1.
''' </summary>
Public Class Form2

    ' One caption a key, in rows of 13, 13, 11 and 10 keys: the lower-case set and the upper-case
    ' (shifted) set.
    Private Const LowerKeys As String = "`1234567890-=qwertyuiop[]\asdfghjkl;'zxcvbnm,./"
    Private Const UpperKeys As String = "~!@#$%^&*()_+QWERTYUIOP{}|ASDFGHJKL:""ZXCVBNM<>?"
    Private CharKeys(46) As Button
    Private Upper As Boolean

    ''' <summary>
    ''' Makes the keys once; Form1_Load calls it.
    ''' </summary>
    Sub MakeKeyBoard()
        Dim rowEnd() As Integer = {13, 26, 37, 47}
        Dim i As Integer, row As Integer, col As Integer
        For i = 0 To 46
            If i = rowEnd(row) Then
                row += 1
                col = 0
            End If
            CharKeys(i) = AddKey("", 10 + row * 20 + col * 50, 75 + row * 46, 46, AddressOf Key_Click)
            col += 1
        Next
        AddKey("Shift", 10, 259, 100, AddressOf Shift_Click)
        AddKey("Space", 120, 259, 300, AddressOf Space_Click)
        AddKey("Backspace", 430, 259, 110, AddressOf Backspace_Click)
        DrawTextUpper()
    End Sub

    Private Function AddKey(ByVal caption As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal handler As EventHandler) As Button
        Dim key As New Button
        key.UseMnemonic = False
        key.Font = New Font("Tahoma", 12.0!, FontStyle.Bold)
        key.Text = caption
        key.SetBounds(x, y, width, 40)
        AddHandler key.Click, handler
        Controls.Add(key)
        Return key
    End Function

    Sub DrawTextUpper()
        DrawText(UpperKeys)
    End Sub

    Private Sub DrawText(ByVal captions As String)
        Upper = (captions = UpperKeys)
        For i As Integer = 0 To 46
            CharKeys(i).Text = captions.Chars(i)
        Next
    End Sub

    ''' <summary>
    ''' A key replaces the selection, or enters its character at the caret.
    ''' </summary>
    Private Sub Key_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        tb1.SelectedText = sender.Text
    End Sub

    Private Sub Space_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        tb1.SelectedText = " "
    End Sub

    Private Sub Backspace_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If tb1.SelectionLength = 0 And tb1.SelectionStart > 0 Then tb1.Select(tb1.SelectionStart - 1, 1)
        tb1.SelectedText = ""
    End Sub

    Private Sub Shift_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Upper Then
            DrawText(LowerKeys)
        Else
            DrawTextUpper()
        End If
    End Sub

    ''' <summary>
    ''' Puts the text into the Form1 field that ButtonNumber names, as ShowEdit numbers them. The
    ''' reader holds 10 bytes a field, and a ^ pair is one byte.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim i As Integer, bytes As Integer
        For i = 1 To tb1.Text.Length
            If Mid(tb1.Text, i, 1) = "^" Then i += 1
            bytes += 1
        Next
        If bytes > 10 Then
            MsgBox("A field holds at most 10 characters, and a ^ pair counts as one.")
            Exit Sub
        End If

        Dim fields() As TextBox = {Form1.MSRDataPreamble, Form1.MSRDataPostamble, Form1.TRack1Preamble, Form1.Track1Postamble, _
            Form1.Track2Preamble, Form1.Track2Postamble, Form1.Track3Preamble, Form1.Track3Postamble, Form1.TrackSeparator, _
            Form1.EndofDataTerminator, Form1.iButtonPreamble, Form1.iButtonPostamble, Form1.iButtonLiftOff}
        fields(ButtonNumber - 3).Text = tb1.Text
        CloseEdit()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CloseEdit()
    End Sub

    ''' <summary>
    ''' The close box hides the form rather than closing it, since its keys are made once.
    ''' </summary>
    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason <> CloseReason.UserClosing Then Exit Sub
        e.Cancel = True
        CloseEdit()
    End Sub

    Private Sub CloseEdit()
        Hide()
        Form1.Enabled = True
    End Sub

End Class

' Loads EEPROM bytes from an Intel hex file, writes them to the device in pages of four through
' Module1's Sendtoatmelx, and reads them back to compare. GetEEpromData fills the shared
' EEPromData list. ProgramEEProm reloads that list from EEpromfileName before writing, and
' VerifyEEProm reuses it, so verifying needs a prior load. Cancelling on a mismatch leaves program
' mode and sets FlagCancel.
Imports System.Math
Imports System.IO

Module Module3
    Public EEPromData As New ArrayList
    Public Sub GetEEpromData(ByVal FileName As String)
        Dim i As Integer
        Dim numbytes As Integer
        Dim info As String
        Dim binaryText As String
        Dim s As New ArrayList
        Dim reader As New StreamReader(FileName)

        s.Clear()
        EEPromData.Clear()

        Do Until reader.EndOfStream
            info = reader.ReadLine()
            If Mid(info, 8, 4) = "01FF" Then
                Exit Do
            Else
                s.Add(info)
            End If
        Loop
        reader.Close()

        ' The address field is ignored and records are appended back to back, so gaps between
        ' records are not padded with 255 as GetFileData does for flash.
        For Each info In s

            numbytes = BinarytoDecimal(StringToBinary(Mid(info, 2, 2)))
            For i = 0 To numbytes - 1
                ' Data starts at character 10, and byte i is at 10+2i; a count of 04 takes bytes
                ' from characters 10, 12, 14 and 16.
                binaryText = StringToBinary(Mid(info, (i * 2) + 10, 2))
                EEPromData.Add(CByte(BinarytoDecimal(binaryText)))
            Next
        Next
        Form1.ProgressBar1.Maximum = EEPromData.Count
        Form1.ProgressBar1.Value = 0
    End Sub
    ''' <summary>
    ''' ProgramEEProm() programs the array of bytes EEPromData into the EEprom
    ''' Memory.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ProgramEEProm()

        Dim iteration As Integer = 0

        'j2 = pointer for EEPromData
        Dim dataByte As Byte
        Dim j2 As Integer
        'iter = indicates which address within the page (1 of 4)
        Dim iter As Byte = 0
        j2 = 0


        Form1.Label1.Text = "Writing EEprom Memory"
        Application.DoEvents()
        Form1.panel1.Show()
        Form1.panel1.BringToFront()

        GetEEpromData(EEpromfileName)
        For Each dataByte In EEPromData
            ' A &HFF byte is not sent but still advances iter, so its slot in the page is skipped.
            If dataByte <> &HFF Then
                Sendtoatmelx(&HC1, 0, iter, dataByte, "n")
            End If

            j2 = j2 + 1

            Form1.ProgressBar1.Value = j2

            iteration = iteration + 1
            iter = iter + 1

            ' iteration-1 is the address of the last byte in the page; after bytes 0-3 the page is
            ' written with 3, which WriteEEpromMemoryPage masks to 0.
            If iter = 4 Then
                WriteEEpromMemoryPage(iteration - 1)
                iter = 0

            End If

        Next
        ' A final page with fewer than four bytes still gets written.
        If iter <> 0 Then
            WriteEEpromMemoryPage(iteration - 1)
        End If
    End Sub
    Private Sub WriteEEpromMemoryPage(ByVal address As Integer)
        Dim addressH As Byte
        Dim addressL As Byte
        ' Bits 8-9 form the high byte, and the low byte has its two lowest bits cleared to give
        ' the page start; address &H207 gives addressH 2 and addressL 4.
        addressH = Round((address And &H300) / 256, 0)
        addressL = (address And &HFC)
        Sendtoatmelx(&HC2, addressH, addressL, &H0, "n")
        PollRdy()
    End Sub
    Public Sub VerifyEEProm()

        Dim readdata As Integer
        Dim count As Integer = 0
        Dim address As Integer = 0
        Dim dl, dh, result As Byte
        Form1.ProgressBar1.Value = 0

        Form1.Label1.Text = "Verifying EEprom Memory"
        For Each readdata In EEPromData
            dl = address And &HFF
            dh = Round((address And &H300) / 256, 0)
            ' Each byte is read one at a time, with the address split into high and low bytes the
            ' same way as for the page write.
            result = Sendtoatmelx(&HA0, dh, dl, &H0, "r")
            If result = readdata Then
            Else
                If MsgBox("Verify ERROR EEprom good = " & Hex(readdata) & "  bad = " & Hex(result) & "     address = " & Hex(address), MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                    ResetProgramMode()
                    Form1.panel1.Hide()
                    FlagCancel = True
                    Exit Sub
                End If
            End If
            count = count + 1
            Form1.ProgressBar1.Value = count
            address += 1

        Next
        Form1.panel1.Hide()
    End Sub
End Module

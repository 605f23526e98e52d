Imports System.Math
Imports System.IO
Imports System.Array


''' <summary>
''' Shared state for the utility, plus hex-file parsing, bit-level transfer, and flash programming
''' and verifying. All device access goes through WriteEC and ReadEC.
''' </summary>
Module Module1

    ''' <summary>
    ''' Port indices for WriteEC and ReadEC. In Dout, bit &amp;H8 is Reset, &amp;H4 is Sck and
    ''' &amp;H1 is Mosi. In Din, bit &amp;H2 is Miso. DirPort bits that are set make pins outputs.
    ''' </summary>
    Const DinPort = &H29
    Const DirPort = &H2A
    Const DoutPort = &H2B
    Const MsrWrite = &H3B
    Const MsrRead = &H3A


    'Globals
    Public FileName As String = "c:\650_decoder.hex"
    Public EEpromfileName As String = "c:\eeprom.hex"
    Public DataRead As String
    ''' <summary>
    ''' One byte per flash byte address starting at 0, with gaps filled with 255. Program and Verify
    ''' rely on list index equalling byte address.
    ''' </summary>
    Public Filedata As New ArrayList
    Public offset As Integer
    Public bv As String = ""
    Public Din As Byte = &H0
    Public Dir As Byte = &H0
    Public Dout As Byte = &H0
    Public tflag As Boolean = False
    Public ButtonNumber As Byte = 255
    Public bi As Byte
    Public strUserData As String
    Public FlagCancel As Boolean = False
    Public NCflag As Boolean = False 'not connected flag
    Public Health As Boolean = False

    'Screen Constants
    Public ScreenWidth As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
    Public ScreenHeight As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
    ''' <summary>
    ''' Parses Intel hex lines: byte count at chars 2-3, address at 4-7, record type at 8-9, data
    ''' from char 10. The checksum is not read. Reading stops at a line whose chars 8-11 are "01FF",
    ''' or at the end of the file.
    ''' </summary>
    Public Sub GetFileData(ByVal FileName As String)
        Dim prevaddress As Integer = 0
        Dim tempaddress As Integer
        Dim i As Integer
        Dim j As Integer
        Dim info As String
        Dim binaryText As String
        Dim s As New ArrayList
        Dim reader As New StreamReader(FileName)

        s.Clear()
        Filedata.Clear()

        Do Until reader.EndOfStream
            info = reader.ReadLine()
            If Mid(info, 8, 4) = "01FF" Then
                Exit Do
            ElseIf Mid(info, 8, 2) = "02" Then
                LoadExtendedAddress(info)
            Else
                s.Add(info)
            End If
        Loop
        reader.Close()

        For Each info In s
            binaryText = StringToBinary(Mid(info, 4, 4))
            tempaddress = BinarytoDecimal(binaryText)
            ' Records must come in ascending address order. Only forward gaps are filled: a record
            ' ending at &H0010 followed by one at &H0020 adds 16 bytes of 255.
            If tempaddress <> prevaddress Then
                For i = 1 To tempaddress - prevaddress
                    Filedata.Add(255)
                    prevaddress = prevaddress + 1
                Next
            End If
            j = BinarytoDecimal(StringToBinary(Mid(info, 2, 2)))
            For i = 0 To j - 1
                binaryText = StringToBinary(Mid(info, (i * 2) + 10, 2))
                Filedata.Add(CByte(BinarytoDecimal(binaryText)))
                prevaddress = prevaddress + 1
            Next
        Next
        ' *************************************
        ' ***  Little cheat, but it works.  ***
        ' *************************************
        Form1.ProgressBar1.Maximum = Filedata.Count
        Form1.ProgressBar1.Value = 0
    End Sub
    ' ****************************************************************************
    ' ***  This component programms memory into the Flash.                     ***
    ' ***  Its call does not have any data associated with it.                 ***
    ' ***  The data to be programmed is an ArrayList called FileData.  Each    ***
    ' ***  Row in the ArrayList is a byte of data.  The ArrayList is readonly  ***
    ' ***  and must not be written to here.                                    ***
    ' ****************************************************************************
    Public Sub Program()
        ' Bytes are loaded in pairs into page slot iter. 32 pairs make one 64-byte page. The page
        ' is written using iteration - 1, the last word index. For example, after 128 bytes
        ' iteration is 64 and the address is 63.
        Dim iteration As Integer = 0

        'j2 = pointer for filedata
        Dim dataByte As Byte
        Dim j2 As Integer
        'iter = indicates which page address (1 of 32)
        Dim iter As Byte = 0
        j2 = 0
        Dim PageNumber As Byte = 0


        Form1.Label2Setup("Writing Flash Memory")
        Form1.panel1.Show()
        Application.DoEvents()
        Form1.panel1.BringToFront()


        For Each dataByte In Filedata


            ' Even indices load with &H40 and odd indices with &H48. iter and iteration advance
            ' only after the odd byte, so both count whole words.
            If j2 / 2 = Int(j2 / 2) Then   'load every other byte in the array rather than byte by byte
                Sendtoatmelx(&H40, 0, iter, dataByte, "n")
                j2 = j2 + 1
                Form1.ProgressBar1.Value = j2
            Else
                Sendtoatmelx(&H48, 0, iter, dataByte, "n")
                iteration = iteration + 1
                iter = iter + 1
                j2 = j2 + 1
                Form1.ProgressBar1.Value = j2
            End If
            If iter = 32 Then
                WriteProgramMemoryPage(iteration - 1)
                iter = 0
                Application.DoEvents()
            End If

        Next

        ' An odd last byte was loaded without advancing iter and iteration; its word still counts,
        ' so its page is written below even when the pages before it are full.
        If j2 Mod 2 = 1 Then
            iteration = iteration + 1
            iter = iter + 1
        End If

        ' iter = 0 means the last full page was already written inside the loop.
        If iter = 0 Then
            Return
        Else
            WriteProgramMemoryPage(iteration - 1)
        End If

    End Sub

    ' ****************************************************************************************


    Private Sub WriteProgramMemoryPage(ByVal address As Integer)
        Dim addressH As Byte
        Dim addressL As Byte
        ' addressH is the exact high byte. Masking with &HE0 keeps the 32-word page start: 63
        ' (&H3F) gives &H20.
        addressH = Round((address And &HFF00) / 256, 0)
        addressL = (address And &HE0)
        Sendtoatmelx(&H4C, addressH, addressL, &H0, "n")
        PollRdy()
    End Sub

    ''' <summary>
    ''' Builds bits 32 down to 0, strips leading zeros until 8 characters remain, then pads to an
    ''' even length. 5 gives "00000101", and 300 gives "0100101100".
    ''' </summary>
    Public Function DecimaltoBinary(ByVal x As Integer) As String
        Dim tNibble As String = ""
        Dim Place1 As Integer = 32

        Do
            If x >= 2 ^ (Place1) Then
                x = x - 2 ^ (Place1)
                tNibble = tNibble & "1"
            Else
                tNibble = tNibble + "0"
            End If
            Place1 = Place1 - 1
        Loop While Place1 >= 0
        For i As Integer = 1 To tNibble.Length - 1
            If tNibble.Length = 8 Then Exit For
            If Mid(tNibble, 1, 1) = "0" Then tNibble = Mid(tNibble, 2)

        Next
        If tNibble.Length / 2 <> Int(tNibble.Length / 2) Then tNibble = "0" & tNibble

        Return tNibble
    End Function


    ''' <summary>
    ''' Sends four bytes. With "p" the reply is read after the third byte, with "r" after the
    ''' fourth. Any other value returns 0.
    ''' </summary>
    Public Function Sendtoatmelx(ByVal byte1 As Byte, ByVal byte2 As Byte, ByVal byte3 As Byte, ByVal byte4 As Byte, ByVal rbyte As String) As Byte 'Send 4 bytes
        Dim returnbyte As Byte = 0
        WriteEC(MsrWrite, byte1)
        WriteEC(MsrWrite, byte2)
        WriteEC(MsrWrite, byte3)
        If rbyte = "p" Then returnbyte = ReadEC(MsrRead)
        WriteEC(MsrWrite, byte4)
        If rbyte = "r" Then returnbyte = ReadEC(MsrRead)

        Return returnbyte

    End Function


    ''' <summary>
    ''' Most significant bit first. Mosi is set before Sck rises, and Miso is sampled while Sck is
    ''' high.
    ''' </summary>
    Public Function SendByte(ByVal byt As Byte, ByVal ReadBack As Boolean) As Byte
        Dim ReturnByte As Byte = 0
        For i As Integer = 7 To 0 Step -1
            If (2 ^ i And byt) = 0 Then
                SendMOSI(0)
            Else
                SendMOSI(1)
            End If
            SendSck(1)
            If (ReadBack = True) AndAlso (GetMISO() = 1) Then
                ReturnByte = ReturnByte + 2 ^ i
            End If
            SendSck(0)
        Next
        Return ReturnByte
    End Function


    ''' <summary>
    ''' Four bits per hex character. Characters that are not hex add nothing and shorten the result.
    ''' Also overwrites the module-level bv.
    ''' </summary>
    Public Function StringToBinary(ByVal sValue As String) As String

        bv = ""
        For i As Int32 = 1 To sValue.Length
            bv = bv & FormBinarystring(Mid(sValue, i, 1))
        Next
        Return bv

    End Function

    Public Function FormBinarystring(ByVal sHexChar As String) As String

        Dim bin As String = ""

        Select Case UCase(sHexChar)
            Case "0" : bin = "0000"
            Case "1" : bin = "0001"
            Case "2" : bin = "0010"
            Case "3" : bin = "0011"
            Case "4" : bin = "0100"
            Case "5" : bin = "0101"
            Case "6" : bin = "0110"
            Case "7" : bin = "0111"
            Case "8" : bin = "1000"
            Case "9" : bin = "1001"
            Case "A" : bin = "1010"
            Case "B" : bin = "1011"
            Case "C" : bin = "1100"
            Case "D" : bin = "1101"
            Case "E" : bin = "1110"
            Case "F" : bin = "1111"

        End Select

        Return bin

    End Function


    ''' <summary>
    ''' The rightmost character has weight 1. Each character must convert with CDbl, and any nonzero
    ''' value counts as 1. "00011111" gives 31.
    ''' </summary>
    Public Function BinarytoDecimal(ByVal sBin As String) As Integer

        Dim i As Integer
        Dim j As Integer = 0
        Dim bn As Integer

        For i = sBin.Length To 1 Step -1
            If CDbl(Mid(sBin, i, 1)) <> 0 Then
                bn = bn + 2 ^ j
            End If
            j = j + 1
        Next

        BinarytoDecimal = bn

    End Function
    ' ****************************************************************************************


    ' ***  Code to control bit-banging Reset, Sck, Mosi, and Miso.  These are normally done   ***
    ' ***  when a byte is transferred.  The code to send bytes is in the Sendtoatmelx call  ***
    Public Sub SendReset(ByVal data As Byte)
        ' Read-modify-write keeps the other output bits as they are. Each pin change costs one
        ' ReadEC and one WriteEC.
        Dout = ReadEC(DoutPort)
        If (data = 0) Then Dout = Dout And Not &H8 Else Dout = Dout Or &H8
        WriteEC(DoutPort, Dout)
    End Sub
    Public Sub SendSck(ByVal data As Byte)
        Dout = ReadEC(DoutPort)
        If (data = 0) Then Dout = Dout And Not &H4 Else Dout = Dout Or &H4
        WriteEC(DoutPort, Dout)
    End Sub
    Public Sub SendMOSI(ByVal data As Byte)
        Dout = ReadEC(DoutPort)
        If (data = 0) Then Dout = Dout And Not &H1 Else Dout = Dout Or &H1
        WriteEC(DoutPort, Dout)
    End Sub
    Public Function GetMISO() As Byte
        Dim data As Byte
        data = ReadEC(DinPort)
        If ((data And &H2) = 0) Then data = 0 Else data = 1

        Return data
    End Function
    ''' <summary>
    ''' Reset goes high before all pins are released as inputs.
    ''' </summary>
    Public Sub ResetProgramMode()
        SendReset(1)
        WriteEC(DirPort, &H0) 'all inputs
    End Sub
    ' ***************************************************************************


    Public Sub SetProgramMode()
        ' Sck is driven low before the pins become outputs, so no clock edge appears when they
        ' switch.
        SendSck(0)
        SendReset(0)
        WriteEC(DirPort, &HD)               'Set Reset, Sck, Mosi as outputs
        SendReset(1)
        SendReset(0)
        wait(22)                            'use minimum 22ms

        SendMOSI(1)
        SendMOSI(0)

        ' The third reply byte must echo &H53. On a mismatch there is one retry after another
        ' reset pulse. NCflag is only ever set here, never cleared.
        Dim returndata As Byte = Sendtoatmelx(&HAC, &H53, &H0, &H0, "p")   'USE p TO TELL IT TO ACT LIKE MISO IS POLLED AFTER 3 BYTES SENT
        If returndata <> &H53 Then
            SendSck(0)
            SendReset(0)
            SendReset(1)
            SendReset(0)
            wait(22)                        'use minimum time of 22ms

            returndata = Sendtoatmelx(&HAC, &H53, &H0, &H0, "p") '"p" USE POLL MODE TO READ Miso
            If returndata <> &H53 Then
                If returndata = &HFF Then NCflag = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only the first data byte of the record, at chars 10-11, is sent. It fits in a Byte because
    ''' it is two hex characters.
    ''' </summary>
    Public Sub LoadExtendedAddress(ByVal data As String)

        Dim s As String = StringToBinary(Mid(data, 10, 2))
        Sendtoatmelx(&H4D, &H0, BinarytoDecimal(s), &H0, "n")


    End Sub
    Public Sub wait(ByVal ms As Integer)
        System.Threading.Thread.Sleep(ms)
    End Sub
    ''' <summary>
    ''' Verify() verifies the contents of the Flash Memory
    ''' against the array FileData.  FileData contains a byte of
    ''' data in each row.  If an error is detected and the user
    ''' cancels, the procedure terminates
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Verify()

        ' Even entries read with &H20 and odd entries with &H28 at word address address, which
        ' advances only after the odd byte. Index 5 reads word 2 with &H28. OK on an error
        ' continues; Cancel leaves program mode and sets FlagCancel.
        Dim readdata As Integer
        Dim count As Integer = 0
        Dim address As Integer = 0
        Dim dl, dh, result As Byte
        Dim progbyte As Byte
        Form1.ProgressBar1.Value = 0
        Form1.Label2Setup("Verifying Flash Memory")
        Application.DoEvents()
        For Each readdata In Filedata

            dl = address And &HFF
            ' Covers word addresses up to &HFFFF.
            dh = Round((address And &HFF00) / 256, 0)

            'Verify 2 bytes at a time before displaying count on progress bar.
            'This saves time updating the characters on the screen
            If count / 2 = Int(count / 2) Then
                result = Sendtoatmelx(&H20, dh, dl, &H0, "r")

                If result = readdata Then
                Else
                    If MsgBox("Verify ERROR good = " & Hex(readdata) & "h  bad = " & Hex(result) & "h     address = " & Hex(address) & "h", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                        ResetProgramMode()
                        Form1.panel1.Hide()
                        FlagCancel = True
                        Exit Sub
                    End If
                End If
                count = count + 1
                Form1.ProgressBar1.Value = count

            Else
                progbyte = Sendtoatmelx(&H28, dh, dl, &H0, "r")
                If progbyte = readdata Then
                Else
                    If MsgBox("Verify ERROR good = " & Hex(readdata) & "h  bad = " & Hex(progbyte) & "h     address = " & Hex(address) & "h", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                        ResetProgramMode()
                        Form1.panel1.Hide()
                        FlagCancel = True
                        Exit Sub
                    End If
                End If

                count = count + 1
                address += 1
            End If '(count / 2 decision code)
            Form1.ProgressBar1.Value = count
            Application.DoEvents()


        Next

    End Sub
    Public Sub PollRdy()


        Do While Sendtoatmelx(&HF0, &H0, &H0, &H0, "r") And &H1
        Loop
    End Sub

    ''' <summary>
    ''' Reads byte pairs from word &amp;H40 upward. Stops at a first byte of 0 or 255, or a second
    ''' byte of 0.
    ''' </summary>
    Public Sub GetFirmwareRev()
        SetProgramMode()
        Dim secondByte As Byte

        Dim wordAddress As Byte

        Dim firmwarerev As String = ""

        wordAddress = &H40
        Dim firstByte As Byte
        Do
            firstByte = Sendtoatmelx(&H20, &H0, wordAddress, &H0, "r")

            If firstByte = 0 Or firstByte = 255 Then Exit Do


            firmwarerev = firmwarerev + Chr(firstByte)

            secondByte = Sendtoatmelx(&H28, &H0, wordAddress, &H0, "r")
            If secondByte = 0 Then Exit Do
            firmwarerev = firmwarerev + Chr(secondByte)

            wordAddress = wordAddress + 1


        Loop
        ResetProgramMode()

        ' firstByte keeps the value that ended the loop, so 255 at any later word also shows this
        ' text.
        If firstByte = 255 Then
            Form1.Label1.Text = "Firmware NOT PROGRAMMED"

        ElseIf LCase(firmwarerev).IndexOf("firmware") <> -1 Then
            Form1.Label1.Text = firmwarerev
        Else
            Form1.Label1.Text = ""
        End If

    End Sub

End Module

''' <summary>
''' The rules that the jobs rest on: how fields are encoded for the reader, how a hex file is read,
''' and the binary strings that the parsing goes through.
''' </summary>
Public Class RuleTests

    <Fact>
    Sub FieldsAreEncodedForTheReaderAndDecodedBack()
        Dim f = StartForm1()
        Dim pad = Chr(255)
        ' Each field is padded with 255 to ten bytes: "^M" becomes byte 13 plus nine pads.
        Assert.Equal(Chr(13) & StrDup(9, pad), f.ConvertControl("^M"))
        ' Four ^ pairs and two plain characters make six bytes, followed by four pads.
        Assert.Equal(Chr(17) & Chr(18) & Chr(19) & Chr(20) & "|`" & StrDup(4, pad), f.ConvertControl("^Q^R^S^T|`"))
        ' Ten plain characters fill the field, so no padding is added.
        Assert.Equal("0123456789", f.ConvertControl("0123456789"))
        ' A trailing ^ with nothing after it stays as a literal character, giving two bytes and
        ' eight pads.
        Assert.Equal("a^" & StrDup(8, pad), f.ConvertControl("a^"))

        ' Padding is dropped wherever it stands, and bytes below 32 come back as ^ pairs.
        SetProgramMode()
        ' Addresses 90 to 99 hold TrackSeparator. Tracing: 27 gives "^[", 255 is dropped, "x"
        ' stays, 31 gives "^_", five 255s are dropped, and "y" stays.
        Dim raw() As Byte = {27, &HFF, Asc("x"), 31, &HFF, &HFF, &HFF, &HFF, &HFF, Asc("y")}
        For i = 0 To 9
            f.WriteEEprom(raw(i), 90 + i)
        Next
        f.WriteEEprom(&HFF, 9)
        ResetProgramMode()
        ' Programming mode is left first, and the load then runs through the form's own handler.
        f.LoadFromMSR.PerformClick()
        Assert.Equal("^[x^_y", f.TrackSeparator.Text)

        ' An erased delay byte is past the delay list and leaves the emulation's 3 ms.
        Assert.Equal(3, f.Delay.SelectedIndex)
        Assert.True(f.Enabled)
    End Sub

    <Fact>
    Sub GetFileDataFillsGapsWithFFAndStopsAtTheEndRecordOrTheFilesEnd()
        Dim hex = IO.Path.GetTempFileName()
        ' The data is 4 bytes at 0 and 2 bytes at 0x10, so the 12 bytes from 4 to 0x0F become 255.
        Dim lines = {":020000020000FC", ":0400000001020304F2", ":02001000AABB89", ":00000001FF"}
        Dim expected = {1, 2, 3, 4}.Concat(Enumerable.Repeat(255, 12)).Concat({&HAA, &HBB})
        Try
            IO.File.WriteAllLines(hex, lines)
            GetFileData(hex)
            Assert.Equal(expected, Filedata.Cast(Of Object).Select(Function(b) CInt(b)))

            ' With the end record dropped, the same 18 bytes show that reading also stops at the
            ' end of the file.
            IO.File.WriteAllLines(hex, lines.Take(3))
            GetFileData(hex)
            Assert.Equal(expected, Filedata.Cast(Of Object).Select(Function(b) CInt(b)))
            GetEEpromData(hex)
            ' EEPromData takes each record's data bytes in order, with no gap fill. The leading
            ' two zeros are the address record's data.
            Assert.Equal({0, 0, 1, 2, 3, 4, &HAA, &HBB}, EEPromData.Cast(Of Object).Select(Function(b) CInt(b)))
        Finally
            IO.File.Delete(hex)
        End Try
    End Sub

    <Fact>
    Sub ProgramWaitsForEachPageAndWritesAnOddLastByte()
        StartForm1()
        Dim hex = IO.Path.GetTempFileName()
        ' Records at 0x00 and 0x40 and one byte at 0x80 make 0x81 bytes, an odd count that ends
        ' mid-word.
        IO.File.WriteAllLines(hex, {":100000000102030405060708090A0B0C0D0E0F1068", ":100040004142434445464748494A4B4C4D4E4F5028",
            ":010080005A25", ":00000001FF"})
        Try
            GetFileData(hex)
        Finally
            IO.File.Delete(hex)
        End Try

        SetProgramMode()
        ' This is the AVR chip-erase instruction, and PollRdy waits until the chip is ready.
        Sendtoatmelx(&HAC, &H80, 0, 0, "n")
        PollRdy()
        Program()
        ' Reads flash word by word at word address i \ 2: &H20 reads the low byte for even i, and
        ' &H28 reads the high byte for odd i.
        Dim flash = Enumerable.Range(0, Filedata.Count).Select(Function(i) CInt(Sendtoatmelx(If(i Mod 2 = 0, &H20, &H28), 0, i \ 2, 0, "r"))).ToList()
        ResetProgramMode()

        Assert.Equal(&H81, flash.Count)
        Assert.Equal(Filedata.Cast(Of Object).Select(Function(b) CInt(b)), flash)
    End Sub

    <Fact>
    Sub BinaryStringsConvertBothWays()
        Assert.Equal("00000101", DecimaltoBinary(5))
        ' 300 needs nine bits but comes back as ten digits.
        Assert.Equal("0100101100", DecimaltoBinary(300))
        Assert.Equal(31, BinarytoDecimal("00011111"))
        Assert.Equal(300, BinarytoDecimal(DecimaltoBinary(300)))
        ' The hex text is read regardless of case: "aB" gives 0xAB, which is 171.
        Assert.Equal(&HAB, BinarytoDecimal(StringToBinary("aB")))
    End Sub

End Class

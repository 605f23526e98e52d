' Turns byte-wide port reads and writes from j2util.dll into an indexed write (WriteEC) and an
' indexed read (ReadEC), using port 102 for commands and status and port 98 for index and data.
' Both poll status bits on port 102 between steps, and Module1's pin and programming routines
' reach the hardware through these two calls.
Imports System.Runtime.InteropServices
Imports System.Math
Imports System.Array
Imports System.Threading
Module Module2
    <DllImport("j2util.dll")> Public Function Inp(ByVal port As Short) As Byte
    End Function
    <DllImport("j2util.dll")> Public Function Outp(ByVal port As Short, ByVal data As Short) As Boolean
    End Function
    <DllImport("j2util.dll")> Public Function Inpw(ByVal port As Short) As Short
    End Function
    <DllImport("j2util.dll")> Public Function Outpw(ByVal port As Short, ByVal data As Short) As Boolean
    End Function
    ''' <summary>
    ''' Status bit &amp;H2 must clear before each following write.
    ''' </summary>
    Public Sub WriteEC(ByVal index As Byte, ByVal data As Byte)
        Outp(102, &H81)
        Do While (Inp(102) And &H2)
        Loop
        Outp(98, index)
        Do While (Inp(102) And &H2)
        Loop
        Outp(98, data)
        Do While (Inp(102) And &H2)
        Loop
    End Sub

    ''' <summary>
    ''' Repeats the whole handshake until both polls succeed within 8192 tries each; there is no
    ''' limit on the outer retries, so the caller stays here until the device answers.
    ''' </summary>
    Public Function ReadEC(ByVal index As Byte) As Byte

        Dim timeout As Long
        Do
            Outp(102, &H80)
            timeout = 1
            Do
                If (Inp(102) And &H2) = 0 Then Exit Do
                timeout = timeout + 1
            Loop While timeout <= 8192
            ' Continue Do jumps to the outer condition, which sees timeout above 8192 and starts
            ' again from the &H80 command.
            If timeout > 8192 Then Continue Do

            wait(2)

            Outp(98, index)
            timeout = 1
            Do
                If (Inp(102) And &H1) <> 0 Then Exit Do
                timeout = timeout + 1
            Loop While timeout <= 8192
        Loop While timeout > 8192
        Return Inp(98)
    End Function


End Module

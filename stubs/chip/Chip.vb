' Stand-in for the ATmega8 that runs the 128-word bootloader at the far end of the serial line.
' It speaks the bootloader's protocol on standard input and output (chip.sh links them to a pty):
' sends "B" at start; reads Intel HEX text; "!" for each byte where a record should start with
' ":" and does not, "#" for a record whose checksum is wrong; keeps data record bytes at their
' address in an 8 KB flash image (erased bytes FF); after the end-of-file record sends "D",
' writes the image to the file named by its argument and exits. It sends nothing else.
Imports System.IO

Module Chip
    Dim input As Stream = Console.OpenStandardInput()
    Dim output As Stream = Console.OpenStandardOutput()
    Dim sum As Integer

    Sub Main(args As String())
        Dim flash(8191) As Byte
        For i = 0 To flash.Length - 1
            flash(i) = &HFF
        Next
        Send("B"c)
        Do
            Dim c = input.ReadByte()
            If c < 0 Then Return
            If c = 13 OrElse c = 10 Then Continue Do
            If c <> Asc(":"c) Then
                Send("!"c)
                Continue Do
            End If
            sum = 0
            Dim count = ReadHex()
            Dim address = ReadHex() * 256 + ReadHex()
            Dim type = ReadHex()
            For i = 0 To count - 1
                Dim b = ReadHex()
                If type = 0 AndAlso address + i < flash.Length Then flash(address + i) = CByte(b)
            Next
            ReadHex()
            If (sum And 255) <> 0 Then Send("#"c)
            If type = 1 Then
                Send("D"c)
                File.WriteAllBytes(args(0), flash)
                ' The rest of the line still comes from the PC: take it before the line closes.
                Do
                    c = input.ReadByte()
                Loop Until c < 0 OrElse c = 10
                Return
            End If
        Loop
    End Sub

    ' Two hex digits as the bootloader reads them, added to the record's sum.
    Function ReadHex() As Integer
        Dim value = 0
        For i = 1 To 2
            Dim digit = input.ReadByte() - 48
            If digit > 9 Then digit -= 7
            value = value * 16 + (digit And 15)
        Next
        sum += value
        Return value
    End Function

    Sub Send(c As Char)
        output.WriteByte(CByte(AscW(c)))
        output.Flush()
    End Sub
End Module

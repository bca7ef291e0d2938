' Stand-in for the LPC1768 board's bootloader, which is not to be had here: a plain program on the
' far end of a serial link (its standard input and output, as socat's EXEC gives them) that answers
' the bootloader's commands and prints each command it gets on its standard error.
' Usage: Board FLASH ERRLOG. FLASH is the file that holds its flash (made blank, 512 KB, when it is
' missing; a smaller file is a smaller flash). ERRLOG holds its error log, one record a line.
Module Board
    Const SOFTWAREID As String = "100"

    Sub Main(ByVal args() As String)
        Dim flash As String = args(0), errlog As String = args(1)
        If Not File.Exists(flash) Then File.WriteAllBytes(flash, Blank(&H80000))
        Dim input As Stream = Console.OpenStandardInput()
        Dim output As Stream = Console.OpenStandardOutput()
        Dim cmd As String = Nothing
        Do
            Dim c As Integer = input.ReadByte()
            If c < 0 Then Exit Do
            ' Every command is "X", its text, "Y"; the hex digits of a pm line hold neither letter.
            If c = AscW("X"c) Then cmd = ""
            If cmd Is Nothing Then Continue Do
            cmd &= ChrW(c)
            If c = AscW("Y"c) Then
                Console.Error.WriteLine(cmd)
                Dim reply() As Byte = Text.Encoding.ASCII.GetBytes(Answer(cmd, flash, errlog))
                output.Write(reply, 0, reply.Length)
                output.Flush()
                cmd = Nothing
            End If
        Loop
    End Sub

    Function Answer(ByVal cmd As String, ByVal flash As String, ByVal errlog As String) As String
        Select Case cmd
            Case "X11Y" ' software id
                Return "<" & SOFTWAREID & ">"
            Case "X44Y" ' erase the flash
                File.WriteAllBytes(flash, Blank(New FileInfo(flash).Length))
            Case "X33Y" ' send the error log: 4 characters, the record count, "#" before each record
                Dim records() As String = If(File.Exists(errlog), File.ReadAllLines(errlog), New String() {})
                Return cmd & records.Length.ToString("0000") & String.Concat(records.Select(Function(r) "#" & r))
            Case "X77Y" ' erase the error log
                File.WriteAllText(errlog, "")
            Case "X88Y", "X99Y" ' load factory defaults; end programming
            Case Else
                Return Program(cmd, flash)
        End Select
        Return ""
    End Function

    ' A pm line: "X", 4 hex digits of address / 256, 4 hex digits of the 16-bit sum of the 256 bytes,
    ' 512 hex digits of data, "Y". Written into the flash and answered "." when the sum fits and the
    ' flash holds that address; else answered "E".
    Function Program(ByVal cmd As String, ByVal flash As String) As String
        If cmd.Length <> 522 Then Return "E"
        Dim block As Integer = Convert.ToInt32(cmd.Substring(1, 4), 16)
        Dim data(255) As Byte
        For i As Integer = 0 To 255
            data(i) = Convert.ToByte(cmd.Substring(9 + 2 * i, 2), 16)
        Next
        If (data.Sum(Function(b) CInt(b)) And &HFFFF) <> Convert.ToInt32(cmd.Substring(5, 4), 16) Then Return "E"
        Using f As New FileStream(flash, FileMode.Open)
            If (block + 1) * 256 > f.Length Then Return "E"
            f.Position = block * 256
            f.Write(data, 0, 256)
        End Using
        Return "."
    End Function

    Function Blank(ByVal size As Long) As Byte()
        Return Enumerable.Repeat(CByte(&HFF), CInt(size)).ToArray()
    End Function
End Module

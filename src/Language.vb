' Shared state and serial routines that send frames through Fm_Bootload.MSComm1. A frame is the
' letter X, then each byte as two ASCII hex characters from TxHex, then Y, with MicroDelay pausing
' between characters.
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Module Language
    Public Const BASEADDR As Integer = &H100 '256
    Public Const MaxRetry As Short = 10
    Public Const FWUAPP As Short = 1
    Public Const ERRLOGAPP As Short = 2
    Public packcnt As Short
    Public lastpack As Short
    Public retry As Short
    Public retrycnt As Short
    Public logcnt As Short
    Public logsize As Short
    Public logretry As Short
    Public apptype As Short
    Public swidget As Short
    Public prevlen As Integer
    Public logtext As String
    Public swid As String
    Public VERSION As String
    Public APPNAME As String
    Public APPCAPT As String
    Public BETAVER As String
    Public MYNAME As String
    Public MYFILENAME As String
    Public PCCommPort As String
    Public fbck As String
    Public replyto As Boolean
    Public glog As Boolean
    Public getlen As Boolean
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    Public b() As Byte

    ''' <summary>
    ''' Sends a 19-byte request: 0x33, the pack number's high byte then low byte, and 16 zero bytes,
    ''' so pack 300 goes out as 01 and 2C.
    ''' </summary>
    Public Sub SendGetLogPack(ByRef pack As Short)
        Dim i As Short
        Dim tb As Byte
        'Open the buffer
        Fm_Bootload.MSComm1.Output = "X"
        MicroDelay()
        TxHex(&H33S)
        tb = pack \ BASEADDR
        TxHex(tb)
        tb = pack Mod BASEADDR
        TxHex(tb)
        For i = 0 To 15
            TxHex(0)
        Next
        Fm_Bootload.MSComm1.Output = "Y"
    End Sub

    ''' <summary>
    ''' Busy-waits by counting to 300, so the pause depends on processor speed rather than on a
    ''' timer.
    ''' </summary>
    Public Sub MicroDelay()
        Dim i As Integer
        Dim d As Integer
        For i = 1 To 300
            d = d + 1
        Next i
    End Sub

    ''' <summary>
    ''' Sends the string one character at a time with a pause after each; an empty string sends
    ''' nothing.
    ''' </summary>
    Public Sub SendCommand(ByRef ts As String)
        Dim x As Short
        Dim ln As Short
        ln = Len(ts)
        For x = 1 To ln
            Fm_Bootload.MSComm1.Output = Mid(ts, x, 1)
            MicroDelay()
        Next x
    End Sub

    Public Sub TxHex(ByRef xx As Byte) 'Converts a byte in hex format and transmits
        Dim hiByte As Byte, lobyte As Byte
        ' Extract high nibble
        ' convert to ASCII
        hiByte = xx \ 16 + 48
        lobyte = xx Mod 16 + 48
        If hiByte > 57 Then
            hiByte = hiByte + 7
        End If
        If lobyte > 57 Then
            lobyte = lobyte + 7
        End If
        Fm_Bootload.MSComm1.Output = Chr(hiByte)
        MicroDelay()
        Fm_Bootload.MSComm1.Output = Chr(lobyte)
        MicroDelay()
    End Sub
End Module

''' <summary>
''' Loads a binary image into mem and writes xx.vb, a Visual Basic source file whose initpm sub
''' fills pm with one hex text line per 256-byte block that holds data. Bytes past the end of the
''' file read as 0xFF, and lastline ends as the index of the last line written.
''' </summary>
Module ImportHEX
Public mem(524288) As Byte
Public pm(3000) As String

Function ImportHEXFile(ByRef InHEXFile As String) As Short
    On Error GoTo EXCEPTION
    Dim fn As Short
    Dim tf As Object
    Dim ED As String
    Dim x As Short 'Holds the current line
    Dim cnt As Short
    Dim i As Integer, j As Integer
    Dim a As Integer

    fn = FreeFile

    tf = CreateObject("Scripting.FileSystemObject")

    tf = tf.CreateTextFile(My.Application.Info.DirectoryPath & "\xx.vb", True)
    MsgBox("Inhexfile: " & InHEXFile)
    For i = 0 To 524287
        mem(i) = &HFF
    Next

    tf.writeline("Module xx" & vbCrLf & "public sub initpm()")
    x = 0
    Dim fsize As Integer
    fsize = FileLen(My.Application.Info.DirectoryPath & "\" & InHEXFile & ".bin")
    FileOpen(fn, My.Application.Info.DirectoryPath & "\" & InHEXFile & ".bin", OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)
    For i = 0 To fsize - 1
        FileGet(fn, mem(i), i + 1)
    Next i
    FileClose(fn)
    For i = fsize To 524287
        mem(i) = &HFF
    Next
    ' Blocks made only of 0xFF bytes get no pm entry, so x counts only used blocks.
    For i = 0 To 524287 Step 256
        cnt = 0
        For j = 0 To 255
            If mem(i + j) <> &HFF Then cnt = cnt + 1
        Next j
        If cnt > 0 Then
            'Create a checksum
            a = 0
            For j = 0 To 255
                a = a + mem(i + j)
            Next j
            a = a And &HFFFF

            ' Each line is X, a 4-digit block number (i/256 plus 0x20, so i = 0x300 gives 0023), a
            ' 4-digit byte sum, 512 hex digits, then Y.
            ED = vbTab & "pm(" & Trim(Str(x)) & ")=""X" & Dec2Hex((i + &H2000) / 256, 4) & Dec2Hex(a, 4) & ""

            For j = 0 To 255
                ED = ED & Dec2Hex(mem(i + j), 2) & ""
            Next j
            ED = ED & "Y"""
            tf.writeline(ED)
            x = x + 1

        End If
    Next

    ' With no used blocks x stays 0 and lastline becomes -1.
    lastline = x - 1

    tf.writeline(vbTab & "lastline = " & Str(lastline))
    tf.writeline("end sub" & vbCrLf & "End Module" & vbCrLf)
    tf.Close()


    ' On success the result is never assigned, so the function returns 0.
    Exit Function

EXCEPTION:
    MsgBox("ERROR! " & Err.Description & Str(i) & Str(fn))
    ' An error skips the closes above, so both files are closed here; tf is the text file only once
    ' CreateTextFile has worked. A nonzero result tells the caller that the conversion failed.
    FileClose(fn)
    If TypeName(tf) = "TextStream" Then tf.Close()
    ImportHEXFile = -1
End Function

''' <summary>
''' Gives the value in uppercase hex, keeping only the rightmost MyWidth digits or zero-padding on
''' the left: 10 at width 2 gives 0A, and &amp;H12345 at width 4 gives 2345.
''' </summary>
Function Dec2Hex(ByRef MyInteger As Object, ByRef MyWidth As Object) As String
    Dim tmp As String
    Dim i, j As Integer
    i = MyWidth
    j = MyInteger

    tmp = Hex(j)
    If Len(tmp) > i Then
        Dec2Hex = Mid(tmp, Len(tmp) - i + 1, i)
    Else
        While Len(tmp) <> i
            tmp = "0" & tmp
        End While
        Dec2Hex = tmp
    End If
End Function

End Module

''' <summary>
''' Holds a shared lastline count; both device routines just return 1.
''' </summary>
Module IAP
Public lastline As Integer
Function EraseDevice() As Short
    EraseDevice = 1
End Function

Function WriteDevice() As Short
    WriteDevice = 1
End Function


End Module

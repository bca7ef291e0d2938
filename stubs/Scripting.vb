' Stand-in for the Scripting.FileSystemObject COM class, which is not to be had here (no COM):
' CreateObject("Scripting.FileSystemObject") makes this class; only the members FWU1768 calls.
Imports System.IO

Namespace Scripting

    Public Class FileSystemObject
        Public Function CreateTextFile(ByVal path As String, ByVal overwrite As Boolean) As TextStream
            Return New TextStream(New FileStream(path, If(overwrite, FileMode.Create, FileMode.CreateNew)))
        End Function
    End Class

    ''' <summary>A text file being written; lines end in CR LF.</summary>
    Public Class TextStream
        Private ReadOnly writer As StreamWriter

        Friend Sub New(ByVal stream As Stream)
            writer = New StreamWriter(stream) With {.NewLine = vbCrLf}
        End Sub

        Public Sub WriteLine(ByVal text As String)
            writer.WriteLine(text)
        End Sub

        Public Sub Close()
            writer.Close()
        End Sub
    End Class

End Namespace

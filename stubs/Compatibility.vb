' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6), which is
' not to be had here: only the members that FWU1768 calls.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>A VB6 String * n: always n characters long, padded with spaces.</summary>
    Public Class FixedLengthString
        Private ReadOnly length As Integer
        Private text As String

        Public Sub New(ByVal length As Integer)
            Me.length = length
            text = Space(length)
        End Sub

        Public Property Value() As String
            Get
                Return text
            End Get
            Set(ByVal v As String)
                text = Left(v & Space(length), length)
            End Set
        End Property
    End Class

    ''' <summary>A VB6 menu control array: holds each menu item under its index.</summary>
    Public Class ToolStripMenuItemArray
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly items As New Dictionary(Of Short, ToolStripMenuItem)

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetIndex(ByVal item As ToolStripMenuItem, ByVal index As Short)
            items(index) = item
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Module Support
        ''' <summary>Twips (1440 an inch) to pixels at the screen's DPI.</summary>
        Public Function TwipsToPixelsX(ByVal twips As Double) As Integer
            Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                Return CInt(twips * g.DpiX / 1440)
            End Using
        End Function

        Public Function TwipsToPixelsY(ByVal twips As Double) As Integer
            Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                Return CInt(twips * g.DpiY / 1440)
            End Using
        End Function
    End Module

End Namespace

' Stand-in for the Visual Basic PowerPacks shapes, which are not to be had here: a ShapeContainer
' that draws its RectangleShapes as the designer sets them.
Namespace Microsoft.VisualBasic.PowerPacks

    Public Enum FillStyle
        Transparent
        Solid
    End Enum

    Public MustInherit Class Shape
    End Class

    Public Class RectangleShape
        Inherits Shape
        Public Property Name As String
        Public Property Location As Point
        Public Property Size As Size
        Public Property BackColor As Color
        Public Property BorderColor As Color
        Public Property FillColor As Color
        Public Property FillStyle As FillStyle
    End Class

    Public Class ShapeContainer
        Inherits Control

        Public ReadOnly Property Shapes As New List(Of Shape)

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' BackColor is never painted here, whereas PowerPacks fills a shape with it when its
            ' BackStyle is Opaque.
            For Each s As RectangleShape In Shapes
                Dim r As New Rectangle(s.Location, s.Size)
                If s.FillStyle = FillStyle.Solid Then
                    Using b As New SolidBrush(s.FillColor)
                        e.Graphics.FillRectangle(b, r)
                    End Using
                End If
                Using p As New Pen(s.BorderColor)
                    e.Graphics.DrawRectangle(p, r)
                End Using
            Next
        End Sub
    End Class

End Namespace

' Stand-in for Microsoft.VisualBasic.PowerPacks, which is not to be had here: only the shapes the
' main form's designer creates, and a container that draws each rectangle's border.
Namespace Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
    End Class

    Public Class RectangleShape
        Inherits Shape

        Public Property BorderColor As Color
        Public Property Location As Point
        Public Property Name As String
        Public Property Size As Size
    End Class

    Public Class ShapeContainer
        Inherits Control

        Public ReadOnly Property Shapes As New List(Of Shape)

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each rectangle In Shapes.OfType(Of RectangleShape)()
                Using pen As New Pen(rectangle.BorderColor)
                    e.Graphics.DrawRectangle(pen, New Rectangle(rectangle.Location, rectangle.Size))
                End Using
            Next
        End Sub
    End Class
End Namespace

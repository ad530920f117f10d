' Stand-in for Visual Basic PowerPacks' ShapeContainer and RectangleShape, which can't be had here,
' with just the members that RomFinder.Designer.vb uses. The container stays hidden, so it covers
' no control, and draws the outline of each of its shapes on its parent form.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
        Public Property Name As String
        Public Property Location As Point
        Public Property Size As Size
    End Class

    Public Class RectangleShape
        Inherits Shape
    End Class

    Public Class ShapeContainer
        Inherits Control

        Public ReadOnly Property Shapes As New List(Of Shape)

        Public Sub New()
            Visible = False
        End Sub

        Protected Overrides Sub OnParentChanged(e As EventArgs)
            MyBase.OnParentChanged(e)
            If Parent IsNot Nothing Then AddHandler Parent.Paint, AddressOf PaintShapes
        End Sub

        Private Sub PaintShapes(sender As Object, e As PaintEventArgs)
            For Each s As Shape In Shapes
                e.Graphics.DrawRectangle(SystemPens.WindowText, New Rectangle(Location + CType(s.Location, Size), s.Size))
            Next
        End Sub
    End Class
End Namespace

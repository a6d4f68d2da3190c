' Stand-in for Microsoft.VisualBasic.PowerPacks (ShapeContainer, Shape, RectangleShape, LineShape), which no
' registry serves. frmRO_JP declares RectangleShape and LineShape fields and puts them in a ShapeContainer
' (Shapes.AddRange); nothing sets a shape's position, size or colours, so the container only holds them.
Namespace Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
    End Class

    Public Class RectangleShape
        Inherits Shape
    End Class

    Public Class LineShape
        Inherits Shape
    End Class

    ''' <summary>The control on the form that holds the shapes.</summary>
    Public Class ShapeContainer
        Inherits UserControl
        Public ReadOnly Property Shapes As New List(Of Shape)
    End Class

End Namespace

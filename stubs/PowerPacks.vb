' Stand-in for Microsoft.VisualBasic.PowerPacks (ShapeContainer, RectangleShape, LineShape), which no registry
' serves. frmRO_JP declares RectangleShape and LineShape fields; a ShapeContainer control holds the shapes
' (set Parent or Shapes.AddRange, as a designer does) and paints them with the properties a designer sets:
' BorderColor, BorderWidth, BorderStyle, Visible; Location/Size, BackStyle/BackColor, FillStyle/FillColor,
' CornerRadius for rectangles; X1, Y1, X2, Y2 for lines.
Imports System.Drawing.Drawing2D

Namespace Microsoft.VisualBasic.PowerPacks

    Public Enum BackStyle
        Transparent = 0
        Opaque = 1
    End Enum

    Public Enum FillStyle
        Transparent = 0
        Solid = 1
    End Enum

    Public MustInherit Class Shape
        Private _parent As ShapeContainer
        Public Property Name As String
        Public Property BorderColor As Color = SystemColors.WindowText
        Public Property BorderWidth As Integer = 1
        Public Property BorderStyle As DashStyle = DashStyle.Solid
        Public Property Visible As Boolean = True

        Public Property Parent As ShapeContainer
            Get
                Return _parent
            End Get
            Set(ByVal value As ShapeContainer)
                Dim old As ShapeContainer = _parent
                _parent = value
                If old IsNot Nothing AndAlso old IsNot value Then old.Shapes.Remove(Me)
                If value IsNot Nothing AndAlso Not value.Shapes.Contains(Me) Then value.Shapes.Add(Me)
            End Set
        End Property

        Protected Function BorderPen() As Pen
            Return New Pen(BorderColor, BorderWidth) With {.DashStyle = BorderStyle}
        End Function

        Friend MustOverride Sub Draw(ByVal g As Graphics)
    End Class

    Public Class RectangleShape
        Inherits Shape
        Public Property Location As Point
        Public Property Size As Size = New Size(75, 23)
        Public Property BackStyle As BackStyle = BackStyle.Transparent
        Public Property BackColor As Color = SystemColors.Control
        Public Property FillStyle As FillStyle = FillStyle.Transparent
        Public Property FillColor As Color = Color.Black
        Public Property CornerRadius As Integer

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Dim r As New Rectangle(Location, Size)
            Using path As New GraphicsPath()
                Dim d As Integer = Math.Min(CornerRadius * 2, Math.Min(r.Width, r.Height))
                If d > 0 Then
                    path.AddArc(r.X, r.Y, d, d, 180, 90)
                    path.AddArc(r.Right - d, r.Y, d, d, 270, 90)
                    path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                    path.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
                    path.CloseFigure()
                Else
                    path.AddRectangle(r)
                End If
                If BackStyle = BackStyle.Opaque Then
                    Using b As New SolidBrush(BackColor)
                        g.FillPath(b, path)
                    End Using
                End If
                If FillStyle = FillStyle.Solid Then
                    Using b As New SolidBrush(FillColor)
                        g.FillPath(b, path)
                    End Using
                End If
                Using p As Pen = BorderPen()
                    g.DrawPath(p, path)
                End Using
            End Using
        End Sub
    End Class

    Public Class LineShape
        Inherits Shape
        Public Property X1 As Integer
        Public Property Y1 As Integer
        Public Property X2 As Integer
        Public Property Y2 As Integer

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Using p As Pen = BorderPen()
                g.DrawLine(p, X1, Y1, X2, Y2)
            End Using
        End Sub
    End Class

    Public Class ShapeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Shape)
        Private ReadOnly owner As ShapeContainer

        Friend Sub New(ByVal container As ShapeContainer)
            owner = container
        End Sub

        Public Sub AddRange(ByVal shapes As Shape())
            For Each s As Shape In shapes
                s.Parent = owner
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Shape)
            MyBase.InsertItem(index, item)
            If item.Parent IsNot owner Then item.Parent = owner
            owner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim item As Shape = Me(index)
            MyBase.RemoveItem(index)
            If item.Parent Is owner Then item.Parent = Nothing
            owner.Invalidate()
        End Sub
    End Class

    ''' <summary>A transparent control over its form that paints the shapes it holds.</summary>
    Public Class ShapeContainer
        Inherits UserControl
        Public ReadOnly Property Shapes As ShapeCollection

        Public Sub New()
            Shapes = New ShapeCollection(Me)
            Dock = DockStyle.Fill
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
            BackColor = Color.Transparent
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            For Each s As Shape In Shapes
                If s.Visible Then s.Draw(e.Graphics)
            Next
        End Sub
    End Class

End Namespace

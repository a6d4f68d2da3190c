Imports GMap.NET
Imports GMap.NET.WindowsForms

Namespace MYBCG.NET

    ''' <summary>A map marker that draws its bitmap at the marker's size.</summary>
    Public Class GMapMarkerImage
        Inherits GMapMarker

        Public Property Image As Bitmap

        Public Sub New(ByVal p As PointLatLng, ByVal image As Bitmap)
            MyBase.New(p)
            Me.Image = image
            If image IsNot Nothing Then Size = image.Size
        End Sub

        Public Overrides Sub OnRender(ByVal g As Graphics)
            If Image IsNot Nothing Then g.DrawImage(Image, New Rectangle(LocalPosition, Size))
        End Sub
    End Class

End Namespace

Namespace Demo.WindowsForms.CustomMarkers

    ''' <summary>A map marker drawn as a rectangle with its Pen.</summary>
    Public Class GmapMarkerRect
        Inherits GMapMarker

        Public Pen As New Pen(Brushes.Blue, 5)

        Public Sub New(ByVal p As PointLatLng)
            MyBase.New(p)
        End Sub

        Public Overrides Sub OnRender(ByVal g As Graphics)
            g.DrawRectangle(Pen, New Rectangle(LocalPosition, Size))
        End Sub
    End Class

End Namespace

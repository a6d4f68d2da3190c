Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms

''' <summary>
''' Travel-distance area: in 24 directions, follows the route from the centre until the travelled
''' distance (km) is reached; the points reached form a polygon in the hulls layer of the map.
''' </summary>
Public Class IsoChrones

    ''' <summary>
    ''' For each of 24 bearings (0 to 345 degrees in steps of 15), it asks OpenStreetMap for a route
    ''' from the centre to the straight-line point at the given distance in km.
    ''' </summary>
    Public Sub Calc_ISO_DIST(lat As Single, lng As Single, distance As Single)
        Dim center As New PointLatLng(lat, lng)
        Dim ring As New List(Of PointLatLng)
        For bearing As Integer = 0 To 345 Step 15
            Dim target As PointLatLng = Destination(center, bearing, distance)
            ' When no route comes back, the ring keeps the straight-line target for this bearing.
            Dim route As MapRoute = GMapProviders.OpenStreetMap.GetRoute(center, target, False, False, 14)
            Dim reached As PointLatLng = target
            If route IsNot Nothing Then
                Dim travelled As Double = 0
                ' Sums the route's leg lengths and stops at the first point where the total
                ' reaches the distance; worked number: distance 5 with legs of 2, 2 and 2 km stops
                ' at the third point, after 6 km. A shorter route ends at its last point.
                For i As Integer = 1 To route.Points.Count - 1
                    travelled += Km(route.Points(i - 1), route.Points(i))
                    reached = route.Points(i)
                    If travelled >= distance Then Exit For
                Next
            End If
            ring.Add(reached)
        Next
        ' The ring goes into the shared hull overlay, tagged ISOCHRONE; alpha 40 keeps the fill
        ' mostly see-through.
        Dim poly As New GMapPolygon(ring, "ISOCHRONE") With {.Tag = "ISOCHRONE"}
        poly.Fill = New SolidBrush(Color.FromArgb(40, Color.Blue))
        poly.Stroke = New Pen(Color.Blue, 2)
        polyHull_Overlay.Polygons.Add(poly)
    End Sub

    ''' <summary>
    ''' Finds the point a given distance and bearing away on a sphere of radius 6371 km: d is the
    ''' angle covered and b the bearing clockwise from north. Worked number: 111.2 km at bearing 0
    ''' raises latitude by about one degree.
    ''' </summary>
    Private Shared Function Destination(p As PointLatLng, bearing As Double, km As Double) As PointLatLng
        Dim r As Double = Math.PI / 180, d As Double = km / 6371.0, b As Double = bearing * r
        Dim lat2 As Double = Math.Asin(Math.Sin(p.Lat * r) * Math.Cos(d) + Math.Cos(p.Lat * r) * Math.Sin(d) * Math.Cos(b))
        Dim lng2 As Double = p.Lng * r + Math.Atan2(Math.Sin(b) * Math.Sin(d) * Math.Cos(p.Lat * r), Math.Cos(d) - Math.Sin(p.Lat * r) * Math.Sin(lat2))
        Return New PointLatLng(lat2 / r, lng2 / r)
    End Function

    ''' <summary>
    ''' Haversine distance on the same 6371 km sphere, so route lengths match the targets
    ''' Destination gives.
    ''' </summary>
    Private Shared Function Km(a As PointLatLng, b As PointLatLng) As Double
        Dim r As Double = Math.PI / 180
        Dim h As Double = Math.Sin((b.Lat - a.Lat) * r / 2) ^ 2 + Math.Cos(a.Lat * r) * Math.Cos(b.Lat * r) * Math.Sin((b.Lng - a.Lng) * r / 2) ^ 2
        Return 2 * 6371.0 * Math.Asin(Math.Sqrt(h))
    End Function
End Class

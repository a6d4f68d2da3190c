Imports GMap.NET

''' <summary>Convex hull of a set of points (monotone chain), longitude as x and latitude as y.</summary>
Public Class ConvexHullDORVANEX

    ''' <summary>Fills hull with the convex hull of the first n points, counter-clockwise, without repeating the first point.</summary>
    Public Sub chainHull_2D(points As List(Of PointLatLng), n As Integer, hull As List(Of PointLatLng))
        Dim p As List(Of PointLatLng) = points.Take(n).OrderBy(Function(q) q.Lng).ThenBy(Function(q) q.Lat).ToList()
        hull.Clear()
        If p.Count < 3 Then
            hull.AddRange(p)
            Exit Sub
        End If
        Dim lower As New List(Of PointLatLng), upper As New List(Of PointLatLng)
        For Each q In p
            While lower.Count >= 2 AndAlso Cross(lower(lower.Count - 2), lower(lower.Count - 1), q) <= 0
                lower.RemoveAt(lower.Count - 1)
            End While
            lower.Add(q)
        Next
        For i As Integer = p.Count - 1 To 0 Step -1
            While upper.Count >= 2 AndAlso Cross(upper(upper.Count - 2), upper(upper.Count - 1), p(i)) <= 0
                upper.RemoveAt(upper.Count - 1)
            End While
            upper.Add(p(i))
        Next
        lower.RemoveAt(lower.Count - 1)
        upper.RemoveAt(upper.Count - 1)
        hull.AddRange(lower)
        hull.AddRange(upper)
    End Sub

    Private Shared Function Cross(o As PointLatLng, a As PointLatLng, b As PointLatLng) As Double
        Return (a.Lng - o.Lng) * (b.Lat - o.Lat) - (a.Lat - o.Lat) * (b.Lng - o.Lng)
    End Function
End Class

Imports GMap.NET

Friend Module TacticHull
    ''' <summary>
    ''' Convex hull of the table's points (latitude in column 0, longitude in column 1), as a closed
    ''' ring: the first point is repeated at the end, so the list can be saved as a polygon.
    ''' </summary>
    Function Create__ConvexHull(ByVal points As DataTable, ByVal isMultiple As Boolean) As List(Of PointLatLng)
        Dim p As List(Of PointLatLng) = points.Rows.Cast(Of DataRow)().Select(Function(r) New PointLatLng(CDbl(r(0)), CDbl(r(1)))).Distinct().OrderBy(Function(q) q.Lat).ThenBy(Function(q) q.Lng).ToList()
        Dim hull As New List(Of PointLatLng)
        ' Andrew's monotone chain: lower half left to right, then upper half right to left.
        For Each pass As IEnumerable(Of PointLatLng) In {p, Enumerable.Reverse(p)}
            Dim start As Integer = hull.Count
            For Each q As PointLatLng In pass
                While hull.Count >= start + 2 AndAlso Cross(hull(hull.Count - 2), hull(hull.Count - 1), q) <= 0
                    hull.RemoveAt(hull.Count - 1)
                End While
                hull.Add(q)
            Next
            hull.RemoveAt(hull.Count - 1)
        Next
        If hull.Count > 0 Then hull.Add(hull(0))
        Return hull
    End Function

    Private Function Cross(ByVal o As PointLatLng, ByVal a As PointLatLng, ByVal b As PointLatLng) As Double
        Return (a.Lat - o.Lat) * (b.Lng - o.Lng) - (a.Lng - o.Lng) * (b.Lat - o.Lat)
    End Function
End Module

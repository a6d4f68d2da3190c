Imports GMap.NET

Friend Module TacticHull
    ''' <summary>
    ''' Convex hull of the table's points (latitude in column 0, longitude in column 1), as a closed
    ''' ring: the first point is repeated at the end, so the list can be saved as a polygon.
    ''' </summary>
    Function Create__ConvexHull(ByVal points As DataTable, ByVal isMultiple As Boolean) As List(Of PointLatLng)
        Dim p As List(Of PointLatLng) = points.Rows.Cast(Of DataRow)().Select(Function(r) New PointLatLng(CDbl(r(0)), CDbl(r(1)))).Distinct().ToList()
        Dim hull As New List(Of PointLatLng)
        Call New ConvexHullDORVANEX().chainHull_2D(p, p.Count, hull)
        If hull.Count > 0 Then hull.Add(hull(0))
        Return hull
    End Function
End Module

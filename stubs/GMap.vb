' Stand-in for GMap.NET (core: namespaces GMap.NET and GMap.NET.MapProviders), which no registry serves.
' Only the types and members the code uses. What it does:
' - PointLatLng, MapRoute (points, name, Distance in km along the great circle), Web Mercator projection
'   (256-px tiles) used by GMapControl, ground resolution for the scale bar.
' - Providers exist with their names (GMapProviders.List, GoogleMap, BingMap, OpenStreetMap); no tiles are
'   fetched (map servers can't be reached); AccessMode and the cache settings are only kept.
' - Routing (OpenStreetMapProvider.GetRoute): the straight great-circle route from start to end.
' - Geocoding (GetPoint, GetPoints, GetPlacemarks), the same for every provider: looks addresses up in a plain
'   text file of "address;latitude;longitude" lines (decimal point, one entry a line) whose path is given by the
'   environment variable DORVANEX_GEOCODER_FILE. An entry matches when its address contains the keywords or
'   equals them, case-insensitively. A point is reverse-geocoded to the nearest entry. No match answers
'   G_GEO_UNKNOWN_ADDRESS; no file (variable unset or file missing) answers G_GEO_SERVER_ERROR.
' What it doesn't do: download or cache tiles, ask any server.
Imports System.Globalization
Imports System.IO

Namespace GMap.NET

    Public Structure PointLatLng
        Public Property Lat As Double
        Public Property Lng As Double
        Public Sub New(lat As Double, lng As Double)
            Me.Lat = lat
            Me.Lng = lng
        End Sub
    End Structure

    Public Enum GeoCoderStatusCode As Integer
        G_GEO_SUCCESS = 200
        G_GEO_SERVER_ERROR = 500
        G_GEO_UNKNOWN_ADDRESS = 602
    End Enum

    Public Enum AccessMode
        ServerAndCache
        CacheOnly
    End Enum

    Public Enum MouseWheelZoomType
        MousePositionAndCenter
        ViewCenter
    End Enum

    ''' <summary>Tile manager: keeps the access mode only (there are no tiles).</summary>
    Public Class GMaps
        Public Shared ReadOnly Instance As New GMaps
        Public Property Mode As AccessMode = AccessMode.ServerAndCache
    End Class

    Public Class Placemark
        Public ReadOnly Property Address As String
        Friend Sub New(address As String)
            Me.Address = address
        End Sub
    End Class

    Public Class MapRoute
        Public ReadOnly Points As New List(Of PointLatLng)
        Public Property Name As String
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public Sub New(points As IEnumerable(Of PointLatLng), name As String)
            Me.Name = name
            If points IsNot Nothing Then Me.Points.AddRange(points)
        End Sub
        ''' <summary>Length in kilometres along the great circle between consecutive points.</summary>
        Public ReadOnly Property Distance As Double
            Get
                Dim d As Double = 0
                For i = 1 To Points.Count - 1
                    d += PureProjection.GetDistance(Points(i - 1), Points(i))
                Next
                Return d
            End Get
        End Property
    End Class

    ''' <summary>Web Mercator projection with 256-px tiles.</summary>
    Public Class PureProjection
        Friend Const EarthRadiusKm As Double = 6378.137
        Friend Const MaxLat As Double = 85.05112878

        Public Function GetGroundResolution(zoom As Integer, latitude As Double) As Double
            Return Math.Cos(latitude * Math.PI / 180) * 2 * Math.PI * EarthRadiusKm * 1000 / MapSize(zoom)
        End Function

        Friend Shared Function MapSize(zoom As Double) As Double
            Return 256 * Math.Pow(2, zoom)
        End Function

        ''' <summary>Global pixel of a point at a zoom (x, y from the north-west corner of the world).</summary>
        Friend Shared Sub ToPixel(p As PointLatLng, zoom As Double, ByRef x As Double, ByRef y As Double)
            Dim s = MapSize(zoom)
            Dim sinLat = Math.Sin(Math.Max(-MaxLat, Math.Min(MaxLat, p.Lat)) * Math.PI / 180)
            x = (p.Lng + 180) / 360 * s
            y = (0.5 - Math.Log((1 + sinLat) / (1 - sinLat)) / (4 * Math.PI)) * s
        End Sub

        Friend Shared Function FromPixel(x As Double, y As Double, zoom As Double) As PointLatLng
            Dim s = MapSize(zoom)
            Dim lat = 90 - 360 * Math.Atan(Math.Exp((y / s - 0.5) * 2 * Math.PI)) / Math.PI
            Return New PointLatLng(lat, x / s * 360 - 180)
        End Function

        ''' <summary>Great-circle distance in kilometres.</summary>
        Friend Shared Function GetDistance(a As PointLatLng, b As PointLatLng) As Double
            Dim r = Math.PI / 180
            Dim h = Math.Sin((b.Lat - a.Lat) * r / 2) ^ 2 + Math.Cos(a.Lat * r) * Math.Cos(b.Lat * r) * Math.Sin((b.Lng - a.Lng) * r / 2) ^ 2
            Return 2 * EarthRadiusKm * Math.Asin(Math.Min(1, Math.Sqrt(h)))
        End Function
    End Class

End Namespace

Namespace GMap.NET.MapProviders

    ''' <summary>A named map source; geocodes from the DORVANEX_GEOCODER_FILE list (see file header).</summary>
    Public Class GMapProvider
        Public ReadOnly Property Name As String
        Public ReadOnly Property Projection As New PureProjection

        Friend Sub New(name As String)
            Me.Name = name
        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function

        Public Function GetPoint(keywords As String, ByRef status As GeoCoderStatusCode) As PointLatLng?
            Dim list As List(Of PointLatLng) = Nothing
            status = GetPoints(keywords, list)
            If list Is Nothing Then Return Nothing
            Return list(0)
        End Function

        ''' <summary>All entries that contain or equal the keywords; pointList stays Nothing when none.</summary>
        Public Function GetPoints(keywords As String, ByRef pointList As List(Of PointLatLng)) As GeoCoderStatusCode
            Dim entries = ReadEntries()
            If entries Is Nothing Then Return GeoCoderStatusCode.G_GEO_SERVER_ERROR
            Dim key = If(keywords, "").Trim()
            Dim found = entries.Where(Function(en) key <> "" AndAlso en.Item1.IndexOf(key, StringComparison.OrdinalIgnoreCase) >= 0).Select(Function(en) en.Item2).ToList()
            If found.Count = 0 Then Return GeoCoderStatusCode.G_GEO_UNKNOWN_ADDRESS
            pointList = found
            Return GeoCoderStatusCode.G_GEO_SUCCESS
        End Function

        ''' <summary>The entry nearest to the location.</summary>
        Public Function GetPlacemarks(location As PointLatLng, ByRef placemarkList As List(Of Placemark)) As GeoCoderStatusCode
            Dim entries = ReadEntries()
            If entries Is Nothing Then Return GeoCoderStatusCode.G_GEO_SERVER_ERROR
            If entries.Count = 0 Then Return GeoCoderStatusCode.G_GEO_UNKNOWN_ADDRESS
            Dim nearest = entries.OrderBy(Function(en) PureProjection.GetDistance(location, en.Item2)).First()
            placemarkList = New List(Of Placemark) From {New Placemark(nearest.Item1)}
            Return GeoCoderStatusCode.G_GEO_SUCCESS
        End Function

        ''' <summary>Entries of the geocoder file, or Nothing when there is no file.</summary>
        Private Shared Function ReadEntries() As List(Of Tuple(Of String, PointLatLng))
            Dim path = Environment.GetEnvironmentVariable("DORVANEX_GEOCODER_FILE")
            If String.IsNullOrEmpty(path) OrElse Not File.Exists(path) Then Return Nothing
            Dim result As New List(Of Tuple(Of String, PointLatLng))
            For Each line In File.ReadAllLines(path)
                Dim f = line.Split(";"c)
                Dim lat, lng As Double
                If f.Length >= 3 AndAlso Double.TryParse(f(f.Length - 2), NumberStyles.Float, CultureInfo.InvariantCulture, lat) _
                    AndAlso Double.TryParse(f(f.Length - 1), NumberStyles.Float, CultureInfo.InvariantCulture, lng) Then
                    result.Add(Tuple.Create(String.Join(";", f, 0, f.Length - 2).Trim(), New PointLatLng(lat, lng)))
                End If
            Next
            Return result
        End Function
    End Class

    Public Class OpenStreetMapProvider
        Inherits GMapProvider
        Public Shared ReadOnly Instance As New OpenStreetMapProvider

        Private Sub New()
            MyBase.New("OpenStreetMap")
        End Sub

        ''' <summary>The straight great-circle route from start to end (no road data can be had).</summary>
        Public Function GetRoute(start As PointLatLng, [end] As PointLatLng, avoidHighways As Boolean, walkingMode As Boolean, zoom As Integer) As MapRoute
            Dim r = Math.PI / 180
            Dim a = {Math.Cos(start.Lat * r) * Math.Cos(start.Lng * r), Math.Cos(start.Lat * r) * Math.Sin(start.Lng * r), Math.Sin(start.Lat * r)}
            Dim b = {Math.Cos([end].Lat * r) * Math.Cos([end].Lng * r), Math.Cos([end].Lat * r) * Math.Sin([end].Lng * r), Math.Sin([end].Lat * r)}
            Dim angle = PureProjection.GetDistance(start, [end]) / PureProjection.EarthRadiusKm
            Dim route As New MapRoute("Route")
            route.Points.Add(start)
            Dim n = If(angle > 0.000001, 32, 1)
            For i = 1 To n - 1
                ' Spherical interpolation between the two unit vectors.
                Dim t = i / n, wa = Math.Sin((1 - t) * angle) / Math.Sin(angle), wb = Math.Sin(t * angle) / Math.Sin(angle)
                Dim x = wa * a(0) + wb * b(0), y = wa * a(1) + wb * b(1), z = wa * a(2) + wb * b(2)
                route.Points.Add(New PointLatLng(Math.Atan2(z, Math.Sqrt(x * x + y * y)) / r, Math.Atan2(y, x) / r))
            Next
            route.Points.Add([end])
            Return route
        End Function
    End Class

    Public Class GMapProviders
        Public Shared ReadOnly OpenStreetMap As OpenStreetMapProvider = OpenStreetMapProvider.Instance
        Public Shared ReadOnly GoogleMap As New GMapProvider("GoogleMap")
        Public Shared ReadOnly BingMap As New GMapProvider("BingMap")
        Public Shared ReadOnly List As New List(Of GMapProvider) From {OpenStreetMap, GoogleMap, BingMap}
    End Class

End Namespace

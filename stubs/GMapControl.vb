' Stand-in for GMap.NET's WinForms part (namespaces GMap.NET.WindowsForms, .Markers, .ToolTips), which no
' registry serves. Only the types and members the code uses. What it does:
' - GMapControl: a UserControl keeping Position, Zoom (Double, within MinZoom..MaxZoom) and the map provider;
'   converts between latitude/longitude and its own pixels (Web Mercator, 256-px tiles) both ways; paints its
'   Overlays (routes, polygons, markers, tool tips, in the order added) over a plain background (BackColor);
'   pans by dragging with DragButton (not when the press is on a marker), by Offset, zooms with the wheel
'   (MouseWheelZoomType); hit-tests markers and polygons to raise OnMarkerClick/Enter/Leave and
'   OnPolygonEnter/Leave; raises OnMapZoomChanged and OnPositionChanged; ZoomAndCenterMarkers,
'   ZoomAndCenterRoute, ToImage, a scale line when MapScaleInfoEnabled, overridable OnPaintOverlays.
' - GMapMarker is MustInherit with an overridable OnRender; GMarkerGoogle draws a pin of its type's colour;
'   GMapToolTip, GMapRoundedToolTip and GMapBaloonToolTip draw the marker's text in a box.
' What it doesn't do: tiles (map servers can't be reached; the tile and cache settings are only kept),
' bearing, selection rectangle, gray-scale/negative modes, helper lines.
' GMapBaloonToolTip sits in GMap.NET.WindowsForms (not .ToolTips) because the code names it without importing
' .ToolTips.
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.Drawing.Drawing2D
Imports GMap.NET
Imports GMap.NET.MapProviders

Namespace GMap.NET.WindowsForms

    ''' <summary>
    ''' Only two modes are defined in this stub; GMap.NET's MarkerTooltipMode also has Never.
    ''' </summary>
    Public Enum MarkerTooltipMode
        OnMouseOver
        Always
    End Enum

    ''' <summary>
    ''' Only DontShow is defined in this stub, while GMap.NET also has options that show helper
    ''' lines; no helper lines are drawn here.
    ''' </summary>
    Public Enum HelperLineOptions
        DontShow
    End Enum

    ''' <summary>
    ''' Only Integer is defined in this stub, while GMap.NET also has fractional scale modes;
    ''' ScaleMode is stored and has no effect on zooming here.
    ''' </summary>
    Public Enum ScaleModes
        [Integer]
    End Enum

    Public Class GMapControl
        Inherits UserControl

        Public Event OnMapZoomChanged()
        Public Event OnPositionChanged(point As PointLatLng)
        Public Event OnMarkerClick(item As GMapMarker, e As MouseEventArgs)
        Public Event OnMarkerEnter(item As GMapMarker)
        Public Event OnMarkerLeave(item As GMapMarker)
        Public Event OnPolygonEnter(item As GMapPolygon)
        Public Event OnPolygonLeave(item As GMapPolygon)

        Public ReadOnly Overlays As New ObservableCollection(Of GMapOverlay)
        Public Property MapProvider As GMapProvider = GMapProviders.OpenStreetMap
        Public Property MinZoom As Integer = 2
        Public Property MaxZoom As Integer = 17
        Public Property DragButton As MouseButtons = MouseButtons.Right
        Public Property CanDragMap As Boolean = True
        Public Property MouseWheelZoomType As MouseWheelZoomType = MouseWheelZoomType.MousePositionAndCenter
        Public Property MarkersEnabled As Boolean = True
        Public Property PolygonsEnabled As Boolean = True
        Public Property RoutesEnabled As Boolean = True
        ' Kept only: tiles, cache and display settings that have nothing to act on here.
        Public Property CacheLocation As String
        Public Property ShowTileGridLines As Boolean
        Public Property DisableAltForSelection As Boolean
        Public Property Bearing As Single
        Public Property EmptyTileColor As Color = Color.Navy
        Public Property GrayScaleMode As Boolean
        Public Property NegativeMode As Boolean
        Public Property HelperLineOption As HelperLineOptions
        Public Property LevelsKeepInMemmory As Integer
        Public Property RetryLoadTile As Integer
        Public Property ScaleMode As ScaleModes
        Public Property SelectedAreaFillColor As Color

        Private _position As PointLatLng
        Private _zoom As Double = 2
        Private _scaleInfo As Boolean
        Private dragStart As Point?, dragCenterX, dragCenterY As Double, dragged As Boolean

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            AddHandler Overlays.CollectionChanged, Sub(s, e)
                                                       If e.NewItems IsNot Nothing Then
                                                           For Each o As GMapOverlay In e.NewItems
                                                               o.Control = Me
                                                           Next
                                                       End If
                                                       Invalidate()
                                                   End Sub
        End Sub

        Public ReadOnly Property Manager As GMaps
            Get
                Return GMaps.Instance
            End Get
        End Property

        Public Property Position As PointLatLng
            Get
                Return _position
            End Get
            Set(value As PointLatLng)
                value.Lat = Math.Max(-PureProjection.MaxLat, Math.Min(PureProjection.MaxLat, value.Lat))
                If value.Equals(_position) Then Return
                _position = value
                Invalidate()
                RaiseEvent OnPositionChanged(value)
            End Set
        End Property

        Public Property Zoom As Double
            Get
                Return _zoom
            End Get
            Set(value As Double)
                value = Math.Max(MinZoom, Math.Min(MaxZoom, value))
                If value = _zoom Then Return
                _zoom = value
                Invalidate()
                RaiseEvent OnMapZoomChanged()
            End Set
        End Property

        Public Property MapScaleInfoEnabled As Boolean
            Get
                Return _scaleInfo
            End Get
            Set(value As Boolean)
                _scaleInfo = value
                Invalidate()
            End Set
        End Property

        Public Function FromLocalToLatLng(x As Integer, y As Integer) As PointLatLng
            Dim cx, cy As Double
            PureProjection.ToPixel(_position, _zoom, cx, cy)
            Return PureProjection.FromPixel(cx + x - Width / 2, cy + y - Height / 2, _zoom)
        End Function

        Public Function FromLatLngToLocal(point As PointLatLng) As Point
            Dim cx, cy, px, py As Double
            PureProjection.ToPixel(_position, _zoom, cx, cy)
            PureProjection.ToPixel(point, _zoom, px, py)
            Return New Point(CInt(Math.Round(px - cx + Width / 2)), CInt(Math.Round(py - cy + Height / 2)))
        End Function

        ''' <summary>Moves the map content by x, y pixels.</summary>
        Public Sub Offset(x As Integer, y As Integer)
            Position = FromLocalToLatLng(Width \ 2 - x, Height \ 2 - y)
        End Sub

        ''' <summary>
        ''' The polygon argument is ignored and the call only repaints; this stub projects polygon
        ''' points afresh on every paint instead of storing local points for the polygon as GMap.NET
        ''' does.
        ''' </summary>
        Public Sub UpdatePolygonLocalPosition(polygon As GMapPolygon)
            Invalidate()
        End Sub

        ''' <summary>
        ''' The route argument is ignored and the call only repaints, because routes are projected
        ''' point by point during each paint rather than through local points kept on the route as
        ''' in GMap.NET.
        ''' </summary>
        Public Sub UpdateRouteLocalPosition(route As GMapRoute)
            Invalidate()
        End Sub

        Public Function ZoomAndCenterMarkers(overlayId As String) As Boolean
            Return ZoomAndCenter(Overlays.Where(Function(o) overlayId Is Nothing OrElse o.Id = overlayId).
                SelectMany(Function(o) o.Markers).Where(Function(m) m.IsVisible).Select(Function(m) m.Position))
        End Function

        Public Function ZoomAndCenterRoute(route As MapRoute) As Boolean
            Return ZoomAndCenter(route.Points)
        End Function

        ''' <summary>Centres on the box around the points with the largest zoom at which it fits the view.</summary>
        Private Function ZoomAndCenter(points As IEnumerable(Of PointLatLng)) As Boolean
            If Not points.Any() Then Return False
            Dim north = points.Max(Function(p) p.Lat), south = points.Min(Function(p) p.Lat)
            Dim east = points.Max(Function(p) p.Lng), west = points.Min(Function(p) p.Lng)
            Dim z = MaxZoom
            Do While z > MinZoom
                Dim x1, y1, x2, y2 As Double
                PureProjection.ToPixel(New PointLatLng(north, west), z, x1, y1)
                PureProjection.ToPixel(New PointLatLng(south, east), z, x2, y2)
                If x2 - x1 <= Width AndAlso y2 - y1 <= Height Then Exit Do
                z -= 1
            Loop
            Position = New PointLatLng((north + south) / 2, (east + west) / 2)
            Zoom = z
            Return True
        End Function

        Public Function ToImage() As Image
            Try
                Dim bmp As New Bitmap(Width, Height)
                Using g = Graphics.FromImage(bmp)
                    PaintMap(g)
                End Using
                Return bmp
            Catch
                Return Nothing
            End Try
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            PaintMap(e.Graphics)
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintMap(g As Graphics)
            g.Clear(BackColor)
            UpdateLocalPositions()
            OnPaintOverlays(g)
        End Sub

        ''' <summary>Draws each visible overlay in order (routes, polygons, markers, tool tips), then the scale.</summary>
        Protected Overridable Sub OnPaintOverlays(g As Graphics)
            g.SmoothingMode = SmoothingMode.AntiAlias
            For Each o In Overlays.Where(Function(ov) ov.IsVisibile).ToList()
                If RoutesEnabled Then
                    For Each r In o.Routes.Where(Function(x) x.IsVisible AndAlso x.Points.Count > 1)
                        g.DrawLines(r.Stroke, r.Points.Select(Function(p) FromLatLngToLocal(p)).ToArray())
                    Next
                End If
                If PolygonsEnabled Then
                    For Each pg In o.Polygons.Where(Function(x) x.IsVisible AndAlso x.Points.Count > 1)
                        Dim pts = pg.Points.Select(Function(p) FromLatLngToLocal(p)).ToArray()
                        If pts.Length > 2 AndAlso pg.Fill IsNot Nothing Then g.FillPolygon(pg.Fill, pts)
                        If pts.Length > 2 Then g.DrawPolygon(pg.Stroke, pts) Else g.DrawLines(pg.Stroke, pts)
                    Next
                End If
                If MarkersEnabled Then
                    Dim shown = o.Markers.Where(Function(m) m.IsVisible).ToList()
                    For Each m In shown
                        m.OnRender(g)
                    Next
                    For Each m In shown.Where(Function(x) x.ToolTip IsNot Nothing AndAlso Not String.IsNullOrEmpty(x.ToolTipText) AndAlso
                        (x.ToolTipMode = MarkerTooltipMode.Always OrElse (x.ToolTipMode = MarkerTooltipMode.OnMouseOver AndAlso x.IsMouseOver)))
                        m.ToolTip.OnRender(g)
                    Next
                End If
            Next
            If MapScaleInfoEnabled Then
                Dim km = MapProvider.Projection.GetGroundResolution(CInt(Math.Round(Zoom)), Position.Lat) * 100 / 1000
                Dim text = If(km >= 1, km.ToString("0.##") & " km", (km * 1000).ToString("0") & " m")
                g.DrawLine(Pens.Black, 10, 30, 110, 30)
                g.DrawLine(Pens.Black, 10, 25, 10, 35)
                g.DrawLine(Pens.Black, 110, 25, 110, 35)
                g.DrawString(text, Font, Brushes.Black, 10, 10)
            End If
        End Sub

        Friend Sub UpdateLocalPositions()
            For Each o In Overlays
                For Each m In o.Markers
                    UpdateMarkerLocalPosition(m)
                Next
            Next
        End Sub

        Friend Sub UpdateMarkerLocalPosition(m As GMapMarker)
            Dim p = FromLatLngToLocal(m.Position)
            m.LocalPosition = New Point(p.X + m.Offset.X, p.Y + m.Offset.Y)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            dragged = False
            If e.Button = DragButton AndAlso CanDragMap AndAlso MarkerAt(e.Location) Is Nothing Then
                dragStart = e.Location
                PureProjection.ToPixel(_position, _zoom, dragCenterX, dragCenterY)
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If dragStart.HasValue Then
                If e.Location <> dragStart.Value Then dragged = True
                Position = PureProjection.FromPixel(dragCenterX - e.X + dragStart.Value.X, dragCenterY - e.Y + dragStart.Value.Y, _zoom)
            Else
                Dim under = MarkerAt(e.Location)
                For Each m In Overlays.SelectMany(Function(o) o.Markers).ToList()
                    If m.IsMouseOver <> (m Is under) Then
                        m.IsMouseOver = (m Is under)
                        Invalidate()
                        If m.IsMouseOver Then RaiseEvent OnMarkerEnter(m) Else RaiseEvent OnMarkerLeave(m)
                    End If
                Next
                Dim here = FromLocalToLatLng(e.X, e.Y)
                For Each o In Overlays.ToList()
                    For Each pg In o.Polygons.ToList()
                        Dim inside = PolygonsEnabled AndAlso o.IsVisibile AndAlso pg.IsVisible AndAlso pg.IsInside(here)
                        If pg.IsMouseOver <> inside Then
                            pg.IsMouseOver = inside
                            Invalidate()
                            If inside Then RaiseEvent OnPolygonEnter(pg) Else RaiseEvent OnPolygonLeave(pg)
                        End If
                    Next
                Next
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            dragStart = Nothing
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            If Not dragged Then
                Dim m = MarkerAt(e.Location)
                If m IsNot Nothing Then RaiseEvent OnMarkerClick(m, e)
            End If
            MyBase.OnMouseClick(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            If MouseWheelZoomType = MouseWheelZoomType.MousePositionAndCenter Then Position = FromLocalToLatLng(e.X, e.Y)
            Zoom = Math.Round(Zoom) + Math.Sign(e.Delta)
            MyBase.OnMouseWheel(e)
        End Sub

        ''' <summary>The topmost visible, hit-testable marker under the point.</summary>
        Private Function MarkerAt(p As Point) As GMapMarker
            If Not MarkersEnabled Then Return Nothing
            UpdateLocalPositions()
            For Each o In Overlays.Where(Function(ov) ov.IsVisibile).Reverse()
                For Each m In o.Markers.Reverse()
                    If m.IsVisible AndAlso m.IsHitTestVisible AndAlso m.LocalArea.Contains(p) Then Return m
                Next
            Next
            Return Nothing
        End Function
    End Class

    Public Class GMapOverlay
        Public ReadOnly Property Id As String
        Public ReadOnly Markers As New ObservableCollection(Of GMapMarker)
        Public ReadOnly Polygons As New ObservableCollection(Of GMapPolygon)
        Public ReadOnly Routes As New ObservableCollection(Of GMapRoute)
        Private _control As GMapControl
        Private _visible As Boolean = True

        Public Sub New(id As String)
            Me.Id = id
            AddHandler Markers.CollectionChanged, AddressOf Changed
            AddHandler Polygons.CollectionChanged, AddressOf Changed
            AddHandler Routes.CollectionChanged, AddressOf Changed
        End Sub

        Private Sub Changed(sender As Object, e As NotifyCollectionChangedEventArgs)
            If e.NewItems IsNot Nothing Then
                For Each m In e.NewItems.OfType(Of GMapMarker)()
                    m.Overlay = Me
                    If Control IsNot Nothing Then Control.UpdateMarkerLocalPosition(m)
                Next
            End If
            If Control IsNot Nothing Then Control.Invalidate()
        End Sub

        Public Property Control As GMapControl
            Get
                Return _control
            End Get
            Friend Set(value As GMapControl)
                _control = value
                If value IsNot Nothing Then value.UpdateLocalPositions()
            End Set
        End Property

        Public Property IsVisibile As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Control IsNot Nothing Then Control.Invalidate()
            End Set
        End Property
    End Class

    Public MustInherit Class GMapMarker
        Private _position As PointLatLng
        Private _toolTipText As String

        Public Property Overlay As GMapOverlay
        ''' <summary>Top-left corner on the control: the point's pixel plus Offset.</summary>
        Public Property LocalPosition As Point
        Public Property Offset As Point
        Public Property Size As Size
        Public Property Tag As Object
        Public Property ToolTip As GMapToolTip
        Public Property ToolTipMode As MarkerTooltipMode = MarkerTooltipMode.OnMouseOver
        Public Property IsVisible As Boolean = True
        Public Property IsHitTestVisible As Boolean = True
        Public Property IsMouseOver As Boolean

        Protected Sub New(pos As PointLatLng)
            _position = pos
        End Sub

        Public Property Position As PointLatLng
            Get
                Return _position
            End Get
            Set(value As PointLatLng)
                _position = value
                If Overlay IsNot Nothing AndAlso Overlay.Control IsNot Nothing Then
                    Overlay.Control.UpdateMarkerLocalPosition(Me)
                    Overlay.Control.Invalidate()
                End If
            End Set
        End Property

        ''' <summary>Setting a text gives the marker a rounded tool tip when it has none.</summary>
        Public Property ToolTipText As String
            Get
                Return _toolTipText
            End Get
            Set(value As String)
                _toolTipText = value
                If ToolTip Is Nothing AndAlso Not String.IsNullOrEmpty(value) Then ToolTip = New ToolTips.GMapRoundedToolTip(Me)
            End Set
        End Property

        Public ReadOnly Property LocalArea As Rectangle
            Get
                Return New Rectangle(LocalPosition, Size)
            End Get
        End Property

        ''' <summary>The point itself on the control (where the marker's Position is).</summary>
        Public ReadOnly Property ToolTipPosition As Point
            Get
                Return New Point(LocalPosition.X - Offset.X, LocalPosition.Y - Offset.Y)
            End Get
        End Property

        Public Overridable Sub OnRender(g As Graphics)
        End Sub
    End Class

    Public Class GMapRoute
        Inherits MapRoute
        Public Property Stroke As New Pen(Color.FromArgb(144, Color.MidnightBlue), 5)
        Public Property IsVisible As Boolean = True
        Public Property IsHitTestVisible As Boolean

        Public Sub New(name As String)
            MyBase.New(name)
        End Sub
        Public Sub New(points As IEnumerable(Of PointLatLng), name As String)
            MyBase.New(points, name)
        End Sub
    End Class

    Public Class GMapPolygon
        Inherits MapRoute
        Public Property Stroke As New Pen(Color.MidnightBlue, 5)
        Public Property Fill As Brush = New SolidBrush(Color.FromArgb(155, Color.AliceBlue))
        Public Property Tag As Object
        Public Property IsVisible As Boolean = True
        Public Property IsMouseOver As Boolean

        Public Sub New(points As List(Of PointLatLng), name As String)
            MyBase.New(points, name)
        End Sub

        ''' <summary>Even-odd test of a point against the outline (in degrees).</summary>
        Public Function IsInside(p As PointLatLng) As Boolean
            Dim inside = False
            Dim j = Points.Count - 1
            For i = 0 To Points.Count - 1
                Dim a = Points(i), b = Points(j)
                If (a.Lat > p.Lat) <> (b.Lat > p.Lat) AndAlso p.Lng < (b.Lng - a.Lng) * (p.Lat - a.Lat) / (b.Lat - a.Lat) + a.Lng Then inside = Not inside
                j = i
            Next
            Return inside
        End Function
    End Class

    ''' <summary>A box with the marker's ToolTipText, joined to the marker's point by a line.</summary>
    Public Class GMapToolTip
        Public ReadOnly Property Marker As GMapMarker
        Private Shared ReadOnly Offset As New Point(14, -44), TextPadding As New Size(10, 10)
        Private Shared ReadOnly Font As New Font(FontFamily.GenericSansSerif, 9, FontStyle.Bold)
        Private Shared ReadOnly Fill As Brush = New SolidBrush(Color.FromArgb(222, Color.AliceBlue))
        Private Shared ReadOnly Stroke As New Pen(Color.FromArgb(140, Color.MidnightBlue), 2)

        Public Sub New(marker As GMapMarker)
            Me.Marker = marker
        End Sub

        Public Overridable Sub OnRender(g As Graphics)
            Dim p = Marker.ToolTipPosition
            Dim st = g.MeasureString(Marker.ToolTipText, Font)
            Dim rect As New Rectangle(p.X + Offset.X, CInt(p.Y + Offset.Y - st.Height), CInt(st.Width) + TextPadding.Width, CInt(st.Height) + TextPadding.Height)
            g.DrawLine(Stroke, p.X, p.Y, rect.X, rect.Y + rect.Height \ 2)
            Using path = Outline(rect)
                g.FillPath(Fill, path)
                g.DrawPath(Stroke, path)
            End Using
            Using f As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                g.DrawString(Marker.ToolTipText, Font, Brushes.Navy, rect, f)
            End Using
        End Sub

        Protected Overridable Function Outline(rect As Rectangle) As GraphicsPath
            Dim path As New GraphicsPath
            path.AddRectangle(rect)
            Return path
        End Function

        Protected Shared Function Rounded(rect As Rectangle, r As Integer) As GraphicsPath
            Dim path As New GraphicsPath
            path.AddArc(rect.X, rect.Y, r * 2, r * 2, 180, 90)
            path.AddArc(rect.Right - r * 2, rect.Y, r * 2, r * 2, 270, 90)
            path.AddArc(rect.Right - r * 2, rect.Bottom - r * 2, r * 2, r * 2, 0, 90)
            path.AddArc(rect.X, rect.Bottom - r * 2, r * 2, r * 2, 90, 90)
            path.CloseFigure()
            Return path
        End Function
    End Class

    ''' <summary>Rounded box with a pointer down to the marker's point.</summary>
    Public Class GMapBaloonToolTip
        Inherits GMapToolTip
        Public Sub New(marker As GMapMarker)
            MyBase.New(marker)
        End Sub

        Protected Overrides Function Outline(rect As Rectangle) As GraphicsPath
            Dim path = Rounded(rect, 6)
            Dim tip = Marker.ToolTipPosition
            path.AddPolygon({New Point(rect.X + 6, rect.Bottom - 1), New Point(rect.X + 18, rect.Bottom - 1), tip})
            path.FillMode = FillMode.Winding
            Return path
        End Function
    End Class

End Namespace

Namespace GMap.NET.WindowsForms.ToolTips

    Public Class GMapRoundedToolTip
        Inherits GMapToolTip
        Public Sub New(marker As GMapMarker)
            MyBase.New(marker)
        End Sub

        Protected Overrides Function Outline(rect As Rectangle) As GraphicsPath
            Return Rounded(rect, 6)
        End Function
    End Class

End Namespace

Namespace GMap.NET.WindowsForms.Markers

    ''' <summary>
    ''' Only green is defined in this stub; GMap.NET offers many pin types and colours.
    ''' </summary>
    Public Enum GMarkerGoogleType
        green
    End Enum

    ''' <summary>A pin of the type's colour whose tip stands on the point.</summary>
    Public Class GMarkerGoogle
        Inherits GMapMarker
        Private ReadOnly pinColor As Color

        Public Sub New(p As PointLatLng, type As GMarkerGoogleType)
            MyBase.New(p)
            ' The colour comes from the enum member's name, and OnRender draws a vector pin,
            ' whereas GMap.NET draws the marker from a bitmap image chosen by the type.
            pinColor = Color.FromName(type.ToString())
            Size = New Size(20, 32)
            Offset = New Point(-10, -32)
        End Sub

        Public Overrides Sub OnRender(g As Graphics)
            Dim r = LocalArea
            Using path As New GraphicsPath, b As New SolidBrush(pinColor)
                path.AddArc(r.X, r.Y, r.Width, r.Width, 150, 240)
                path.AddLine(r.X + r.Width \ 2, r.Bottom, r.X + r.Width \ 2, r.Bottom)
                path.CloseFigure()
                g.FillPath(b, path)
                g.DrawPath(Pens.Black, path)
                g.FillEllipse(Brushes.White, r.X + r.Width \ 2 - 3, r.Y + r.Width \ 2 - 3, 6, 6)
            End Using
        End Sub
    End Class

End Namespace

Imports GMap.NET
Imports GMap.NET.WindowsForms

''' <summary>
''' View of a place to look around in; when it closes, _Latitudes/_Longitudes hold the place the view
''' ended at. The street-level imagery service can't be reached, so the view is a close-up map of the
''' place (the stand-in for that service), moved by dragging.
''' </summary>
Public Class frmStreetViewGoogle
    Inherits Form

    Public _Latitudes As Double
    Public _Longitudes As Double
    Friend WithEvents viewMap As New GMapControl With {.Name = "viewMap", .Dock = DockStyle.Fill, .MinZoom = 2, .MaxZoom = 22, .DragButton = MouseButtons.Left}

    Public Sub New()
        Text = "Street View"
        Controls.Add(viewMap)
    End Sub

    Public Sub ini_(lat As Single, lng As Single)
        _Latitudes = lat
        _Longitudes = lng
        viewMap.Position = New PointLatLng(lat, lng)
        viewMap.Zoom = 19
    End Sub

    Private Sub viewMap_OnPositionChanged(point As PointLatLng) Handles viewMap.OnPositionChanged
        _Latitudes = point.Lat
        _Longitudes = point.Lng
    End Sub
End Class

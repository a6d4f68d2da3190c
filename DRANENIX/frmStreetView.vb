Imports GMap.NET
Imports GMap.NET.WindowsForms

''' <summary>
''' View of a place ("lat,lng"). The street-level imagery service can't be reached, so the view is
''' a close-up map of the place (the stand-in for that service).
''' </summary>
Public Class frmStreetView
    Inherits Form

    Friend WithEvents viewMap As New GMapControl With {.Name = "viewMap", .Dock = DockStyle.Fill, .MinZoom = 2, .MaxZoom = 22}

    Public Sub New()
        Text = "Street View"
        ClientSize = New Size(640, 480)
        Controls.Add(viewMap)
    End Sub

    Public Sub INI(latLng As String)
        Dim parts() As String = latLng.Split(","c)
        viewMap.Position = New PointLatLng(Val(parts(0)), Val(parts(1)))
        viewMap.Zoom = 19
        Text = "Street View " & latLng
    End Sub
End Class

Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms

''' <summary>Finds an address through the geocoder and centres the map on it.</summary>
Public Class frmFindAddress
    Inherits Form

    ''' <summary>
    ''' This stays Nothing until ini_ is called, so ini_ must run before Find.
    ''' </summary>
    Dim myBCGmap As GMapControl
    Friend txtAddress As New TextBox With {.Name = "txtAddress", .Location = New Point(8, 10), .Width = 300}
    Friend WithEvents btnFind As New Button With {.Name = "btnFind", .Text = "Find", .Location = New Point(316, 8)}

    Public Sub New()
        Text = "Find Address"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ClientSize = New Size(400, 40)
        Controls.AddRange({txtAddress, btnFind})
        ' Pressing Enter in the address box runs Find.
        AcceptButton = btnFind
    End Sub

    Public Sub ini_(map As GMapControl)
        myBCGmap = map
    End Sub

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        ' The status starts at a value other than success, so it counts as a failure unless the
        ' geocoder sets it.
        Dim status As GeoCoderStatusCode = CType(-1, GeoCoderStatusCode)
        ' This uses the Google Maps provider of GMap.NET. The point has no value when the address
        ' is not found.
        Dim point As PointLatLng? = GMapProviders.GoogleMap.GetPoint(txtAddress.Text, status)
        ' Both a point and a success status are required. Setting Position recentres the map and
        ' keeps the current zoom.
        If point.HasValue AndAlso status = GeoCoderStatusCode.G_GEO_SUCCESS Then
            myBCGmap.Position = point.Value
        Else
            MsgBox("Address not found: " & txtAddress.Text)
        End If
    End Sub
End Class

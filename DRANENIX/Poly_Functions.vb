' Draws traffic flows from the database as purple polylines on a GMap map control, and can add a
' road route between two points. DrawPolyline must run first, because it stores the map control
' that AssemblePolyline later uses. Both methods put their routes into the one shared overlay. The
' flag there_is_Routing_Overlay decides whether that overlay is removed and re-added, or only
' added when it is missing.
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports BraviVel

Public Class Poly_Functions
    ''' <summary>
    ''' Stays False until AssemblePolyline adds a route, and is never reset here.
    ''' </summary>
    Dim there_is_Routing_Overlay As Boolean = False
    ''' <summary>
    ''' Shared by both methods, and DrawPolyline clears it on each call.
    ''' </summary>
    Friend routesOverlay As New GMapOverlay("Traffic_Polylines")
    Dim Mymap As GMapControl

    ''' <summary>
    ''' Rows arrive sorted by Traffic_ID and then seqNum, so each run of equal IDs becomes one
    ''' route. An empty table throws at Rows(0), and the catch reports it in a message box.
    ''' </summary>
    Public Sub DrawPolyline(ByVal _BCGMAP As GMapControl)
        Mymap = _BCGMAP
        routesOverlay.Routes.Clear()
        Try
            Dim myTable As DataTable = BD.QueryView("select seqNum,Lon,Lat,Traffic_ID from FLUJOS_COORDINATES order by Traffic_ID,seqNum ")

            Dim Tr_ID As Integer = myTable.Rows(0).Item("Traffic_ID")
            Dim latIni As Single = myTable.Rows(0).Item("Lat")
            Dim lonIni As Single = myTable.Rows(0).Item("Lon")
            Dim latFin As Single = 0
            Dim lonFin As Single = 0
            Dim aRoute As GMapRoute = New GMapRoute(New List(Of GMap.NET.PointLatLng), "test")
            aRoute.Points.Add(New GMap.NET.PointLatLng(latIni, lonIni))
            ' The loop stops one row short because it looks ahead at row i+1. For example, rows
            ' with IDs 1,1,2 give one route ending at row 1 and a new route starting at row 2.
            For i As Integer = 0 To myTable.Rows.Count - 2
                If myTable.Rows(i + 1).Item("Traffic_ID") <> Tr_ID Then
                    latFin = myTable.Rows(i).Item("Lat")
                    lonFin = myTable.Rows(i).Item("Lon")
                    aRoute.Points.Add(New GMap.NET.PointLatLng(latFin, lonFin))
                    routesOverlay.Routes.Add(aRoute)
                    With Mymap
                        ' While the flag is False, removing and then re-adding the overlay keeps
                        ' it in the map's list once, at the end.
                        If there_is_Routing_Overlay = False Then
                            .Overlays.Remove(routesOverlay)
                        End If
                        If Not .Overlays.Contains(routesOverlay) Then .Overlays.Add(routesOverlay)
                    End With
                    aRoute.Stroke.Width = 5.0F
                    aRoute.Stroke.Color = Drawing.Color.Purple
                    latIni = myTable.Rows(i + 1).Item("Lat")
                    lonIni = myTable.Rows(i + 1).Item("Lon")
                    aRoute = New GMapRoute(New List(Of GMap.NET.PointLatLng), "test" & i)
                    aRoute.Points.Add(New GMap.NET.PointLatLng(latIni, lonIni))
                    latFin = 0
                    lonFin = 0
                    Tr_ID = myTable.Rows(i + 1).Item("Traffic_ID")
                Else
                    aRoute.Points.Add(New GMap.NET.PointLatLng(myTable.Rows(i).Item("Lat"), myTable.Rows(i).Item("Lon")))
                End If
            Next

            ' Closes the last group, which the look-ahead loop never closes. A single-row table
            ' gives a route with that point twice.
            latFin = myTable.Rows(myTable.Rows.Count - 1).Item("Lat")
            lonFin = myTable.Rows(myTable.Rows.Count - 1).Item("Lon")
            aRoute.Points.Add(New GMap.NET.PointLatLng(latFin, lonFin))

            routesOverlay.Routes.Add(aRoute)

            With Mymap
                If there_is_Routing_Overlay = False Then
                    .Overlays.Remove(routesOverlay)
                End If
                If Not .Overlays.Contains(routesOverlay) Then .Overlays.Add(routesOverlay)
            End With

            aRoute.Stroke.Width = 5.0F
            aRoute.Stroke.Color = Drawing.Color.Purple
            MsgBox("Finished")
        Catch ex As Exception
            MsgBox("please try again!" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Needs Mymap to be set by an earlier DrawPolyline call. If the provider returns Nothing,
    ''' nothing is drawn.
    ''' </summary>
    Public Sub AssemblePolyline(ByVal latIni As Single, ByVal lonIni As Single, ByVal latEnd As Single, ByVal lonEnd As Single)
        Dim startPoint As New GMap.NET.PointLatLng(latIni, lonIni)
        Dim endPoint As New GMap.NET.PointLatLng(latEnd, lonEnd)
        Dim mRoute As GMap.NET.MapRoute = GMap.NET.MapProviders.OpenStreetMapProvider.Instance.GetRoute(startPoint, endPoint, False, False, 14)
        If Not mRoute Is Nothing Then
            Dim r As New GMapRoute(mRoute.Points, "My route")
            routesOverlay.Routes.Add(r)
            With Mymap
                If there_is_Routing_Overlay = False Then
                    .Overlays.Remove(routesOverlay)
                End If
                If Not .Overlays.Contains(routesOverlay) Then .Overlays.Add(routesOverlay)
                .ZoomAndCenterRoute(r)
            End With

            r.Stroke.Width = 8.0F
            r.Stroke.Color = Drawing.Color.Purple
            there_is_Routing_Overlay = True
        End If
    End Sub


End Class

' Wires the main form's map to its overlays and mouse input: it draws administrative boundary
' polygons from a shapefile, toggles the outlet, traffic and demographic overlays, saves drawn
' area vertices to the database and centres the map on a chosen outlet. Marker clicks are
' dispatched on the tag format "KIND|id", which AddPoint_for_Distance also follows, to open edit,
' photo or data forms, or to remove distance points. Mouse down, move and up together tell a click
' from a drag before calling wasClicked. Shared state lives in utilities overlays and flags and in
' form fields such as NewCenter, lastZoom, StartPoint and LastPoint.
Imports System.Globalization
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.WindowsForms.ToolTips
Imports MySql.Data.MySqlClient
Imports Syncfusion.Windows.Forms.Tools
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Imports System.Drawing.Drawing2D
Imports System.Runtime.Serialization
Imports Catfood.Shapefile
Partial Public Class frm_DORVANEXMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call adds a new "Shapes" overlay to the map and fills it from a fixed shapefile path
    ''' under the settings folder. Every part of every shape becomes its own polygon, tagged with
    ''' the shape's first metadata field.
    ''' </summary>
    Public Sub LoadShapfile(ShapeMunicipality As String)

        ' DoEvents is called here and after each polygon so the form keeps repainting during a
        ' long load.
        Application.DoEvents()

        Dim polyName As String
        Dim NumberShapes As Integer
        Dim Points_gmap As List(Of GMap.NET.PointLatLng)
        Dim PolyName_group As String
        Dim region_ID As String

        Dim overlay_polys As GMap.NET.WindowsForms.GMapOverlay
        Dim poly As GMap.NET.WindowsForms.GMapPolygon
        Dim lngX As Double
        Dim latY As Double
        Dim colorcito As System.Drawing.Color
        Dim fillBrush As System.Drawing.Brush
        Dim shpFile As New Shapefile()
        overlay_polys = New GMap.NET.WindowsForms.GMapOverlay("Shapes")

        Me.DORVANEXMap.Overlays.Add(overlay_polys)
        overlay_polys.Polygons.Clear()
        Points_gmap = New List(Of GMap.NET.PointLatLng)
        ' The path is built by plain concatenation, so SettingPermissFolder must end with a
        ' backslash.
        shpFile.Open(My.Settings.SettingPermissFolder & "Markets2014\Panama\Administrative Areas\PAN_adm\PAN_adm2.shp")

        For Each currentShape As Shape In shpFile
            Dim currentPoly As ShapePolygon = shpFile.Current
            region_ID = currentPoly.GetMetadata(0)
            polyName = currentPoly.GetMetadata(1)
            PolyName_group = currentPoly.GetMetadata("NAME_2")

            ' Parts are drawn as separate polygons, so a region made of several parts yields
            ' several polygons sharing one Tag.
            For Each part In currentPoly.Parts
                NumberShapes = part.Count()
                Try
                    For pt = 0 To NumberShapes - 1

                        ' Shapefile X is longitude and Y is latitude, so they are swapped into
                        ' PointLatLng's latitude-first order below.
                        lngX = part.ElementAt(pt).X()
                        latY = part.ElementAt(pt).Y()

                        Points_gmap.Add(New PointLatLng(latY, lngX))
                    Next

                Catch errore As IndexOutOfRangeException
                    ' After an index error the message is shown and the loop stops, but the
                    ' polygon is still built from the points read so far.
                    MessageBox.Show(errore.Message)
                Finally

                End Try

                poly = New GMap.NET.WindowsForms.GMapPolygon(Points_gmap, "Shapes") With {.Tag = region_ID}
                ' Dark outline at alpha 100 of 255 and a nearly transparent white fill at alpha 25
                ' keep the base map visible under the regions.
                colorcito = Color.FromArgb(100, Color.Black)
                fillBrush = New SolidBrush(Color.FromArgb(25, Color.White))
                poly.Stroke.Color = colorcito
                poly.Stroke.Width = 2
                poly.Stroke.EndCap = System.Drawing.Drawing2D.LineCap.Round
                poly.Stroke.LineJoin = LineJoin.Round
                poly.Fill = fillBrush

                overlay_polys.IsVisibile = True
                overlay_polys.Polygons.Add(poly)
                Application.DoEvents()
                ' The shared point list is emptied after each polygon so the next part starts from
                ' no points.
                Points_gmap.Clear()
            Next
        Next
        DORVANEXMap.Refresh()
    End Sub

    Private Sub DORVANEXMap_OnMapZoomChanged() Handles DORVANEXMap.OnMapZoomChanged

        TS_LBL_ZOOM.Text = "Zoom: " & DORVANEXMap.Zoom.ToString
        ' The status label is updated here, and then myControlsfrm.workWithLabelZoom is called.
        myControlsfrm.workWithLabelZoom()

    End Sub


    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged

        ' Copies the picked entry into the outlet box and hides the list.
        cboOutlets.Text = ListBox1.SelectedItem.ToString
        ListBox1.Visible = False
    End Sub

    ''' <summary>
    ''' Items are expected as "id/...", with the outlet id before the first slash. An empty
    ''' selection, a missing outlet table, or any exception (including a non-numeric id that breaks
    ''' the filter) leaves the map where it is.
    ''' </summary>
    Private Sub cboOutlets_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboOutlets.SelectedIndexChanged
        If cboOutlets.SelectedItem = "" Then
            Exit Sub
        End If
        Dim pos_demo As String()
        Dim drow As DataRow

        ListBox1.Visible = False

        Try

            pos_demo = cboOutlets.SelectedItem.Split("/")

            If utilities.dt_OUTL Is Nothing Then
                Exit Sub
            End If

            ' For an item "125/Store" the filter becomes "outl_id = 125 ". Only the first matching
            ' row is used, because the loop exits after centring the map on it.
            Dim drow2 As DataRow() = utilities.dt_OUTL.Select("outl_id = " + pos_demo(0) + " ", "outl_id asc")
            For i = 0 To drow2.Length - 1
                drow = drow2(i)

                DORVANEXMap.Position = New GMap.NET.PointLatLng(drow("laty_num"), (drow("lonx_num")))

                Exit For

            Next


        Catch ex As Exception
        End Try


    End Sub


    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles ckbxDisplayOUTL.CheckedChanged
        Call Display_Outlet(ckbxDisplayOUTL.Checked)
    End Sub

    Sub Display_Outlet(ischecked As Boolean)
        utilities.Outlet_Overlay.IsVisibile = ischecked
        DORVANEXMap.Refresh()
    End Sub
    ''' <summary>
    ''' Traffic markers load lazily: the first check with an empty overlay calls
    ''' Load_or_Display_Traffic, and later checks only make the overlay visible again.
    ''' </summary>
    Private Sub traf_show_CheckedChanged_1(sender As Object, e As EventArgs) Handles traf_show.CheckedChanged
        If traf_show.Checked Then

            If utilities.Traffic_Overlay.Markers.Count = 0 Then
                utilities.Load_or_Display_Traffic()
            Else
                utilities.Traffic_Overlay.IsVisibile = True

            End If
        ElseIf Not traf_show.Checked Then
            utilities.Traffic_Overlay.IsVisibile = False
        End If
        ' The move, new-traffic and display controls are shown only while the traffic layer is on.
        ckbxMoveTraffic.Visible = traf_show.Checked
        tchNewTraffic.Visible = traf_show.Checked
        tsmTraficoDisplay.Visible = traf_show.Checked

    End Sub

    ''' <summary>
    ''' Saves the markers currently in the objects overlay as the vertices of the area chosen in the
    ''' dialog. seqNum runs 0, 1, 2 in marker order so the polygon can be rebuilt in the same
    ''' sequence.
    ''' </summary>
    Private Sub btnSaveWindow_Click(sender As Object, e As EventArgs)
        If utilities.objects.Markers.Count > 0 Then

            Dim frmPolygonos_Save_Names = New frmPolygonosSave()

            frmPolygonos_Save_Names.ini_(" From OUTL order by OUTL.OUTL_ID")

            frmPolygonos_Save_Names.ShowDialog()
            If frmPolygonos_Save_Names.DialogResult = DialogResult.OK Then

                Dim contador As Integer = 0
                For Each object_marker As GMap.NET.WindowsForms.GMapMarker In utilities.objects.Markers
                    ' Str always writes a period as decimal separator, whatever the culture.
                    BD.QueryInsert("Insert INTO AREAS_COORDINATES(lat, lon, area_ID, seqNum) VALUES (" & Str(object_marker.Position.Lat) & "," & Str(object_marker.Position.Lng) & "," & frmPolygonos_Save_Names._AREAS_ID & "," & contador & ")")
                    contador += 1
                Next


                ' Centring on the objects overlay makes the map position the middle of the drawn
                ' area, which is then stored as the area's starting point.
                DORVANEXMap.ZoomAndCenterMarkers("objects")
                BD.QueryUpdate("Update AREAS set Lat_Ini=" & DORVANEXMap.Position.Lat & " , Lon_INI=" & DORVANEXMap.Position.Lng & " where AREA_ID=" & frmPolygonos_Save_Names._AREAS_ID)

                ' Clearing the flag and the markers ends drawing mode, so the next area starts
                ' empty.
                utilities.Draw_Poly_Flag = False
                utilities.objects.Markers.Clear()
            End If
        End If

    End Sub

    Private Sub DORVANEXMap_DoubleClick(sender As Object, e As MouseEventArgs) Handles DORVANEXMap.MouseDoubleClick

        ' The point under the cursor is taken before the zoom changes, because the screen-to-map
        ' mapping shifts with zoom. The map is then recentred on that point.
        lat = DORVANEXMap.FromLocalToLatLng(e.X, e.Y).Lat
        lng = DORVANEXMap.FromLocalToLatLng(e.X, e.Y).Lng


        ' Left double-click zooms in one level and any other button zooms out one level.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            DORVANEXMap.Zoom += 1
        Else
            DORVANEXMap.Zoom -= 1
        End If
        TS_LBL_ZOOM.Text = "Zoom =" & DORVANEXMap.Zoom


        DORVANEXMap.Position = (New PointLatLng(lat, lng))

    End Sub


    ''' <summary>
    ''' Builds seg+1 points around centerPoint; the last angle equals 2π, so it repeats the first
    ''' point and closes the ring. With segments = 4 the angles are 0, π/2, π, 3π/2 and 2π.
    ''' </summary>
    Private Sub CreateCircle(centerPoint As PointF, radius As Double, segments As Integer)
        Dim pts As List(Of PointLatLng) = New List(Of PointLatLng)
        Dim seg = segments

        Dim halfAng As Double
        Dim ang As Double = 57.29577951308232
        Dim lat As Double 'as double;
        Dim lng As Double ' as double;
        Dim pLat As Double ' as Double;
        Dim pLng As Double ' as double;
        Dim inc As Double
        Dim r As Double
        Dim x As Integer
        halfAng = Math.PI / 180
        r = 3963
        x = segments
        ' inc scales radius by 1/r and by the initial ang. For example, radius 3963 gives inc
        ' equal to that initial ang.
        inc = (radius / r) * ang

        ' Calcula las coordenadas y posteriormente se agregan al overlay
        pLat = inc / Math.Cos(centerPoint.X * halfAng)
        pLng = inc
        For i = 0 To seg
            ang = (Math.PI * (i / (x / 2)))
            lng = centerPoint.X + pLat * Math.Cos(ang)
            lat = centerPoint.Y + pLng * Math.Sin(ang)
            ' Values are passed in the order lng, lat, and PointLatLng takes latitude first, so
            ' centerPoint.X lies on the latitude axis of the result.
            Dim p = New PointLatLng(lng, lat)

            ' Agrega las coordenadas a la lista
            pts.Add(p)
        Next
        Dim poly = New GMap.NET.WindowsForms.GMapPolygon(pts, "pol")

        Utilities.Circle_Overlay.Polygons.Add(poly)
        ' The shared circle overlay is added to the map only once, so repeated circles pile up in
        ' one overlay.
        If Not Me.DORVANEXMap.Overlays.Contains(Utilities.Circle_Overlay) Then Me.DORVANEXMap.Overlays.Add(Utilities.Circle_Overlay)
    End Sub

    Private Sub AddPoint_for_Distance(MyDistancePoint As PointLatLng)
        ' Distance points use a transparent image marker. The tag "DISTANCE|n", with n as the new
        ' 1-based count, lets OnMarkerClick recognise and remove it.
        Dim p As GMap.NET.WindowsForms.GMapMarker = New MYBCG.NET.GMapMarkerImage(MyDistancePoint, TryCast(Bitmap.FromFile(Logos_Dir + "transparentsquare.png"), Bitmap))
        p.Tag = "DISTANCE" & "|" & (Utilities.Dist_Overlay.Markers.Count + 1).ToString

        Utilities.Dist_Overlay.Markers.Add(p)

        Utilities.Recalc_Dist1(TS_Dist_Lbl.Text, DORVANEXMap)
    End Sub
    ''' <summary>
    ''' Copies obj by serialising and deserialising it through memory. T must be marked
    ''' serialisable, or Serialize throws.
    ''' </summary>
    Function DeepClone(Of T)(ByVal obj As T) As T
        Using ms As New MemoryStream()
            Dim formatter As New BinaryFormatter()
            formatter.Serialize(ms, obj)
            ms.Position = 0

            Return DirectCast(formatter.Deserialize(ms), T)
        End Using
    End Function

    Private Sub btnClearMarkers_Click(sender As Object, e As EventArgs)
        utilities.objects.Markers.Clear()
    End Sub

    Private Sub DORVANEXMap_OnPositionChanged(newPoint As GMap.NET.PointLatLng) Handles DORVANEXMap.OnPositionChanged

        ' Invariant culture keeps a period decimal separator, e.g. "( 8.983333,-79.516667 )" after
        ' rounding to six places.
        TS_LATLON_TXT.Text = "( " & Math.Round((newPoint.Lat), 6).ToString(CultureInfo.InvariantCulture) & "," & Math.Round((newPoint.Lng), 6).ToString(CultureInfo.InvariantCulture) & " )"
        ' The new centre and current zoom are kept in form fields for use elsewhere.
        NewCenter = newPoint
        lastZoom = DORVANEXMap.Zoom

    End Sub


    ''' <summary>
    ''' Same lazy pattern as the traffic layer: load on the first check when there are no markers,
    ''' otherwise toggle visibility.
    ''' </summary>
    Private Sub ckbxDemographics_CheckedChanged(sender As Object, e As EventArgs) Handles ckbxDemographics.CheckedChanged

        If ckbxDemographics.Checked Then

            If utilities.Demographics_Overlay.Markers.Count = 0 Then
                utilities.Load_or_Display_Demographic()
            Else
                utilities.Demographics_Overlay.IsVisibile = True
            End If


        ElseIf Not ckbxDemographics.Checked Then
            utilities.Demographics_Overlay.IsVisibile = False
        End If
        ckbxMoveDemographic.Visible = ckbxDemographics.Checked
        tchNewDemographics.Visible = ckbxDemographics.Checked
    End Sub
    Private Sub DORVANEXMap_OnMarkerClick(item As GMap.NET.WindowsForms.GMapMarker, e As MouseEventArgs) Handles DORVANEXMap.OnMarkerClick

        If (item.Tag Is Nothing Or item.Tag = "") Then
            Exit Sub

        End If

        ' Tags take the form "KIND|id"; Val turns the id part into the number passed to the opened
        ' forms.
        Dim Marker_info() As String = item.Tag.ToString.Trim().Split("|")
        Outlet_Clicked = Val(Marker_info(1))

        ' While any overlay is in move mode, clicks only record the id and open nothing, so
        ' dragging a marker does not also open its form.
        If (utilities.isMoveOutl Or utilities.isMoveTraff Or utilities.isMoveDemo) Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        If Marker_info(0).ToString.ToUpper = "OUTLET" Then
            If utilities.Action_String = "RO Data" Then


                ' For LAGAS, version 0 opens the luanda tablet form and every other version opens
                ' frmTabletGAS.
                If utilities.MODEL = "LAGAS" Then

                    If utilities.version_RO_FORM = 1 Then

                        frmOpenForm = New frmTabletGAS
                        frmOpenForm.iniID(Outlet_Clicked)
                        frmOpenForm.Show(Me)
                    ElseIf utilities.version_RO_FORM = 0 Then
                        frmOpenForm = New frmTabletGASluanda
                        frmOpenForm.iniID(Outlet_Clicked)

                        frmOpenForm.Show(Me)
                    Else

                        frmOpenForm = New frmTabletGAS
                        frmOpenForm.iniID(Outlet_Clicked)
                        frmOpenForm.Show(Me)
                    End If

                ElseIf utilities.MODEL = "JPCST" Then

                    ' For JPCST, version 1 opens nothing, version 0 opens the one-pager with the
                    ' map passed in, and other values open frmTabletJP.
                    If utilities.version_RO_FORM = 1 Then

                    ElseIf utilities.version_RO_FORM = 0 Then
                        frmOpenForm = New frmOnePAGER_JP1
                        frmOpenForm.iniID(Outlet_Clicked, DORVANEXMap)

                        frmOpenForm.Show(Me)
                    Else
                        Dim FrmTablet = New frmTabletJP
                        FrmTablet.iniID(Outlet_Clicked)
                        FrmTablet.Show(Me)


                    End If
                End If


            ElseIf utilities.Action_String = "Photo" Then
                Dim FrmPhotos As New MyPhotos1

                FrmPhotos.iniID(Outlet_Clicked)
                FrmPhotos.Show(Me)

            ElseIf utilities.Action_String = "T.A." Then


            End If

        ElseIf (Marker_info(0).ToString.ToUpper = "TRAFFIC") Then
            Dim frmEdit As New frmEditTraffic
            With frmEdit
                .editFlujo(Outlet_Clicked)
                .Show(Me)
            End With
            ' The clicked traffic marker is kept so later code can reach the marker being edited.
            currentTraffic = item

        ElseIf (Marker_info(0).ToString.ToUpper = "DEMOGRAPHICS") Then
            Dim frmEdit As New frmEditDemographic
            With frmEdit
                .editFlujo(Outlet_Clicked)
                .Show(Me)
            End With

        ElseIf Marker_info(0).ToString.ToUpper = "DISTANCE" Then
            ' Distance markers are removed on click only while distance mode is on, and the total
            ' is then recalculated.
            If isDistcalc Then
                utilities.Dist_Overlay.Markers.Remove(item)

                utilities.Recalc_Dist1(TS_Dist_Lbl.Text, DORVANEXMap)
                DORVANEXMap.Refresh()
            End If
        End If

        If utilities.Draw_Poly_Flag = True Then
        End If

        Me.Cursor = Cursors.Default
    End Sub
    Private Sub DORVANEXMap_MouseDown1(sender As Object, e As MouseEventArgs) Handles DORVANEXMap.MouseDown

        ' Positions are kept in screen coordinates so click detection does not depend on the map
        ' moving under the cursor.
        StartPoint = DORVANEXMap.PointToScreen(New System.Drawing.Point(e.X, e.Y))
        FirstPoint = StartPoint
        LastPoint = StartPoint
        IsDragging = True

    End Sub

    Private Sub DORVANEXMap_MouseMove1(sender As Object, e As MouseEventArgs) Handles DORVANEXMap.MouseMove

        ' Any move while the button is down clears IsClick and records the latest position.
        If IsDragging Then
            Dim CurPoint As Point = DORVANEXMap.PointToScreen(New System.Drawing.Point(e.X, e.Y))
            IsClick = False
            LastPoint = CurPoint
        End If

    End Sub
    Private Sub PictureBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles DORVANEXMap.MouseUp
        IsDragging = False

        ' Release counts as a click only if the last recorded position equals the press position.
        ' For example, a press at (100,50) with no movement calls wasClicked using control
        ' coordinates e.X and e.Y, passing True for the left button.
        If LastPoint <> StartPoint Then
            IsClick = False
        Else
            IsClick = True

            If e.Button = Windows.Forms.MouseButtons.Left Then
                wasClicked(True, e.X, e.Y)

            Else
                wasClicked(False, e.X, e.Y)

            End If
        End If


    End Sub
End Class

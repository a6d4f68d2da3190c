' Handles mouse and keyboard input on the DORVANEXMap control. A left click in wasClicked is
' turned into lat/lng, and the active mode flags decide whether to create an outlet, demographic
' or traffic marker, draw a circle, show an address, or add a distance or polygon point; a
' non-left click deletes a hovered polygon vertex. OnMarkerEnter parses the hovered marker's Tag
' to pick the marker to drag, MouseDown arms isMouseDown, MouseMove moves the picked marker, and
' MouseUp passes the new coordinates to BD.QueryUpdate or rebuilds the polygon's vertices. The
' handlers coordinate only through shared form fields (mode flags, current* markers, *_ToMove
' ids), so a drag needs enter, then down, move and up, in that order. Arrow keys pan the map and
' +/- change zoom.
Option Explicit On


Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET
Imports System
Imports System.Drawing.Text
Imports System.IO
Imports System.Math
Imports GMap.NET.MapProviders
Imports System.Data
Imports GMap.NET.WindowsForms.ToolTips
Imports System.Windows.Forms


Partial Public Class frm_DORVANEXMain
    Inherits System.Windows.Forms.Form

#Region "wasClicked-----------------------------------------------"
    ''' <summary>
    ''' left1 selects the branch: True runs the placement logic, False only handles polygon vertex
    ''' removal. At most one of the three create modes runs per click because they are chained with
    ''' ElseIf, but the circle, point-info, distance and polygon checks below are independent and
    ''' can all act on the same click.
    ''' </summary>
    Sub wasClicked(ByVal left1 As Boolean, ByVal x As Integer, ByVal y As Integer)
        If left1 = True Then
            ' The result goes into the form-level lat and lng fields, which every branch below
            ' reads instead of recomputing.
            lat = DORVANEXMap.FromLocalToLatLng(x, y).Lat
            lng = DORVANEXMap.FromLocalToLatLng(x, y).Lng
            If isCreateNewOutlet = True Then
                Dim bcode As String = ""
                Dim outlName As String = ""

                Dim NewOutl_ID As Integer

                ' Both MODEL branches follow the same sequence: INI with the clicked position,
                ' iniID(0), reset New_OUTL_ID, ShowDialog, then getNew_OUTL_ID, which returns the
                ' id and supplies the bcode and outlName used later for the logo file and tooltip.
                If MODEL = "LAGAS" Then
                    Dim fTab2 As New frmTabletGASluanda
                    fTab2.INI(True, lat, lng)
                    fTab2.iniID(0)
                    ' The form hands back the session-wide New_OUTL_ID, which only a save sets.
                    New_OUTL_ID = 0
                    fTab2.ShowDialog()
                    NewOutl_ID = fTab2.getNew_OUTL_ID(bcode, outlName)

                    ' A zero id exits before any marker or table row is created, and
                    ' isCreateNewOutlet stays True, so the next left click opens the dialog again.
                    If NewOutl_ID = 0 Then
                        MsgBox("no guardo")
                        Exit Sub
                    End If
                ElseIf MODEL = "JPCST" Then
                    Dim frmJPTAB As New frmTabletJP
                    frmJPTAB.INI(True, lat, lng)
                    frmJPTAB.iniID(0)
                    New_OUTL_ID = 0
                    frmJPTAB.ShowDialog()
                    NewOutl_ID = frmJPTAB.getNew_OUTL_ID(bcode, outlName)

                    If NewOutl_ID = 0 Then
                        MsgBox("no guardo")
                        Exit Sub
                    End If
                End If

                ' The logo is looked up by brand code, e.g. bcode "X1" loads Logos_Dir + "X1.png";
                ' plain concatenation means Logos_Dir must already end with a path separator.
                Dim file As String = Logos_Dir + bcode + ".png"
                Dim logo As Bitmap = TryCast(Image.FromFile(file), Bitmap)

                Dim marker As MYBCG.NET.GMapMarkerImage = New MYBCG.NET.GMapMarkerImage(New PointLatLng(lat, lng), logo)
                Utilities.Outlet_Overlay.Markers.Add(marker)


                ' The marker just added is the last one, so Count - 1 is both its position and the
                ' index written into the Tag. The Tag format "OUTLET|id|index" is what
                ' OnMarkerEnter parses, e.g. the third marker with id 57 gets "OUTLET|57|2".
                Dim newMarker As GMapMarker = Utilities.Outlet_Overlay.Markers(Utilities.Outlet_Overlay.Markers.Count - 1)
                newMarker.Tag = "OUTLET|" & NewOutl_ID & "|" & (Utilities.Outlet_Overlay.Markers.Count - 1).ToString
                newMarker.ToolTip = New GMap.NET.WindowsForms.ToolTips.GMapRoundedToolTip(marker)
                newMarker.ToolTipMode = MarkerTooltipMode.OnMouseOver
                newMarker.ToolTipText = (outlName) & vbNewLine & NewOutl_ID

                newMarker.Size = New Size(20, 20)
                newMarker.IsVisible = True
                ' Only the local reference is cleared; the marker stays in the overlay.
                newMarker = Nothing

                ' The new outlet is added to tbAutoComplete, dt_OUTL and cboOutlets, with the same
                ' "id / name" text in the autocomplete table and the combo box.
                Dim fila As DataRow = tbAutoComplete.NewRow()
                fila.Item(0) = (NewOutl_ID & " / " & outlName).ToString()
                fila.Item(1) = (bcode.ToString())
                tbAutoComplete.Rows.Add(fila)


                Dim fila_ As DataRow = dt_OUTL.NewRow()
                fila_("outl_id") = NewOutl_ID
                fila_("p1_br_name") = bcode
                fila_("laty_num") = lat
                fila_("lonx_num") = lng
                fila_("outl_name") = outlName
                dt_OUTL.Rows.Add(fila_)

                cboOutlets.Items.Add(NewOutl_ID & " / " & outlName)

                ' Creation is one-shot: both the checkbox and the flag are cleared, so the next
                ' click does not create another outlet.
                ckbxNewOutlet.Checked = False
                isCreateNewOutlet = False
            ElseIf isCreateNewDemographic = True Then
                ' The marker is only added when the dialog returns OK, but the mode flag and
                ' checkbox below are reset whatever the result, unlike the outlet branch.
                Dim FRMD As New frmEditDemographic
                FRMD.setLatLon(lat, lng)
                FRMD.ShowDialog()
                If FRMD.DialogResult = Windows.Forms.DialogResult.OK Then
                    Dim file As String = Logos_Dir + "pop.png"
                    Dim logo As Bitmap = TryCast(Image.FromFile(file), Bitmap)

                    Dim marker As MYBCG.NET.GMapMarkerImage = New MYBCG.NET.GMapMarkerImage(New PointLatLng(lat, lng), logo)
                    Utilities.Demographics_Overlay.Markers.Add(marker)
                    Dim newMarker As GMapMarker = Utilities.Demographics_Overlay.Markers(Utilities.Demographics_Overlay.Markers.Count - 1)
                    ' Tag "DEMOGRAPHICS|id|index" follows the same layout as outlets so
                    ' OnMarkerEnter can locate the marker in Demographics_Overlay by its index.
                    newMarker.Tag = "DEMOGRAPHICS|" & FRMD.getDMD_ID & "|" & (Utilities.Demographics_Overlay.Markers.Count - 1).ToString
                    newMarker.ToolTip = New GMap.NET.WindowsForms.ToolTips.GMapRoundedToolTip(marker)
                    newMarker.ToolTipMode = MarkerTooltipMode.OnMouseOver
                    newMarker.ToolTipText = "Dmd ID: " & FRMD.getDMD_ID
                    newMarker.Size = New Size(18, 18)
                    newMarker.IsVisible = True
                    newMarker = Nothing

                End If

                isCreateNewDemographic = False
                tchNewDemographics.Checked = False

            ElseIf isCreateNewTraffic = True Then
                Dim frmTraffic As New frmEditTraffic
                frmTraffic.setLatLon(lat, lng)
                frmTraffic.ShowDialog()
                If frmTraffic.DialogResult = Windows.Forms.DialogResult.OK Then
                    Dim file As String = Logos_Dir + "TrafficSmall.png"
                    Dim logo As Bitmap = TryCast(Image.FromFile(file), Bitmap)

                    Dim marker As MYBCG.NET.GMapMarkerImage = New MYBCG.NET.GMapMarkerImage(New PointLatLng(Double.Parse(lat), Double.Parse(lng)), logo)
                    Utilities.Traffic_Overlay.Markers.Add(marker)
                    Dim newMarker As GMapMarker = Utilities.Traffic_Overlay.Markers(Utilities.Traffic_Overlay.Markers.Count - 1)
                    ' Tag "TRAFFIC|id|index" uses the same layout; the id comes from the dialog's
                    ' _ID after it closed with OK.
                    newMarker.Tag = "TRAFFIC|" & frmTraffic._ID & "|" & (Utilities.Traffic_Overlay.Markers.Count - 1).ToString
                    newMarker.ToolTip = New GMap.NET.WindowsForms.ToolTips.GMapRoundedToolTip(marker)
                    newMarker.ToolTipMode = MarkerTooltipMode.OnMouseOver
                    newMarker.ToolTipText = "ID: " & frmTraffic._ID & "-"
                    newMarker.Size = New Size(18, 18)
                    newMarker.IsVisible = True
                    newMarker = Nothing

                End If

                isCreateNewTraffic = False
                tchNewTraffic.Checked = False
            End If
            ' One circle per activation: the polygon is centred on the click, and the shared
            ' overlay is added to the map only the first time, because the Contains check prevents
            ' adding it twice.
            If Draw_Circle_Flag = True Then
                Dim p As New GMap.NET.PointLatLng(lat, lng)
                Dim g1 As New GMap.NET.WindowsForms.GMapPolygon(Utilities.DrawCircleSCB(p, 2), "Circle")
                Utilities.Circle_Overlay.Polygons.Add(g1)
                If Not DORVANEXMap.Overlays.Contains(Utilities.Circle_Overlay) Then
                    DORVANEXMap.Overlays.Add(Utilities.Circle_Overlay)
                End If
                Draw_Circle_Flag = False
            End If

            If ckbxPointInfo.Checked = True Then
                Dim Placemark As List(Of GMap.NET.Placemark) = Nothing
                ' Reverse-geocodes the click through the GoogleMap provider; the counter i makes
                ' only the first placemark with a non-empty address appear in a message box.
                Dim status As GeoCoderStatusCode = GMapProviders.GoogleMap.GetPlacemarks(New PointLatLng(lat, lng), Placemark)
                If status = GeoCoderStatusCode.G_GEO_SUCCESS AndAlso Not Placemark Is Nothing Then
                    Dim i As Integer = 0
                    For Each item As GMap.NET.Placemark In Placemark
                        If Not String.IsNullOrEmpty(item.Address) Then
                            If i = 0 Then
                                MsgBox(Convert.ToString(item.Address))
                            End If
                            i += 1
                        End If
                    Next
                End If
            End If

            If isDistcalc = True Then
                AddPoint_for_Distance(New PointLatLng(lat, lng))
            End If
            ' A polygon point is added only when no vertex is hovered; when OnMarkerEnter has set
            ' currentMarker, the click belongs to a vertex drag instead. Marker_Pos counts the
            ' points added this way.
            If Draw_Poly_Flag = True And currentMarker Is Nothing Then
                AddPoint_for_Polygon(New PointLatLng(lat, lng))
                RegeneratePolygon(DORVANEXMap)
                Marker_Pos = Marker_Pos + 1
            Else
            End If
        Else
            ' A non-left click on a hovered polygon vertex removes it; its Tag is cleared before
            ' removal, and the polygon is then redrawn from the remaining vertices.
            If Draw_Poly_Flag Then
                If Not currentMarker Is Nothing Then
                    currentMarker.Tag = ""
                    polygons.Markers.Remove(currentMarker)
                    currentMarker = Nothing
                    RegeneratePolygon(DORVANEXMap)
                End If
            End If
        End If

        ' Redraws the map once, after whichever branch ran.
        DORVANEXMap.Refresh()

    End Sub
#End Region
    ''' <summary>
    ''' While a vertex drag is in progress, currentMarker is kept when the pointer leaves the
    ''' marker, so MouseMove can go on moving it and MouseUp can finish the rebuild.
    ''' </summary>
    Private Sub DORVANEXMap_OnMarkerLeave(ByVal item As GMapMarker) Handles DORVANEXMap.OnMarkerLeave
        If Not isDraggingCurrMarker Then
            currentMarker = Nothing
        End If
    End Sub
    Private Sub DORVANEXMap_OnMarkerEnter(ByVal item As GMapMarker) Handles DORVANEXMap.OnMarkerEnter

        ' Rectangle markers and untagged markers are ignored, since the branches below split the
        ' Tag string.
        If TypeOf item Is DRANENIX.Demo.WindowsForms.CustomMarkers.GmapMarkerRect Or item.Tag Is Nothing Then
            Exit Sub
        End If
        ' The move modes are checked in order (outlet, traffic, demographic, then polygon). Each
        ' one splits the Tag on "|": field 1 becomes the id used in the update and field 2 the
        ' overlay index, e.g. "OUTLET|57|2" gives Outlet_ToMove "57" and currentOutlet =
        ' Outlet_Overlay.Markers(2). This relies on the overlay still holding its markers in the
        ' order they had when the tag was written.
        If isMoveOutl Then
            Dim sPoints_1 As String() = item.Tag.ToString().Trim().Split(New Char() {"|"c})
            If sPoints_1(0) = "OUTLET" Then
                OUTL_POS = CInt(Val(sPoints_1(2)))
                Outlet_ToMove = CStr(Val(sPoints_1(1)))
                currentOutlet = Outlet_Overlay.Markers(OUTL_POS)
            End If

        ElseIf isMoveTraff Then
            Dim sPoints_1 As String() = item.Tag.ToString().Trim().Split(New Char() {"|"c})
            If sPoints_1(0) = "TRAFFIC" Then
                Dim pos As Integer = CInt(Val(sPoints_1(2)))
                Traffic_ToMove = CStr(Val(sPoints_1(1)))
                currentTraffic = Traffic_Overlay.Markers(pos)
            End If

        ElseIf isMoveDemo Then
            Dim sPoints_1 As String() = item.Tag.ToString().Trim().Split(New Char() {"|"c})
            If sPoints_1(0) = "DEMOGRAPHICS" Then
                Dim pos As Integer = CInt(Val(sPoints_1(2)))
                Demographic_ToMove = CStr(Val(sPoints_1(1)))
                currentDemographic = Demographics_Overlay.Markers(pos)
            End If
        Else
            ' In polygon mode only markers that belong to the polygons overlay become
            ' currentMarker, so outlet or other markers cannot be picked as vertices.
            If Draw_Poly_Flag Then
                If polygons.Markers.Contains(item) Then
                    currentMarker = item
                End If
            End If
        End If
    End Sub
#Region "BCGmap_MouseMove()---------------------------------------------------------------------"
    ''' <summary>
    ''' Nothing moves unless the left button is held and MouseDown has set isMouseDown. Each picked
    ''' marker follows the pointer only while its move checkbox is checked. isDraggingCurrMarker is
    ''' set only once a vertex has actually moved, which tells MouseUp to rebuild and tells
    ''' OnMarkerLeave to keep the selection.
    ''' </summary>
    Private Sub DORVANEXMap_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DORVANEXMap.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso isMouseDown = True Then
            If currentOutlet IsNot Nothing And ckbxMoveOutl.Checked = True Then
                currentOutlet.Position = DORVANEXMap.FromLocalToLatLng(e.X, e.Y)
            End If

            If currentTraffic IsNot Nothing And ckbxMoveTraffic.Checked = True Then
                currentTraffic.Position = DORVANEXMap.FromLocalToLatLng(e.X, e.Y)
            End If

            If currentDemographic IsNot Nothing And ckbxMoveDemographic.Checked = True Then
                currentDemographic.Position = DORVANEXMap.FromLocalToLatLng(e.X, e.Y)
            End If

            If Draw_Poly_Flag Then
                If currentMarker IsNot Nothing Then
                    currentMarker.Position = DORVANEXMap.FromLocalToLatLng(e.X, e.Y)
                    isDraggingCurrMarker = True
                End If
            End If
        End If
    End Sub
#End Region
#Region "BCGmap_MouseUp()----------------------------------------------------------------------"
    ''' <summary>
    ''' Releasing the left button ends the drag. Each move mode writes the marker's final Position
    ''' only if a marker was picked (its *_ToMove id is non-empty), then clears the picked marker,
    ''' the mode flag, the checkbox and the id, so each activation moves one marker.
    ''' </summary>
    Private Sub BCGmap_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DORVANEXMap.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            isMouseDown = False
            If isMoveOutl = True Then
                Dim cont As Integer = 0
                If Outlet_ToMove <> "" Then
                    ' Besides the coordinates, the outlet row gets Moved=1 and last_modified from
                    ' Utilities.AssembleDateTime(Now). Longitude goes to LONX_NUM and latitude to
                    ' LATY_NUM.
                    Dim update As String = "Update OUTL set  Moved=1, last_modified='" & Utilities.AssembleDateTime(Now) _
                                            & "', LONX_NUM=" & currentOutlet.Position.Lng & ", LATY_NUM=" & currentOutlet.Position.Lat & " Where OUTL_ID=" _
                                            & Outlet_ToMove.ToString & ";"
                    BD.QueryUpdate(update)
                    currentOutlet = Nothing
                    isMoveOutl = False
                    ckbxMoveOutl.Checked = False
                    Outlet_ToMove = ""
                End If
            ElseIf isMoveTraff = True Then
                If Traffic_ToMove <> "" Then
                    ' Same pattern for traffic: LongX and LatiY are set for the row whose ID is
                    ' Traffic_ToMove.
                    Dim update As String = "Update FLUJOS set LongX=" & currentTraffic.Position.Lng & ", LatiY=" & currentTraffic.Position.Lat & " Where ID=" & Traffic_ToMove.ToString & ";"

                    BD.QueryUpdate(update)
                    currentTraffic = Nothing
                    isMoveTraff = False
                    ckbxMoveTraffic.Checked = False
                    Traffic_ToMove = ""
                End If


            ElseIf isMoveDemo = True Then
                If Demographic_ToMove <> "" Then
                    ' Same pattern for demographics, keyed by DMD_ID.
                    Dim update As String = "Update D set LONX_NUM=" & currentDemographic.Position.Lng & ", LATY_NUM=" & currentDemographic.Position.Lat & " Where DMD_ID=" & Demographic_ToMove.ToString & ";"
                    BD.QueryUpdate(update)
                    currentDemographic = Nothing
                    isMoveDemo = False
                    ckbxMoveDemographic.Checked = False
                    Demographic_ToMove = ""
                End If
            End If

            ' After a vertex drag the vertex list is rebuilt with a midpoint inserted on each side
            ' of the dragged vertex, wrapping around the ends. Example: vertices A,B,C,D with B
            ' (index 1) dragged produce A, mid(B,A), B, mid(B,C), C, D. A click without a drag
            ' only clears the selection.
            If Draw_Poly_Flag Then
                If Not currentMarker Is Nothing Then
                    If isDraggingCurrMarker = True Then
                        isDraggingCurrMarker = False
                        '---------------------------New way of editing vertices -------------------------
                        Dim points_Aux As New List(Of PointLatLng)

                        Dim currMarkerIndx As Integer = polygons.Markers.IndexOf(currentMarker)
                        Dim listSelectVerticesPoints As List(Of PointLatLng) = New List(Of PointLatLng)
                        Dim count As Integer = 0
                        Dim newMarker As DRANENIX.MYBCG.NET.GMapMarkerImage = Nothing

                        'Looking for the middle points to be created on the left and right sides
                        Dim No_Point_Next As Integer = 0
                        Dim pointCreated As PointLatLng
                        '-----

                        For Each mkr As GMapMarker In polygons.Markers

                            ' count rises by three on the matching iteration, but since it only
                            ' grows after that, no later marker can match again.
                            If currMarkerIndx = count Then

                                ' The neighbour before index 0 is the last vertex, because the
                                ' polygon is closed.
                                If currMarkerIndx = 0 Then
                                    No_Point_Next = polygons.Markers.Count - 1
                                Else
                                    No_Point_Next = currMarkerIndx - 1
                                End If

                                points_Aux.Add(polygons.Markers(currMarkerIndx).Position)
                                points_Aux.Add(polygons.Markers(No_Point_Next).Position)

                                pointCreated = Utilities.CalculateMiddlePoint(points_Aux)

                                listSelectVerticesPoints.Add(pointCreated)
                                count = count + 1
                                listSelectVerticesPoints.Add(mkr.Position)


                                'Looking for the Point to be created for right side
                                points_Aux.Clear()
                                ' Likewise, the neighbour after the last vertex wraps to index 0.
                                If currMarkerIndx = polygons.Markers.Count - 1 Then
                                    No_Point_Next = 0
                                Else
                                    No_Point_Next = currMarkerIndx + 1
                                End If

                                points_Aux.Add(polygons.Markers(currMarkerIndx).Position)
                                points_Aux.Add(polygons.Markers(No_Point_Next).Position)

                                pointCreated = Utilities.CalculateMiddlePoint(points_Aux)
                                count = count + 1
                                listSelectVerticesPoints.Add(pointCreated)
                                '--------

                            Else
                                listSelectVerticesPoints.Add(mkr.Position)
                            End If
                            count = count + 1

                        Next
                        '-------------------------------
                        polygons.Markers.Clear()
                        'Create vertices points on map
                        For i As Integer = 0 To listSelectVerticesPoints.Count - 1
                            If i = listSelectVerticesPoints.Count - 1 Then
                                newMarker = New MYBCG.NET.GMapMarkerImage(listSelectVerticesPoints(i), TryCast(System.Drawing.Image.FromFile(Logos_Dir & "redSquare_8.png"), Bitmap))
                            Else
                                newMarker = New MYBCG.NET.GMapMarkerImage(listSelectVerticesPoints(i), TryCast(System.Drawing.Image.FromFile(Logos_Dir & "transparentsquare.png"), Bitmap))
                            End If
                            newMarker.Tag = "POLYGON_VERTICE|" & i
                            newMarker.Size = New Size(6, 6)
                            polygons.Markers.Add(newMarker)
                        Next
                        ' The old polygon is replaced by one built from the same point list, so
                        ' the outline matches the new markers.
                        polygons.Polygons.Clear()
                        polygon = New GMapPolygon(listSelectVerticesPoints, "polygon")
                        polygons.Polygons.Add(polygon)
                    End If
                    ' Cleared whether or not a drag happened, so the next click starts with no
                    ' selected vertex.
                    currentMarker = Nothing
                End If
            End If
        End If
    End Sub
#End Region
#Region "BCGmap_MouseDown()-------------------------------------------------------------------------------"
    ''' <summary>
    ''' Sets isMouseDown, which MouseMove requires before it moves anything.
    ''' </summary>
    Private Sub BCGmap_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DORVANEXMap.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            isMouseDown = True
        End If
    End Sub
#End Region
#Region "Frm_main_KeyUp()---------------------------------------------------------------------------------"
    Private Sub Frm_main_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DORVANEXMap.KeyUp
        ' A negative step means Left gives Offset(22, 0) and Right Offset(-22, 0); Up and Down
        ' apply the same 22-pixel step on the y axis.
        Dim LetterStep As Integer = -22
        If (e.KeyCode = Keys.Left) Then
            DORVANEXMap.Offset(-LetterStep, 0)

        ElseIf (e.KeyCode = Keys.Right) Then
            DORVANEXMap.Offset(LetterStep, 0)

        ElseIf (e.KeyCode = Keys.Up) Then
            DORVANEXMap.Offset(0, -LetterStep)

        ElseIf (e.KeyCode = Keys.Down) Then
            DORVANEXMap.Offset(0, LetterStep)

        ElseIf e.KeyCode = Keys.Delete Then
            If currentOutlet Is Nothing = False Then

            End If
        ElseIf e.KeyCode = Keys.Escape Then

        End If
    End Sub
#End Region
#Region "MainForm_KeyPress()------------------------------------------------------------------------------"
    ''' <summary>
    ''' "+" zooms to CInt(Zoom) + 1, which rounds first, so 5.4 becomes 6 and 5.6 becomes 7. "-"
    ''' takes Fix(Zoom + 0.99) - 1, so 5.4 becomes 5 and 5.0 becomes 4.
    ''' </summary>
    Private Sub MainForm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DORVANEXMap.KeyPress
        If DORVANEXMap.Focused Then
            If e.KeyChar = "+" Then
                DORVANEXMap.Zoom = CInt(DORVANEXMap.Zoom) + 1
            ElseIf e.KeyChar = "-" Then
                DORVANEXMap.Zoom = CInt(Fix(DORVANEXMap.Zoom + 0.99)) - 1
            End If
        End If
    End Sub
#End Region
#Region "Button6_Click()"
    ''' <summary>
    ''' Reads a whole text file, trims it, splits it on ";" and appends each piece as its own line
    ''' to a second file, with CR and LF removed from each piece. For example, "a;b" followed by a
    ''' line break and ";c" gives the lines "a", "b" and "c". Errors are only written to the
    ''' console.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs)

        Try
            Using sr As StreamReader = New StreamReader("U:\DORVANEX_WORK_AREA\Markets2014\El Salvador\Fuleado\FuleadoLista.txt")

                Dim line As String = sr.ReadToEnd()

                Dim sPoints As String() = line.ToString().Trim().Split(New Char() {";"c})
                Dim LineRep As String = ""
                Dim Archivo_Aut As StreamWriter
                ' The True argument opens the output in append mode, so each run adds lines after
                ' any earlier output.
                Archivo_Aut =
                 My.Computer.FileSystem.OpenTextFileWriter("U:\DORVANEX_WORK_AREA\Markets2014\El Salvador\Fuleado\FuleadoListaNewscb.txt", True)

                Dim ops As Integer = 0
                For i As Integer = 0 To sPoints.Length - 1
                    Archivo_Aut.WriteLine(sPoints(i).ToString().Replace(Microsoft.VisualBasic.vbCr, "").Replace(Microsoft.VisualBasic.vbLf, ""))
                Next i
                Archivo_Aut.Close()
            End Using
        Catch ex As Exception
            Console.WriteLine("The file could not be read:")
            Console.WriteLine(ex.Message)
        End Try
    End Sub
#End Region
End Class

' Menu handlers of the main map form. Most of them open another form, clear an overlay, or pass
' the map control to a helper, and the rest act on the map directly. They share the form's
' overlays (objects, polygons, Circle_Overlay, Dist_Overlay, KML_Overlay) and the map control
' DORVANEXMap, so clearing an overlay here removes whatever other parts of the form drew on it.
' RegeneratePolyLine rebuilds the distance route from the DISTANCE-tagged markers, in their order,
' and reuses one GMapRoute held in polyLine across calls. Map snapshots go either to a PNG file or
' to the clipboard, and the clipboard copy stays alive in clipImage until the next copy.
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.MapProviders
Imports System.Data
Imports GMap.NET.WindowsForms.Markers
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Math
Imports System.IO
Imports System.Collections.Generic
Imports DRANENIX.MYBCG.NET
Imports Microsoft.Office.Interop

Partial Public Class frm_DORVANEXMain
    Inherits System.Windows.Forms.Form

    Private Sub KCSeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KCSeToolStripMenuItem.Click
        Dim frm As New frmEditZone
        frm.Show(Me)
    End Sub

    Private Sub LoadEditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadEditToolStripMenuItem.Click
        Dim frm As New frmImportPrices
        frm.Show(Me)
    End Sub

    Private Sub ThematicMapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThematicMapToolStripMenuItem.Click
    End Sub

    Private Sub TS_SCALE_On_Off_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_SCALE_On_Off.Click
        ' Flips the scale display, so each click turns it on if it was off and off if it was on.
        If Not DORVANEXMap.MapScaleInfoEnabled Then
            DORVANEXMap.MapScaleInfoEnabled = True
        Else
            DORVANEXMap.MapScaleInfoEnabled = False
        End If
    End Sub

    Private Sub MarketsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarketsToolStripMenuItem.Click
        ' Only markers in the objects overlay are removed; polygons, circles, distance and KML
        ' items stay.
        objects.Markers.Clear()
    End Sub

    Private Sub PolygonsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PolygonsToolStripMenuItem.Click
        ' Polygons and markers live in the same overlay, so both collections are cleared to empty
        ' it fully.
        polygons.Polygons.Clear()
        polygons.Markers.Clear()
    End Sub

    Private Sub CirclesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CirclesToolStripMenuItem.Click
        Circle_Overlay.Polygons.Clear()
    End Sub

    Private Sub button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'clear cache
        If MessageBox.Show("Are You sure?", "Clear cache archive?(this is not revertible)", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Try
                ' Passing True deletes the cache folder together with everything in it; an error,
                ' such as a missing folder or a locked file, is shown as a message instead of
                ' thrown.
                System.IO.Directory.Delete(DORVANEXMap.CacheLocation, True)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub DORVANEXToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StreetViewDORVANEX.Click
        Dim vw_Frm As New frmStreetView
        With vw_Frm
            ' The view gets the current map centre as one "lat,lng" string built from the Double
            ' values.
            .INI(DORVANEXMap.Position.Lat & "," & DORVANEXMap.Position.Lng)
            .Show(Me)
        End With
    End Sub

    Private Sub CheckMissingItemsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckMissingItemsToolStripMenuItem.Click
        Check_Web_Items(TS_ProgressBar1)
    End Sub

    Private Sub StreetViewGoogle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StreetViewGoogle.Click
        Dim frm_GView As New frmStreetViewGoogle
        ' CSng narrows the Double coordinates to Single, so the position passed to the form
        ' carries about seven significant digits.
        frm_GView.ini_(CSng(DORVANEXMap.Position.Lat), CSng(DORVANEXMap.Position.Lng))
        frm_GView.Width = Me.Width
        frm_GView.Height = Me.Height
        ' ShowDialog blocks until the form closes, so the coordinates read back on the next line
        ' are the ones the user ended on, and the map recentres there.
        frm_GView.ShowDialog()
        DORVANEXMap.Position = New PointLatLng(frm_GView._Latitudes, frm_GView._Longitudes)
        frm_GView.Dispose()
    End Sub

    Private Sub ShapeFilesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShapeFilesToolStripMenuItem1.Click
        LoadShapfile("Census")
    End Sub

    Private Sub CovexHullToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CovexHullToolStripMenuItem.Click

        Dim dTable As DataTable
        ' Each returned row is an outlet inside the area with that id, with its latitude and
        ' longitude; CDbl below fails on a row whose coordinate is null.
        dTable = BD.QueryView("select OUTL.outl_id, laty_num ,lonx_num from OUTL where outl_id in (select outl_id from AREAS_OUTL where area_id=113)")

        Dim finalPointsList As List(Of PointLatLng) = New List(Of PointLatLng)()

        Dim pointList As List(Of PointLatLng) = New List(Of PointLatLng)()

        For i = 0 To dTable.Rows.Count - 1
            finalPointsList.Add(New PointLatLng(CDbl(dTable.Rows(i).Item("laty_num")), CDbl(dTable.Rows(i).Item("lonx_num"))))
        Next


        Dim Process As ConvexHullDORVANEX = New ConvexHullDORVANEX
        ' The routine receives the full point list, its count and the empty pointList, and
        ' pointList is what the polygon is then built from.
        Process.chainHull_2D(finalPointsList, finalPointsList.Count, pointList)

        Dim polygon As GMapPolygon = New GMapPolygon(pointList, "polygon")

        ' An alpha of 50 out of 255 keeps the red fill mostly see-through, so the map shows
        ' beneath it.
        polygon.Fill = New SolidBrush(Color.FromArgb(50, Color.Red))

        polygon.Name = "My boundary"

        polygon.Stroke = New Pen(Color.Red, 1)

        polygon.Tag = "Jordan"

        polygons.Polygons.Add(polygon)



    End Sub



    Private Sub TooltipTestToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TooltipTestToolStripMenuItem1.Click

        ' Logos_Dir is joined to the file name with no separator, so it must already end in one.
        Dim _DMDIMAGE As Bitmap = TryCast(System.Drawing.Image.FromFile(Logos_Dir & "pop.png"), System.Drawing.Bitmap)
        Dim flagMarker As GMapMarker = New GMapMarkerImage(New PointLatLng(DORVANEXMap.Position.Lat, DORVANEXMap.Position.Lng), _DMDIMAGE)

        objects.Markers.Add(flagMarker)

        With flagMarker
            ' Tags are pipe-delimited strings whose first field names the marker kind, the same
            ' layout RegeneratePolyLine splits on.
            .Tag = "Demographics|"
            .ToolTip = New GMapBaloonToolTip(flagMarker)
            .ToolTipMode = MarkerTooltipMode.OnMouseOver
            .ToolTipText = "Dmd ID: " & vbCrLf & " -/- Population: "
            .Size = New Size(20, 20)
            .IsVisible = True
        End With

        ' Refresh forces a redraw so the new marker appears right away.
        DORVANEXMap.Refresh()
    End Sub

    Private Sub ImageControlToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageControlToolStripMenuItem1.Click
        Dim frm As New frmImageControl
        frm.Show(Me)
    End Sub

    Private Sub BigMapMakerToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BigMapMakerToolStripMenuItem1.Click
        Dim pr As New Program
        pr.DORVANEX_BIGMap(DORVANEXMap)
    End Sub

    Private Sub SaveWindowToClicpboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveWindowToClicpboardToolStripMenuItem.Click
        Try
            Using saveDialog As New SaveFileDialog
                saveDialog.Filter = "PNG (*.png)|*.png"
                saveDialog.FileName = "DORVANEX Image"
                ' Both Using blocks dispose the snapshot and the dialog on every path, including
                ' when the user cancels or the save throws.
                Using bb As Image = DORVANEXMap.ToImage()
                    If bb IsNot Nothing Then
                        If saveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            bb.Save(saveDialog.FileName)
                            MessageBox.Show("Image saved: " & saveDialog.FileName, "DORVANEX", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End Using
            End Using
        Catch exc As Exception
            MessageBox.Show("Image failed to save: " + exc.Message, "DORVANEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DrawStaticMapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawStaticMapToolStripMenuItem.Click
        Dim imageFrm As New StaticImage
        imageFrm.Owner = Me
        ' Owner is set before Show so the window stays above this form and minimizes along with
        ' it.
        imageFrm.INI(DORVANEXMap)
        imageFrm.Show()
    End Sub

    ''' <summary>
    ''' Gives the DISTANCE markers in Dist_Overlay new consecutive numbers and collects their
    ''' positions, in overlay order, as the points of the distance route. For example, markers
    ''' tagged "DISTANCE|5", "OTHER|x", "DISTANCE|9" become "DISTANCE|0", unchanged, "DISTANCE|1",
    ''' and the route gets two points. A marker whose Tag is Nothing makes ToString throw.
    ''' </summary>
    Public Sub RegeneratePolyLine()
        Dim fullRouteReg As List(Of PointLatLng) = New List(Of PointLatLng)

        Dim _DMDIMAGE As Bitmap
        Dim Parts As String()
        For Each maker As GMapMarker In Dist_Overlay.Markers
            Parts = maker.Tag.ToString().Trim().Split("|")
            If Parts(0) = "DISTANCE" Then
                ' The number is the count of DISTANCE markers seen so far, so numbering starts at
                ' 0 and skips other markers.
                maker.Tag = "DISTANCE|" & fullRouteReg.Count.ToString()

                If Dist_Overlay.Markers.IndexOf(maker) = Dist_Overlay.Markers.Count Then
                    Dim _firstMarker As GMapMarker
                    _DMDIMAGE = TryCast(System.Drawing.Image.FromFile(Logos_Dir & "transparentsquare.png"), System.Drawing.Bitmap)
                    _firstMarker = New GMapMarkerImage(maker.Position, _DMDIMAGE)
                    _firstMarker.Tag = "DISTANCE|" & (objects.Markers.Count + 1).ToString
                    Dist_Overlay.Markers.Remove(maker)
                    Dist_Overlay.Markers.Add(_firstMarker)
                End If
                fullRouteReg.Add(maker.Position)
            End If
        Next

        ' The first call only creates the route and makes it hit-testable; the collected points
        ' are applied from the next call on.
        If polyLine Is Nothing Then
            polyLine = New GMapRoute("Distance")
            polyLine.IsHitTestVisible = True
        Else
            ' Points are replaced rather than appended, so the route always matches the current
            ' markers exactly.
            polyLine.Points.Clear()
            polyLine.Points.AddRange(fullRouteReg)
            ' An empty overlay gets the route added. Otherwise only its screen position is
            ' recomputed from the current map view.
            If Dist_Overlay.Routes.Count = 0 Then
                Dist_Overlay.Routes.Add(polyLine)
            Else
                DORVANEXMap.UpdateRouteLocalPosition(polyLine)
            End If

            DORVANEXMap.Refresh()
        End If
    End Sub

    ' The image last put on the clipboard, which may still read it; freed when the next one replaces it.
    Private clipImage As Image

    Private Sub WindowToClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowToClipboardToolStripMenuItem.Click
        Try
            ' The clipboard is cleared first so it no longer holds the previous image when that
            ' image is disposed on the next line.
            Clipboard.Clear()
            If clipImage IsNot Nothing Then clipImage.Dispose()
            clipImage = DORVANEXMap.ToImage()
            Clipboard.SetImage(clipImage)
        Catch ex As Exception
            MessageBox.Show("Image failed: " + ex.Message, "-DORVANEX-", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ProcessToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcessToolStripMenuItem.Click
        Dim frmTactics As New TACTIC_MAIN
        ' The tactics form gets the map and this form's image list, outlet combo and autocomplete
        ' box, so it works on the same controls rather than on copies.
        frmTactics._INI(DORVANEXMap, Me, ImageList1, cboOutlets, tbAutoComplete)
        frmTactics.Show(Me)
    End Sub

    Private Sub SavePolygonFromKMLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePolygonFromKMLToolStripMenuItem.Click

    End Sub

    Private Sub TravelDistanceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TravelDistanceToolStripMenuItem.Click
        Dim iso_Chrones As New IsoChrones
        ' The trade-area radius comes from the saved TA_Distance setting and is centred on the
        ' current map position, with all three values narrowed to Single.
        iso_Chrones.Calc_ISO_DIST(CSng(DORVANEXMap.Position.Lat), CSng(DORVANEXMap.Position.Lng), CSng(My.Settings.TA_Distance))
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        Dim frmTA_Settings As New frmTradeAreaSettings
        frmTA_Settings.Show()
    End Sub

    Private Sub KMLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KMLToolStripMenuItem.Click
        ' Only KML markers are cleared; any polygons or routes in that overlay remain.
        KML_Overlay.Markers.Clear()
    End Sub

    ' One instance, so a second Traffic Theme redraws its routes overlay instead of adding another.
    Private trafficLines As New Poly_Functions

    Private Sub TrafficThemeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrafficThemeToolStripMenuItem.Click
        ' The shared trafficLines instance draws onto this map each time.
        trafficLines.DrawPolyline(DORVANEXMap)
    End Sub


End Class

' The forms and helpers the main window opens or calls (issues 6, 10, 11), each through the window as it joins them.
Imports System.Reflection
Imports DRANENIX
Imports GMap.NET
Imports GMap.NET.WindowsForms

''' <summary>
''' Tests in one xUnit collection run one after another, which these need because they share the
''' static overlays on Utilities, the user settings, the SETTINGS row and Application.OpenForms.
''' </summary>
<Collection("MainWindow")>
Public Class MainFormsTests
    ''' <summary>
    ''' Photos folder, settings folder and scratch folder for every test here; it ends in "/"
    ''' because file names are appended by plain concatenation, as in Dir &amp; "geo.txt".
    ''' </summary>
    Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "mainforms_tests") & "/"
    ''' <summary>
    ''' Instance members of any visibility, so private event handlers and designer fields are
    ''' reachable as well as public members.
    ''' </summary>
    Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Shared Sub New()
        ' Creates the temp folder and its Images subfolder in one call, since CreateDirectory also
        ' makes missing parents.
        Directory.CreateDirectory(Dir & "Images")
        ' The window reads its images from "Images\": a folder for the directory listings, and the plain file names for Image.FromFile.
        For Each n In {"pop.png", "TrafficSmall.png", "transparentsquare.png", "PUMA.png"}
            Using b As New System.Drawing.Bitmap(8, 8)
                ' The literal "Images\" name is joined to the working directory, and the second
                ' Save below writes the same bitmap into a real Images folder, so both kinds of
                ' lookup described above find an 8×8 image.
                b.Save(Path.Combine(Environment.CurrentDirectory, "Images\" & n))
                Directory.CreateDirectory("Images")
                b.Save(Path.Combine("Images", n))
            End Using
        Next
    End Sub

    ''' <summary>
    ''' My.Settings is Friend to the application assembly, so the generated MySettings type is found
    ''' there by name and the property is set on its shared Default instance; the value must already
    ''' have the property's type, because SetValue does not convert.
    ''' </summary>
    Private Shared Sub Setting(name As String, v As Object)
        Dim t = GetType(frm_DORVANEXMain).Assembly.GetType("DRANENIX.My.MySettings")
        t.GetProperty(name).SetValue(t.GetProperty("Default").GetValue(Nothing), v)
    End Sub
    ''' <summary>
    ''' VB exposes WithEvents controls as properties, so the property is tried first and a plain
    ''' field is the fallback; when neither exists, GetField returns Nothing and the call throws
    ''' NullReferenceException.
    ''' </summary>
    Private Shared Function Member(o As Object, name As String) As Object
        Dim p = o.GetType().GetProperty(name, BF)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(name, BF).GetValue(o))
    End Function
    ''' <summary>
    ''' Menu and toolbar entries are ToolStripItems rather than controls, so they are reached
    ''' through Member and clicked with PerformClick.
    ''' </summary>
    Private Shared Sub Click(o As Object, name As String)
        DirectCast(Member(o, name), ToolStripItem).PerformClick()
    End Sub
    ''' <summary>
    ''' Find with True searches nested containers; indexing (0) throws IndexOutOfRangeException when
    ''' no control has that name, so a renamed control fails the test at once.
    ''' </summary>
    Private Shared Function Ctl(Of T As Control)(f As Control, name As String) As T
        Return DirectCast(f.Controls.Find(name, True)(0), T)
    End Function
    ''' <summary>
    ''' Depth-first list of every descendant, each parent before its children; used on dialogs whose
    ''' controls are found by type and text rather than by name.
    ''' </summary>
    Private Shared Function All(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(All(x)))
    End Function
    ''' <summary>
    ''' LastOrDefault gives the most recently opened form of type T, or Nothing when none is open.
    ''' </summary>
    Private Shared Function Opened(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function
    ''' <summary>Runs act; each modal form it opens is handed to onModal (which must close it), and disposed at the end.</summary>
    ''' <summary>The survey edition of the main window (no licence gate) on a market with outlets 9101 and 9102.</summary>
    Private Shared Function OpenMain(Optional model As String = "LAGAS") As frm_DORVANEXMain
        ' Resets SETTINGS to one row whose PHOTOS_DIR is the temp folder and whose Market_Name
        ' "TestMkt" shows up later in export file names and report headers. Outlet 9101 has
        ' TYPE_OF_OPERATION 1 and 9102 has 6, which the KML and quality tests rely on; the two sit
        ' 0.02 degrees apart in both latitude and longitude.
        Db.Exec("delete from SETTINGS", "insert into SETTINGS (MODEL, PHOTOS_DIR, Market_Name, PRICING_MODULE) values ('" & model & "', '" & Dir & "', 'TestMkt', 0)",
                "delete from OUTL where OUTL_ID between 9100 and 9199 or ID between 9100 and 9199",
                "insert into OUTL (ID, OUTL_ID, OUTL_NAME, P1_BR_NAME, LATY_NUM, LONX_NUM, TYPE_OF_OPERATION) values (9101,9101,'One','PUMA',10.5,-66.9,1),(9102,9102,'Two','PUMA',10.52,-66.92,6)")
        Utilities.app_for_ZalviRex = True : Utilities.Language = "English"
        ' Last-session position 10.5,-66.9 at zoom 14 matches outlet 9101, and the zoom is what
        ' the label test compares against its label zoom of 10.
        Setting("SettingPermissFolder", Dir) : Setting("Last_Lat", "10.5") : Setting("Last_Lon", "-66.9")
        Setting("Last_Session_Zoom", 14.0) : Setting("Last_Session_Maptype", 0) : Setting("RO_FORM", 1)
        ' These overlays belong to Utilities rather than to the window, so markers and polygons
        ' from an earlier test would otherwise remain and break the Single and Count assertions of
        ' the next one.
        For Each o In {Utilities.Traffic_Overlay, Utilities.Demographics_Overlay, Utilities.objects, Utilities.polygons, Utilities.polyHull_Overlay, Utilities.Dist_Overlay}
            o.Markers.Clear() : o.Polygons.Clear()
        Next
        Dim f As New frm_DORVANEXMain With {.Width = 800, .Height = 600}
        ' Show runs the load code; any message box it raises is closed by Boxes instead of
        ' blocking the test thread.
        Db.Boxes(Sub() f.Show())
        Return f
    End Function
    Private Shared Sub CloseAll(f As Form)
        ' Every other open form is disposed before the main window; running inside Boxes closes
        ' any box raised while they shut down, so the next test starts with no forms left open.
        Db.Boxes(Sub()
                     For Each o In Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot f).ToList() : o.Dispose() : Next
                     f.Dispose()
                 End Sub)
    End Sub

    <Fact> Public Sub RO_Data_opens_the_record_form_of_each_model_and_RO_FORM()
        ' Each tuple is (model, version_RO_FORM, expected record form type): four model and
        ' version pairings, each with a fresh window.
        For Each c In {("LAGAS", 1, GetType(frmTabletGAS)), ("LAGAS", 0, GetType(frmTabletGASluanda)), ("JPCST", 0, GetType(frmOnePAGER_JP1)), ("JPCST", 2, GetType(frmTabletJP))}
            Dim f = OpenMain(c.Item1)
            Try
                Utilities.version_RO_FORM = c.Item2
                ' Marker tags start with "OUTLET|<id>|"; the trailing bar keeps the prefix from
                ' matching a longer id such as 91010.
                Dim m = Utilities.Outlet_Overlay.Markers.First(Function(x) x.Tag.ToString.StartsWith("OUTLET|9101|"))
                ' Calls the private marker-click handler with a left single click. The record form
                ' is still open after Boxes returns, so it must be shown modelessly, while any
                ' modal box on the way is closed.
                Db.Boxes(Sub() f.GetType().GetMethod("DORVANEXMap_OnMarkerClick", BF).Invoke(f, {m, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)}))
                ' Single also fails if an earlier record form of the same type is still open,
                ' which CloseAll in Finally prevents between iterations.
                Dim ro = Application.OpenForms.Cast(Of Form)().Single(Function(x) x.GetType() Is c.Item3)
                ' Commas are stripped so a grouped display such as "9,101" still compares equal to
                ' "9101".
                Assert.Equal("9101", Ctl(Of Control)(ro, "txtOUTL_ID").Text.Replace(",", ""))
            Finally
                CloseAll(f)
            End Try
        Next
    End Sub

    <Fact> Public Sub New_outlet_from_a_map_click_LAGAS_and_JPCST_and_a_cancelled_one_adds_no_marker()
        ' Removing 9103 and 9104 first lets the saved cases insert fresh rows, and keeps the
        ' latitude query from reading a leftover row.
        Db.Exec("delete from OUTL where OUTL_ID between 9103 and 9104")
        ' A LAGAS outlet saved, then a JPCST and a LAGAS one cancelled in the same session, then a JPCST outlet saved.
        For Each c In {("LAGAS", 9103, "TextBox7"), ("JPCST", 0, ""), ("LAGAS", 0, ""), ("JPCST", 9104, "txtOutlName")}
            Dim f = OpenMain(c.Item1)
            Try
                ' Marker count before the click, compared afterwards in the cancelled cases.
                Dim n = Utilities.Outlet_Overlay.Markers.Count
                ' Casting to Object makes the call late-bound, so Checked is set without naming
                ' the control's type.
                DirectCast(Member(f, "ckbxNewOutlet"), Object).Checked = True
                Dim filled = False
                ' wasClicked shows the new-outlet form modally; the helper's timer ticks from
                ' inside that dialog's message loop, so the handler below runs while wasClicked is
                ' still blocked.
                Db.WhileModal(Sub() f.wasClicked(True, 200, 150),
                           Sub(d)
                               ' Dialogs without the record form's id box, such as message boxes,
                               ' are simply closed.
                               If Not d.Controls.Find("txtOUTL_ID", True).Any() Then d.Close()
                               ' The timer fires every 150 ms while a dialog stays open; the flag
                               ' makes sure the fill-and-close work is queued only once.
                               If filled OrElse d.IsDisposed Then Return
                               filled = True
                               ' BeginInvoke defers the fill until the tick handler has returned,
                               ' so Save runs from the dialog's own message loop.
                               d.BeginInvoke(Sub()
                                                 Try
                                                     ' A zero id marks a cancelled case: nothing is
                                                     ' filled, and the Close in Finally dismisses the
                                                     ' form without saving.
                                                     If c.Item2 > 0 Then
                                                         Ctl(Of Control)(d, "txtOUTL_ID").Text = c.Item2
                                                         Ctl(Of ComboBox)(d, "cboGASBrand").Text = "PUMA"
                                                         Ctl(Of Control)(d, c.Item3).Text = "Three"
                                                         Click(d, "Save")
                                                     End If
                                                 Finally
                                                     ' Closing the form ends its ShowDialog, which lets
                                                     ' wasClicked and then WhileModal return.
                                                     d.Close()
                                                 End Try
                                             End Sub)
                           End Sub)
                If c.Item2 = 0 Then
                    Assert.Equal(n, Utilities.Outlet_Overlay.Markers.Count)
                Else
                    ' The new outlet's marker is expected last; its latitude must equal the stored
                    ' LATY_NUM to four decimals, and the outlet list must gain "<id> / Three".
                    Dim m = Utilities.Outlet_Overlay.Markers.Last()
                    Assert.StartsWith("OUTLET|" & c.Item2 & "|", m.Tag.ToString)
                    Assert.Equal(m.Position.Lat, CDbl(Db.Scalar("select LATY_NUM from OUTL where OUTL_ID=" & c.Item2)), 4)
                    Assert.Contains(c.Item2 & " / Three", DirectCast(Member(f, "cboOutlets"), ToolStripComboBox).Items.Cast(Of String))
                End If
            Finally
                CloseAll(f)
            End Try
        Next
    End Sub

    <Fact> Public Sub Window_load_keeps_the_default_logo_for_outlets_of_a_brand_without_one()
        Dim f = OpenMain()
        Try
            ' After load, the window's photo list must hold a DEFAULT.png key among its image
            ' keys.
            Assert.Contains("DEFAULT.png", Utilities.photoList.Images.Keys.Cast(Of String))
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub Photo_action_shows_the_outlets_photos()
        ' One photo named by outlet id plus "A" in PHOTOS_DIR; the viewer is expected to show
        ' exactly one PictureBox for it.
        Using b As New System.Drawing.Bitmap(4, 4) : b.Save(Dir & "9101A.JPG") : End Using
        Dim f = OpenMain()
        Try
            ' With the "Photo" action selected, clicking outlet 9101 opens the photo viewer
            ' instead of the record form.
            DirectCast(Member(f, "cboLogoAction"), ToolStripComboBox).SelectedItem = "Photo"
            Dim m = Utilities.Outlet_Overlay.Markers.First(Function(x) x.Tag.ToString.StartsWith("OUTLET|9101|"))
            f.GetType().GetMethod("DORVANEXMap_OnMarkerClick", BF).Invoke(f, {m, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
            Dim ph = Opened(Of MyPhotos1)()
            Assert.NotNull(ph)
            Assert.Equal(1, Ctl(Of FlowLayoutPanel)(ph, "flpPhotos").Controls.OfType(Of PictureBox).Count)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub Moving_an_outlet_saves_its_position()
        Dim f = OpenMain()
        Try
            DirectCast(Member(f, "ckbxMoveOutl"), Object).Checked = True
            Dim m = Utilities.Outlet_Overlay.Markers.First(Function(x) x.Tag.ToString.StartsWith("OUTLET|9102|"))
            ' Entering the marker makes it the one being moved; its position is then set directly,
            ' and MouseUp with no sender stands for the end of the drag.
            f.GetType().GetMethod("DORVANEXMap_OnMarkerEnter", BF).Invoke(f, {m})
            m.Position = New PointLatLng(10.6, -66.8)
            f.GetType().GetMethod("BCGmap_MouseUp", BF).Invoke(f, {Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
            ' 9102 must be stored at 10.6 with Moved set to 1, while 9101 keeps 10.5, so only the
            ' entered marker is written.
            Assert.Equal(10.6, CDbl(Db.Scalar("select LATY_NUM from OUTL where OUTL_ID=9102")), 6)
            Assert.Equal(1, CInt(Db.Scalar("select Moved from OUTL where OUTL_ID=9102")))
            Assert.Equal(10.5, CDbl(Db.Scalar("select LATY_NUM from OUTL where OUTL_ID=9101")), 6)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub Outlets_panel_shows_labels_from_its_zoom_and_comes_back_from_ReLoad()
        Dim f = OpenMain()
        Try
            Dim p = Opened(Of FrmOutletsControl)()
            Assert.NotNull(p)
            ' Label zoom 10 against the map's zoom 14: since 14 is at or above 10, every outlet
            ' tooltip is expected to show always; at zoom 8, below 10, they switch back to
            ' mouse-over.
            Ctl(Of NumericUpDown)(p, "nudLabelZoom").Value = 10
            Ctl(Of CheckBox)(p, "ckbxLabels").Checked = True
            Assert.All(Utilities.Outlet_Overlay.Markers, Sub(m) Assert.Equal(MarkerTooltipMode.Always, m.ToolTipMode))
            DirectCast(Member(f, "DORVANEXMap"), GMapControl).Zoom = 8
            Assert.All(Utilities.Outlet_Overlay.Markers, Sub(m) Assert.Equal(MarkerTooltipMode.OnMouseOver, m.ToolTipMode))
            ' Closing the panel only hides it: the same instance p becomes visible again from the
            ' menu, rather than a new panel being created.
            p.Close()
            Assert.False(p.Visible)
            Click(f, "OutletsToolStripMenuItem")
            Assert.True(p.Visible)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub New_traffic_count_is_saved_shown_edited_and_moved()
        ' A fixed traffic point 9150 makes the next one in the range 9151, which the assertions
        ' below expect.
        Db.Exec("delete from FLUJOS where ID between 9100 and 9199", "insert into FLUJOS (ID, LongX, LatiY) values (9150, -66.9, 10.5)")
        Dim f = OpenMain()
        Try
            DirectCast(Member(f, "traf_show"), Object).Checked = True
            Assert.Contains(Utilities.Traffic_Overlay.Markers, Function(x) x.Tag.ToString.StartsWith("TRAFFIC|9150|"))
            DirectCast(Member(f, "tchNewTraffic"), Object).Checked = True
            ' The new-traffic dialog is saved through its btnSave while wasClicked waits on it.
            Db.WhileModal(Sub() f.wasClicked(True, 100, 100), Sub(d) Ctl(Of Button)(d, "btnSave").PerformClick())
            Dim id = CInt(Db.Scalar("select max(ID) from FLUJOS where ID between 9100 and 9199"))
            Assert.Equal(9151, id)
            ' The new marker is expected last, tagged with 9151, at the latitude stored in LatiY
            ' to six decimals.
            Dim m = Utilities.Traffic_Overlay.Markers.Last()
            Assert.StartsWith("TRAFFIC|9151|", m.Tag.ToString)
            Assert.Equal(m.Position.Lat, CDbl(Db.Scalar("select LatiY from FLUJOS where ID=9151")), 6)
            ' Move it.
            DirectCast(Member(f, "ckbxMoveTraffic"), Object).Checked = True
            ' The same enter, move and MouseUp steps as for outlets, this time with the traffic
            ' move box checked.
            f.GetType().GetMethod("DORVANEXMap_OnMarkerEnter", BF).Invoke(f, {m})
            m.Position = New PointLatLng(11.0, -67.0)
            f.GetType().GetMethod("BCGmap_MouseUp", BF).Invoke(f, {Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
            Assert.Equal(11.0, CDbl(Db.Scalar("select LatiY from FLUJOS where ID=9151")), 6)
            ' Edit it from its marker.
            f.GetType().GetMethod("DORVANEXMap_OnMarkerClick", BF).Invoke(f, {m, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
            Dim ed = Opened(Of frmEditTraffic)()
            Dim g = Ctl(Of DataGridView)(ed, "grid")
            g.Rows(0).Cells("LongX").Value = -67.5
            Ctl(Of Button)(ed, "btnSave").PerformClick()
            Assert.Equal(-67.5, CDbl(Db.Scalar("select LongX from FLUJOS where ID=9151")), 6)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub New_demographic_point_is_saved_and_can_be_moved_and_a_cancelled_one_adds_nothing()
        ' Demand point 9160 is inserted so that a cancelled dialog, closed without saving, leaves
        ' the range maximum at 9160, and the next saved one gets 9161.
        Db.Exec("delete from D where DMD_ID between 9100 and 9199", "insert into D (DMD_ID, LATY_NUM, LONX_NUM) values (9160, 10.5, -66.9)")
        Dim f = OpenMain()
        Try
            DirectCast(Member(f, "ckbxDemographics"), Object).Checked = True
            Assert.Single(Utilities.Demographics_Overlay.Markers.Where(Function(x) x.Tag.ToString.StartsWith("DEMOGRAPHICS|9160|")))
            DirectCast(Member(f, "tchNewDemographics"), Object).Checked = True
            ' The first new point is dismissed by closing its dialog; the second is saved through
            ' btnSave.
            Db.WhileModal(Sub() f.wasClicked(True, 50, 50), Sub(d) d.Close())
            Assert.Equal(9160, CInt(Db.Scalar("select max(DMD_ID) from D where DMD_ID between 9100 and 9199")))
            DirectCast(Member(f, "tchNewDemographics"), Object).Checked = True
            Db.WhileModal(Sub() f.wasClicked(True, 50, 50), Sub(d) Ctl(Of Button)(d, "btnSave").PerformClick())
            Dim m = Utilities.Demographics_Overlay.Markers.Last()
            Assert.StartsWith("DEMOGRAPHICS|9161|", m.Tag.ToString)
            DirectCast(Member(f, "ckbxMoveDemographic"), Object).Checked = True
            ' The same move sequence as for outlets and traffic, checked against LATY_NUM of 9161.
            f.GetType().GetMethod("DORVANEXMap_OnMarkerEnter", BF).Invoke(f, {m})
            m.Position = New PointLatLng(9.0, -65.0)
            f.GetType().GetMethod("BCGmap_MouseUp", BF).Invoke(f, {Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
            Assert.Equal(9.0, CDbl(Db.Scalar("select LATY_NUM from D where DMD_ID=9161")), 6)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub Info_gives_the_address_and_Dist_measures_between_clicks()
        ' One "address;lat;lon" line; the environment variable names this file and is cleared in
        ' Finally so later tests do not see it.
        File.WriteAllText(Dir & "geo.txt", "Calle Uno 1, Caracas;10.5;-66.9" & vbLf)
        Environment.SetEnvironmentVariable("DORVANEX_GEOCODER_FILE", Dir & "geo.txt")
        Dim f = OpenMain()
        Try
            DirectCast(Member(f, "ckbxPointInfo"), Object).Checked = True
            ' With point info on, a map click must show exactly one message box.
            Assert.Single(Db.Boxes(Sub() f.wasClicked(True, 10, 10)))
            DirectCast(Member(f, "ckbxPointInfo"), Object).Checked = False
            DirectCast(Member(f, "ckbxDistCalc"), Object).Checked = True
            ' Two clicks 290 pixels apart at zoom 14 must leave two distance markers and a visible
            ' label reading "Distance: " followed by a non-zero digit.
            f.wasClicked(True, 10, 10)
            f.wasClicked(True, 300, 10)
            Assert.Equal(2, Utilities.Dist_Overlay.Markers.Count)
            Dim lbl = DirectCast(Member(f, "TS_Dist_Lbl"), ToolStripItem)
            Assert.True(lbl.Visible)
            Assert.Matches("Distance: [1-9]", lbl.Text)
            ' Through the map's mouse events: a drag adds no point, a click where the drag ended adds one.
            Dim map = DirectCast(Member(f, "DORVANEXMap"), GMapControl)
            ' The protected mouse methods of Control are called on the map: press at x 10, move to
            ' 300 and release is a drag; a press and release at 300 is a click. Only the click
            ' adds a point, so the count goes from 2 to 3.
            For Each m In {("OnMouseDown", 10), ("OnMouseMove", 300), ("OnMouseUp", 300), ("OnMouseDown", 300), ("OnMouseUp", 300)}
                GetType(Control).GetMethod(m.Item1, BF).Invoke(map, {New MouseEventArgs(MouseButtons.Left, 1, m.Item2, 10, 0)})
            Next
            Assert.Equal(3, Utilities.Dist_Overlay.Markers.Count)
        Finally
            CloseAll(f)
            Environment.SetEnvironmentVariable("DORVANEX_GEOCODER_FILE", Nothing)
        End Try
    End Sub

    <Fact> Public Sub Trade_area_distance_is_saved_and_draws_the_travel_area()
        Dim f = OpenMain()
        Try
            ' Distance 3 is saved in the settings form before the travel area is drawn from it.
            Click(f, "SettingsToolStripMenuItem")
            Dim st = Opened(Of frmTradeAreaSettings)()
            Ctl(Of NumericUpDown)(st, "nudDistance").Value = 3
            Ctl(Of Button)(st, "btnSave").PerformClick()
            Click(f, "TravelDistanceToolStripMenuItem")
            Dim poly = Utilities.polyHull_Overlay.Polygons.Single()
            ' The area is expected as 24 points, the first due north: 10.5 + 3 / 111.2 ≈ 10.5 +
            ' 0.027 = 10.527, compared to two decimals.
            Assert.Equal(24, poly.Points.Count)
            Dim north = poly.Points(0)
            Assert.Equal(10.5 + 3 / 111.2, north.Lat, 2)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub Query_marks_outlets_find_address_centres_routing_draws_a_route()
        File.WriteAllText(Dir & "geo.txt", "Avenida Dos 2, Maracay;10.25;-67.6" & vbLf)
        Environment.SetEnvironmentVariable("DORVANEX_GEOCODER_FILE", Dir & "geo.txt")
        Dim f = OpenMain()
        Dim map = DirectCast(Member(f, "DORVANEXMap"), GMapControl)
        Try
            Click(f, "GeneratorToolStripMenuItem")
            Dim q = Opened(Of frmQueryGenerator)()
            ' A where clause picking outlet 9102 must give one query marker at its latitude,
            ' 10.52.
            Ctl(Of TextBox)(q, "txtWhere").Text = "OUTL_ID = 9102"
            Ctl(Of Button)(q, "btnRun").PerformClick()
            Assert.Equal(10.52, Utilities.objects.Markers.Single().Position.Lat, 6)
            Click(f, "FindAddressToolStripMenuItem")
            Dim fa = Opened(Of frmFindAddress)()
            ' The address is looked up in the file written above, and the map is expected to
            ' centre on its latitude, 10.25.
            Ctl(Of TextBox)(fa, "txtAddress").Text = "Avenida Dos"
            Ctl(Of Button)(fa, "btnFind").PerformClick()
            Assert.Equal(10.25, map.Position.Lat, 6)
            Click(f, "RoutingToolStripMenuItem")
            Dim r = Opened(Of frm_Routing)()
            ' The route is expected to end at latitude 10.5, and the distance label must read as a
            ' number starting with a non-zero digit followed by " km".
            Ctl(Of TextBox)(r, "txtTo").Text = "10.5,-66.9"
            Ctl(Of Button)(r, "btnRoute").PerformClick()
            Dim route = map.Overlays.Single(Function(o) o.Id = "Routing").Routes.Single()
            Assert.Equal(10.5, route.Points.Last().Lat, 6)
            Assert.Matches("^[1-9][0-9.]* km$", Ctl(Of Label)(r, "lblDistance").Text)
        Finally
            CloseAll(f)
            Environment.SetEnvironmentVariable("DORVANEX_GEOCODER_FILE", Nothing)
        End Try
    End Sub

    <Fact> Public Sub Overlay_static_map_street_views_tooltip_marker_and_logos()
        Dim f = OpenMain()
        Dim map = DirectCast(Member(f, "DORVANEXMap"), GMapControl)
        Try
            Click(f, "ImageOverlayToolStripMenuItem")
            Dim pic = Opened(Of frmPICTURElayers)()
            ' pop.png comes from the static constructor; the added layer marker is expected at the
            ' current map centre.
            Ctl(Of TextBox)(pic, "txtFile").Text = Path.Combine("Images", "pop.png")
            Ctl(Of Button)(pic, "btnAdd").PerformClick()
            Assert.Equal(map.Position, map.Overlays.Single(Function(o) o.Id = "PictureLayers").Markers.Single().Position)
            Click(f, "DrawStaticMapToolStripMenuItem")
            ' The static map image must be exactly as wide as the map control.
            Assert.Equal(map.Width, Ctl(Of PictureBox)(Opened(Of StaticImage)(), "picMap").Image.Width)
            Click(f, "StreetViewDORVANEX")
            Assert.Equal(map.Position.Lat, Ctl(Of GMapControl)(Opened(Of frmStreetView)(), "viewMap").Position.Lat, 6)
            ' This street-view form is modal; its map is moved to 10.75,-66.25 before closing, and
            ' the main map is expected to follow.
            Db.WhileModal(Sub() Click(f, "StreetViewGoogle"), Sub(d)
                                                               Ctl(Of GMapControl)(d, "viewMap").Position = New PointLatLng(10.75, -66.25)
                                                               d.Close()
                                                           End Sub)
            Assert.Equal(New PointLatLng(10.75, -66.25), map.Position)
            Click(f, "TooltipTestToolStripMenuItem1")
            ' The test marker is expected at the new centre 10.75,-66.25, with a tooltip starting
            ' "Dmd ID:".
            Assert.StartsWith("Dmd ID:", Utilities.objects.Markers.Single(Function(m) m.Position.Equals(map.Position)).ToolTipText)
            Click(f, "ImageControlToolStripMenuItem1")
            ' The logo list must include the logo file written by the static constructor.
            Assert.Contains("PUMA.png", Ctl(Of ListView)(Opened(Of frmImageControl)(), "lvLogos").Items.Cast(Of ListViewItem).Select(Function(x) x.Text))
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub Map_saved_as_PNG_pictures_by_query_zone_edited_POIs_shown()
        Using b As New System.Drawing.Bitmap(4, 4) : b.Save(Dir & "9101A.JPG") : End Using
        If File.Exists(Dir & "map.png") Then File.Delete(Dir & "map.png")
        Db.Exec("delete from AREAS where AREA_ID=9140", "insert into AREAS (AREA_ID, Area_Name) values (9140, 'Old')",
                "delete from poiconprecios where OUTL_NAME='MF POI'", "insert into poiconprecios values ('MF POI', 'Calle 1', 'Local 2', 10.4, -66.8)")
        Dim f = OpenMain()
        Try
            ' The file dialog gets the path and Save; the "Image saved" box is closed.
            Db.WhileModal(Sub() Click(f, "SaveWindowToClicpboardToolStripMenuItem"),
                       Sub(d)
                           ' The file dialog is recognised by the combo box holding its offered
                           ' name; any other modal, such as the "Image saved" box, has no such box
                           ' and is closed.
                           Dim fileBox = All(d).OfType(Of ComboBox).FirstOrDefault(Function(c) c.Text = "DORVANEX Image")
                           If fileBox Is Nothing Then d.Close() : Return
                           fileBox.Text = Dir & "map.png"
                           All(d).OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                       End Sub)
            Using img = System.Drawing.Image.FromFile(Dir & "map.png")
                ' The saved PNG must be as wide as the map control.
                Assert.Equal(DirectCast(Member(f, "DORVANEXMap"), GMapControl).Width, img.Width)
            End Using
            Click(f, "PicturesByQueryToolStripMenuItem")
            Dim pq = Opened(Of frmViewPicturesByQuery)()
            Ctl(Of TextBox)(pq, "txtWhere").Text = "OUTL_ID between 9101 and 9102"
            ' Only 9101 gets a photo file, so of the two outlets in the where clause exactly one
            ' entry, captioned "9101 / One", is expected.
            Ctl(Of Button)(pq, "btnRun").PerformClick()
            Assert.Equal("9101 / One", Ctl(Of FlowLayoutPanel)(pq, "flpPhotos").Controls.Cast(Of Control).Single().Text)
            Click(f, "KCSeToolStripMenuItem")
            Dim z = Opened(Of frmEditZone)()
            Dim g = Ctl(Of DataGridView)(z, "grid")
            ' Zone 9140's Area_Name is edited in the grid, found by the id in its first cell, and
            ' the save's box is closed by Boxes.
            g.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells(0).Value) = 9140).Cells("Area_Name").Value = "New"
            Db.Boxes(Sub() Ctl(Of Button)(z, "btnSave").PerformClick())
            Assert.Equal("New", Db.Scalar("select Area_Name from AREAS where AREA_ID=9140"))
            Click(f, "LoadPOIToolStripMenuItem")
            Assert.Equal(New PointLatLng(10.4, -66.8), Utilities.objects.Markers.Single(Function(m) m.ToolTipText = "MF POI/Calle 1 Local 2").Position)
        Finally
            CloseAll(f)
            Db.Exec("delete from AREAS where AREA_ID=9140", "delete from poiconprecios where OUTL_NAME='MF POI'")
        End Try
    End Sub

    <Fact> Public Sub Translations_and_Memory_Test_menu_items_run_their_code()
        ' Each TEXTO row gives the English caption for one menu text; the two rows replace the
        ' captions of Trade Area and Clear.
        Db.Exec("delete from TRANSLATIONS where TEXTO in ('Trade Area', 'Clear')", "insert into TRANSLATIONS (TEXTO, English) values ('Trade Area', 'Zona TA'), ('Clear', 'Limpiar')")
        Dim f = OpenMain()
        Try
            Click(f, "TranslationsToolStripMenuItem")
            Assert.Equal("Zona TA", DirectCast(Member(f, "TradeAreaToolStripMenuItem"), ToolStripItem).Text)
            Assert.Equal("Limpiar", DirectCast(Member(f, "ClearToolStripMenuItem"), ToolStripItem).Text) ' the last menu, after the map-type boxes
            ' The memory test must show exactly one box, captioned "Current Memory Usage".
            Assert.Equal({"Current Memory Usage"}, Db.Boxes(Sub() Click(f, "tsmcallMemoryTest")).ToArray())
        Finally
            CloseAll(f)
            Db.Exec("delete from TRANSLATIONS where TEXTO in ('Trade Area', 'Clear')")
        End Try
    End Sub

    <Fact> Public Sub Export_to_Excel_big_map_and_missing_web_items_write_their_files()
        ' Old big maps are deleted so that Single below finds only this run's file; 9101 gets a
        ' photo and 9102 has none, which the missing-items list is checked against.
        For Each x In Directory.GetFiles(Dir, "BigMap_*") : File.Delete(x) : Next
        Using b As New System.Drawing.Bitmap(4, 4) : b.Save(Dir & "9101A.JPG") : End Using
        If File.Exists(Dir & "9102A.JPG") Then File.Delete(Dir & "9102A.JPG")
        Dim f = OpenMain()
        Try
            Db.Boxes(Sub() Click(f, "ExportDataToExcelToolStripMenuItem"))
            ' The export file is named from Market_Name and today's date in yyyy-MM-dd form.
            Using fs = File.OpenRead(Dir & "Data_TestMkt_" & DateTime.Now.ToString("yyyy-MM-dd") & ".xls")
                Dim wb = New NPOI.HSSF.UserModel.HSSFWorkbook(fs)
                ' The sheet is found by an OUTL_NAME header in row 0, and rows 1 to LastRowNum of
                ' that column must include outlet "Two".
                Dim sh = Enumerable.Range(0, wb.NumberOfSheets).Select(Function(k) wb.GetSheetAt(k)).First(Function(x) Enumerable.Range(0, x.GetRow(0).LastCellNum).Any(Function(c) x.GetRow(0).GetCell(c).StringCellValue = "OUTL_NAME"))
                Dim col = Enumerable.Range(0, sh.GetRow(0).LastCellNum).First(Function(c) sh.GetRow(0).GetCell(c).StringCellValue = "OUTL_NAME")
                Assert.Contains("Two", Enumerable.Range(1, sh.LastRowNum).Select(Function(r) sh.GetRow(r).GetCell(col).StringCellValue))
            End Using
            Db.Boxes(Sub() Click(f, "BigMapMakerToolStripMenuItem1"))
            Using img = System.Drawing.Image.FromFile(Directory.GetFiles(Dir, "BigMap_*").Single())
                ' The big map image must be three map widths wide.
                Assert.Equal(3 * DirectCast(Member(f, "DORVANEXMap"), GMapControl).Width, img.Width)
            End Using
            Db.Boxes(Sub() Click(f, "CheckMissingItemsToolStripMenuItem"))
            Dim csv = File.ReadAllText(Dir & "Missing_Web_Items.csv")
            ' 9102, with no photo, must be listed, and 9101, which has one, must not be.
            Assert.Contains("9102,Two", csv)
            Assert.DoesNotContain("9101,", csv)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub Convex_hull_of_area_113_leaves_out_the_inner_outlet()
        ' Area 113 holds the unit square's corners (0,0), (0,1), (1,1), (1,0) and the centre
        ' (0.5,0.5); the hull must keep the four corners and drop the centre.
        Db.Exec("delete from AREAS_OUTL where Area_ID=113", "delete from OUTL where ID between 9310 and 9314",
                "insert into OUTL (ID, OUTL_ID, LATY_NUM, LONX_NUM) values (9310,9310,0,0),(9311,9311,0,1),(9312,9312,1,1),(9313,9313,1,0),(9314,9314,0.5,0.5)",
                "insert into AREAS_OUTL (Area_ID, outl_id) values (113,9310),(113,9311),(113,9312),(113,9313),(113,9314)")
        Dim f = OpenMain()
        Try
            Click(f, "CovexHullToolStripMenuItem")
            Dim hull = Utilities.polygons.Polygons.Single().Points
            Assert.Equal(4, hull.Count)
            Assert.DoesNotContain(New PointLatLng(0.5, 0.5), hull)
        Finally
            CloseAll(f)
            Db.Exec("delete from AREAS_OUTL where Area_ID=113", "delete from OUTL where ID between 9310 and 9314")
        End Try
    End Sub

    <Fact> Public Sub Shape_file_regions_drawn_where_their_coordinates_are()
        ' The shapefile is written under the test folder, in this nested path with the PAN_adm2
        ' name.
        Dim folder = Path.Combine(Dir, "Markets2014", "Panama", "Administrative Areas", "PAN_adm")
        Directory.CreateDirectory(folder)
        ' Region 7 has two parts: each is drawn as a polygon of its own points.
        Dim gf = New NetTopologySuite.Geometries.GeometryFactory()
        ' Coordinate takes (x, y), that is (longitude, latitude): the part at -80 is (-80,8),
        ' (-79,9), (-79,8), (-80,8), so its points read as lat,lng "8,-80 9,-79 8,-79 8,-80".
        Dim parts = {-80, -70}.Select(Function(x) gf.CreatePolygon({New NetTopologySuite.Geometries.Coordinate(x, 8), New NetTopologySuite.Geometries.Coordinate(x + 1, 9), New NetTopologySuite.Geometries.Coordinate(x + 1, 8), New NetTopologySuite.Geometries.Coordinate(x, 8)})).ToArray()
        Dim attrs As New NetTopologySuite.Features.AttributesTable From {{"ID_2", 7}, {"NAME", "Uno"}, {"NAME_2", "Grupo"}}
        NetTopologySuite.IO.Esri.Shapefile.WriteAllFeatures({New NetTopologySuite.Features.Feature(gf.CreateMultiPolygon(parts), attrs)}, Path.Combine(folder, "PAN_adm2.shp"))
        Dim f = OpenMain()
        Try
            Click(f, "ShapeFilesToolStripMenuItem1")
            Dim polys = DirectCast(Member(f, "DORVANEXMap"), GMapControl).Overlays.Single(Function(o) o.Id = "Shapes").Polygons
            ' The single multipolygon feature with ID_2 7 must become two polygons, each tagged
            ' "7".
            Assert.Equal({"7", "7"}, polys.Select(Function(p) CStr(p.Tag)))
            Assert.Equal({"8,-80 9,-79 8,-79 8,-80", "8,-70 9,-69 8,-69 8,-70"}, polys.Select(Function(q) String.Join(" ", q.Points.Select(Function(p) p.Lat & "," & p.Lng))))
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub Market_QC_report_LAGAS_and_JPCST_lists_the_checked_outlets_errors()
        ' Products 3 and 4 are replaced with fresh modeled rows before both model passes.
        Db.Exec("delete from PRODS where REF_PROD in (3, 4)", "insert into PRODS (REF_PROD, ABREVIACION, MODELED) values (3, 'EE', 1), (4, 'GNV', 1)")
        For Each mdl In {"LAGAS", "JPCST"}
            Dim f = OpenMain(mdl)
            Try
                ' The JPCST pass compares P1_VOL, TYPE_OF_OPERATION and TYPE_BUSINESS_LK of every outlet.
                Db.Exec("update OUTL set P1_VOL=coalesce(P1_VOL,0), TYPE_OF_OPERATION=coalesce(TYPE_OF_OPERATION,6), TYPE_BUSINESS_LK=coalesce(TYPE_BUSINESS_LK,0)",
                        "update OUTL set P1_VOL=10, TYPE_BUSINESS_LK=1, P1_O_OVRD=250, P1_OVRD_B_SCR_B1_NUM=3 where OUTL_ID in (9101, 9102)")
                ' Exactly one message box is expected when the check finishes.
                Assert.Equal({"Error cheched has finished."}.Length, Db.Boxes(Sub() Click(f, "CheckMarketErrorsToolStripMenuItem")).Count)
                Dim csv = File.ReadAllText(Dir & "Quality_Control_Run.CSV")
                Assert.StartsWith("Error Messages for TestMkt", csv)
                ' Each model writes its own line for 9101's missing lot size.
                Assert.Contains(If(mdl = "LAGAS", "0- 9101: Outlet is open but no lot size front indicated| LOTFRONT", "0,9101,,9101,Outlet does not have Lot Size - Depth,LOT_DEPTH_RANGE_LK"), csv)
                Assert.DoesNotContain("9102", csv)
                If mdl = "JPCST" Then
                    Assert.Contains("9101,Outlet has Brand Concept Override less than .7 or greater than 2.0,P1_OVRD_B_SCR_B1_NUM", csv)
                    Assert.Contains("9101,Outlet has Operations Score Override greater than 200,P1_O_OVRD", csv)
                End If
            Finally
                CloseAll(f)
            End Try
        Next
    End Sub

    <Fact> Public Sub KML_exports_mark_closed_outlets_and_name_outlets_by_id()
        Dim f = OpenMain()
        Try
            Db.Boxes(Sub() Click(f, "CreateKMLToolStripMenuItem"))
            Dim kml = File.ReadAllText(Dir & "GM_OUTL.kml")
            ' 9102, with TYPE_OF_OPERATION 6, must be named with "- CERRADA"; 9101 must not be.
            Assert.Contains("PUMA - Two - CERRADA", kml)
            Assert.DoesNotContain("One - CERRADA", kml)
            Db.Boxes(Sub() Click(f, "CreateCustomKMLToolStripMenuItem"))
            ' The custom export must name placemarks "Store <id>/".
            Assert.Contains("Store 9102/", File.ReadAllText(Dir & "GM_OUTL.kml"))
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub Demand_points_inside_area_14_and_outlet_addresses_geocoded()
        ' Area 14 is the square from (0,0) to (2,2); demand point 9170 at (1,1) lies inside and
        ' 9171 at (3,3) outside, so only "9170" is expected in AREAS_D.
        Db.Exec("delete from AREAS where AREA_ID=14", "delete from AREAS_COORDINATES where Area_ID=14", "delete from AREAS_D where AREA_ID=14",
                "delete from D where DMD_ID between 9100 and 9199", "insert into AREAS (AREA_ID) values (14)",
                "insert into AREAS_COORDINATES (Area_ID, seqNum, lat, lon) values (14,0,0,0),(14,1,0,2),(14,2,2,2),(14,3,2,0)",
                "insert into D (DMD_ID, LATY_NUM, LONX_NUM) values (9170,1,1),(9171,3,3)")
        File.WriteAllText(Dir & "geo.txt", "Calle 5,Valencia;10.1;-68.0" & vbLf)
        Environment.SetEnvironmentVariable("DORVANEX_GEOCODER_FILE", Dir & "geo.txt")
        Dim f = OpenMain()
        Try
            ' 9102 is given latitude 0 and the address parts of the file line, then must come back
            ' at 10.1 with POSICION2015 set to 2.
            Db.Exec("update OUTL set LATY_NUM=0, ADDRESS=0, NEW_ADDRESS_3='Calle 5', NEW_ADDRESS_2='Valencia' where OUTL_ID=9102")
            Db.Boxes(Sub() Click(f, "InsertIntoAreasDFromPolygonToolStripMenuItem"))
            Assert.Equal("9170", Db.Scalar("select group_concat(dmd_id) from AREAS_D where AREA_ID=14").ToString)
            Click(f, "SearchLatLatFromAddressToolStripMenuItem")
            Assert.Equal(10.1, CDbl(Db.Scalar("select LATY_NUM from OUTL where OUTL_ID=9102")), 6)
            Assert.Equal(2, CInt(Db.Scalar("select POSICION2015 from OUTL where OUTL_ID=9102")))
        Finally
            CloseAll(f)
            Environment.SetEnvironmentVariable("DORVANEX_GEOCODER_FILE", Nothing)
        End Try
    End Sub

    <Fact> Public Sub Load_Areas_opens_the_areas_panel()
        Dim f = OpenMain()
        Try
            Click(f, "LoadAreasToolStripMenuItem")
            Assert.NotNull(Opened(Of FrmAreasControl)())
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub Load_Edit_opens_the_price_import_Chile_workbook_outlets_matched_and_prices_uploaded()
        ' A fresh match row ties 9101 to region RM and the address "Av Uno 10"; the price rows for
        ' 9101 are cleared first.
        Db.Exec("delete from OUTL_Match_Precios where outl_id=9101", "delete from PRICE where OUTL_ID=9101",
                "insert into OUTL_Match_Precios (id, outl_id, region, title, address) values (1, 9101, 'RM', 'T', 'Av Uno 10')")
        Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook()
        Dim sh = book.CreateSheet("Hoja1")
        Dim r = sh.CreateRow(0)
        ' One data row: region, product name, address in column 3, date, "-", and price 850 in
        ' column 6.
        r.CreateCell(0).SetCellValue("RM") : r.CreateCell(1).SetCellValue("Gasolina 93") : r.CreateCell(3).SetCellValue("Av Uno 10")
        r.CreateCell(4).SetCellValue("2020-05-01") : r.CreateCell(5).SetCellValue("-") : r.CreateCell(6).SetCellValue(850)
        Using fs = File.Create(Dir & "precios.xls") : book.Write(fs) : End Using
        Dim m = OpenMain()
        Click(m, "LoadEditToolStripMenuItem")
        Dim f = Opened(Of frmImportPrices)()
        Try
            Ctl(Of TextBox)(f, "TextBox2").Text = Dir & "precios.xls"
            ' Matching must show one box and write the matched outlet id, 9101, back into column 7
            ' of the workbook file.
            Assert.Equal({"Done"}.Length, Db.Boxes(Sub() Ctl(Of Button)(f, "butonPonerPR").PerformClick()).Count)
            Using fs = File.OpenRead(Dir & "precios.xls")
                Assert.Equal(9101, CInt(New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheet("Hoja1").GetRow(0).GetCell(7).NumericCellValue))
            End Using
            Db.Boxes(Sub() Ctl(Of Button)(f, "btnSubirPreciosPR").PerformClick())
            ' The upload must store 850 as 9101's price.
            Assert.Equal(850, CInt(Db.Scalar("select PRICE from PRICE where OUTL_ID=9101")))
        Finally
            CloseAll(m)
        End Try
    End Sub

    <Fact> Public Sub PR_and_Panama_workbooks_matched_and_prices_uploaded()
        Db.Exec("delete from OUTL where ID between 9130 and 9139", "delete from PRICE where OUTL_ID between 9130 and 9139",
                "insert into OUTL (ID, OUTL_ID, PRICE_ID, MUNICIPIO, P1_BR_NAME) values (9130,9130,777,'X','PUMA'),(9131,9131,778,'CAGUAS','PUMA'),(9132,9132,778,'PONCE','PUMA'),(9133,9133,555,'Y','PUMA')")
        Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook()
        Dim pr = book.CreateSheet("Hoja1")
        ' Each tuple is (row index, price code, town, price); data starts at row 4.
        For Each v In {(4, 777, "X", 345.9), (5, 778, "Caguas", 300.0), (6, 778, "PONCE", 310.0)}
            Dim r = pr.CreateRow(v.Item1)
            r.CreateCell(0).SetCellValue("PR") : r.CreateCell(1).SetCellValue(v.Item2) : r.CreateCell(2).SetCellValue(v.Item2)
            r.CreateCell(3).SetCellValue(v.Item3) : r.CreateCell(4).SetCellValue("PUMA") : r.CreateCell(9).SetCellValue(v.Item4) : r.CreateCell(12).SetCellValue("2020-05-01")
        Next
        Using fs = File.Create(Dir & "pr.xls") : book.Write(fs) : End Using
        book = New NPOI.HSSF.UserModel.HSSFWorkbook()
        Dim pa = book.CreateSheet("Panama")
        ' Header labels sit in row 2 and the single data row in row 3: code "555" in column 2,
        ' date in column 9, price 2.899 in column 11.
        pa.CreateRow(2).CreateCell(1).SetCellValue("COD TERPEL") : pa.GetRow(2).CreateCell(2).SetCellValue("COD SPDS")
        pa.CreateRow(3).CreateCell(2).SetCellValue("555") : pa.GetRow(3).CreateCell(9).SetCellValue("2020-06-01") : pa.GetRow(3).CreateCell(11).SetCellValue(2.899)
        Using fs = File.Create(Dir & "pa.xls") : book.Write(fs) : End Using
        Dim f As New frmImportPrices
        f.Show()
        Try
            ' Each tuple is (file, match button, upload button) for one workbook; matching must
            ' end with one box, and so must the upload.
            For Each w In {("pr.xls", "btnPonerOUTL", "btnSubirPreciosChile"), ("pa.xls", "Button4", "Button3")}
                Ctl(Of TextBox)(f, "TextBox2").Text = Dir & w.Item1
                Assert.Equal({"Done"}.Length, Db.Boxes(Sub() Ctl(Of Button)(f, w.Item2).PerformClick()).Count)
                Assert.Equal({"finish"}.Length, Db.Boxes(Sub() Ctl(Of Button)(f, w.Item3).PerformClick()).Count)
            Next
            Using fs = File.OpenRead(Dir & "pr.xls")
                Dim sh = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheetAt(0)
                ' Matching must write the outlet ids 9130 to 9132 into column 14 of rows 4 to 6.
                Assert.Equal({9130.0, 9131.0, 9132.0}, {4, 5, 6}.Select(Function(k) sh.GetRow(k).GetCell(14).NumericCellValue))
            End Using
            ' The expected string stores 345.9 as 3459, 300.0 as 3000 and 2.899 as 2899, all with
            ' PRODUCT_ID 1 and the sheet's date; 9133 comes from the Panama sheet through PRICE_ID
            ' 555.
            Assert.Equal("9130:1:3459:2020-05-01,9131:1:3000:2020-05-01,9132:1:3100:2020-05-01,9133:1:2899:2020-06-01",
                         Db.Scalar("select group_concat(concat(OUTL_ID,':',PRODUCT_ID,':',PRICE,':',date(DATE1)) order by OUTL_ID) from PRICE where OUTL_ID between 9130 and 9139").ToString)
        Finally
            Db.Boxes(Sub() f.Dispose())
        End Try
    End Sub

    <Fact> Public Sub PR_and_Panama_workbooks_with_a_blank_first_data_row_matched_and_prices_uploaded()
        Db.Exec("delete from OUTL where ID between 9134 and 9135", "delete from PRICE where OUTL_ID between 9134 and 9135",
                "insert into OUTL (ID, OUTL_ID, PRICE_ID, MUNICIPIO, P1_BR_NAME) values (9134,9134,779,'X','PUMA'),(9135,9135,556,'Y','PUMA')")
        Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook()
        ' Data starts at row 5 here and at row 4 in the Panama sheet, one row later than in the
        ' test above, leaving a blank row where data began there.
        Dim r = book.CreateSheet("Hoja1").CreateRow(5)
        r.CreateCell(0).SetCellValue("PR") : r.CreateCell(1).SetCellValue(779) : r.CreateCell(2).SetCellValue(779)
        r.CreateCell(3).SetCellValue("X") : r.CreateCell(4).SetCellValue("PUMA") : r.CreateCell(9).SetCellValue(345.9) : r.CreateCell(12).SetCellValue("2020-05-01")
        Using fs = File.Create(Dir & "pr6.xls") : book.Write(fs) : End Using
        book = New NPOI.HSSF.UserModel.HSSFWorkbook()
        Dim pa = book.CreateSheet("Panama")
        pa.CreateRow(2).CreateCell(1).SetCellValue("COD TERPEL") : pa.GetRow(2).CreateCell(2).SetCellValue("COD SPDS")
        pa.CreateRow(4).CreateCell(2).SetCellValue("556") : pa.GetRow(4).CreateCell(9).SetCellValue("2020-06-01") : pa.GetRow(4).CreateCell(11).SetCellValue(2.899)
        Using fs = File.Create(Dir & "pa5.xls") : book.Write(fs) : End Using
        Dim f As New frmImportPrices
        f.Show()
        Try
            For Each w In {("pr6.xls", "btnPonerOUTL", "btnSubirPreciosChile"), ("pa5.xls", "Button4", "Button3")}
                Ctl(Of TextBox)(f, "TextBox2").Text = Dir & w.Item1
                Assert.Equal({"Done"}.Length, Db.Boxes(Sub() Ctl(Of Button)(f, w.Item2).PerformClick()).Count)
                Assert.Equal({"finish"}.Length, Db.Boxes(Sub() Ctl(Of Button)(f, w.Item3).PerformClick()).Count)
            Next
            ' Both rows must still be matched and uploaded, with the same scaled prices as above.
            Assert.Equal("9134:1:3459,9135:1:2899", Db.Scalar("select group_concat(concat(OUTL_ID,':',PRODUCT_ID,':',PRICE) order by OUTL_ID) from PRICE where OUTL_ID between 9134 and 9135").ToString)
        Finally
            Db.Boxes(Sub() f.Dispose())
        End Try
    End Sub

    <Fact> Public Sub Image_pass_row_that_fails_keeps_the_next_rows_address()
        Db.Exec("delete from OUTL_Match_Precios where outl_id=9101",
                "insert into OUTL_Match_Precios (id, outl_id, region, title, address) values (1, 9101, 'RM', 'T', 'Av Uno 10')")
        Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook()
        Dim sh = book.CreateSheet("Hoja1")
        sh.CreateRow(0).CreateCell(0).SetCellValue("Region")
        ' Row 1's address matches no match row and row 2's matches 9101; both point at an image
        ' file that does not exist.
        For Each v In {(1, "Av Dos 20"), (2, "Av Uno 10")}
            Dim r = sh.CreateRow(v.Item1)
            r.CreateCell(0).SetCellValue("RM") : r.CreateCell(2).SetCellValue("T") : r.CreateCell(3).SetCellValue(v.Item2) : r.CreateCell(5).SetCellValue("missing.png")
        Next
        sh.GetRow(2).CreateCell(6).SetCellValue(850)
        Using fs = File.Create(Dir & "img_pass.xls") : book.Write(fs) : End Using
        Dim f As New frmImportPrices
        f.Show()
        Try
            Ctl(Of TextBox)(f, "TextBox2").Text = Dir & "img_pass.xls"
            ' The private click handler is invoked directly, and any boxes it raises are closed.
            Db.Boxes(Sub() f.GetType().GetMethod("Button1_Click", BF).Invoke(f, {Nothing, EventArgs.Empty}))
            Using fs = File.OpenRead(Dir & "img_pass.xls")
                Dim s = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheet("Hoja1")
                ' The unmatched row's address cell is expected to become "ERROR", while the next
                ' row keeps its own address.
                Assert.Equal({"ERROR", "Av Uno 10"}, {1, 2}.Select(Function(k) s.GetRow(k).GetCell(3).StringCellValue))
            End Using
        Finally
            Db.Boxes(Sub() f.Dispose())
        End Try
    End Sub

    <Fact> Public Sub Summary_field_captions_edited_and_saved()
        ' MF_A starts as "Old" in English and "Vieux" in French.
        Db.Exec("delete from OUTL_LABEL where NAMEID like 'MF_%'", "insert into OUTL_LABEL (NAMEID, English, French, TA_AVAILABLE, TA_SORT_ORDER) values ('MF_A','Old','Vieux',1,1)")
        Setting("Setting_Language", "English")
        Dim f As New frmTASummaryFields
        Try
            f.Show()
            Dim g = Ctl(Of DataGridView)(f, "DataGridViewLabels")
            Dim row = g.Rows.Cast(Of DataGridViewRow)().First(Function(x) x.Cells(0).Value.ToString = "MF_A")
            ' The edit goes through the grid's editing control and EndEdit, so the new caption is
            ' committed to the cell before saving.
            g.CurrentCell = row.Cells(1)
            g.BeginEdit(True)
            g.EditingControl.Text = "New caption"
            g.EndEdit()
            Assert.Equal({"saved"}.Length, Db.Boxes(Sub() Ctl(Of Button)(f, "Button1").PerformClick()).Count)
            Assert.Equal("New caption", Db.Scalar("select English from OUTL_LABEL where NAMEID='MF_A'"))
        Finally
            Db.Boxes(Sub() f.Dispose())
        End Try
        ' With the language switched to French, a new form must show the French caption in the
        ' same column; the setting goes back to English in Finally.
        Setting("Setting_Language", "French")
        f = New frmTASummaryFields
        Try
            f.Show()
            Dim g = Ctl(Of DataGridView)(f, "DataGridViewLabels")
            Assert.Equal("Vieux", g.Rows.Cast(Of DataGridViewRow)().First(Function(x) x.Cells(0).Value.ToString = "MF_A").Cells(1).Value.ToString)
        Finally
            Db.Boxes(Sub() f.Dispose())
            Setting("Setting_Language", "English")
        End Try
    End Sub

    <Fact> Public Sub Traffic_theme_chosen_twice_draws_each_flow_once()
        ' Two traffic ids with two points each.
        Db.Exec("delete from FLUJOS_COORDINATES where Traffic_ID between 9100 and 9199",
                "insert into FLUJOS_COORDINATES values (9101,1,10,-66),(9101,2,10.1,-66.1),(9102,1,11,-67),(9102,2,11.1,-67.1)")
        Dim f = OpenMain()
        Try
            Db.Boxes(Sub() Click(f, "TrafficThemeToolStripMenuItem"))
            Db.Boxes(Sub() Click(f, "TrafficThemeToolStripMenuItem"))
            Dim routes = DirectCast(Member(f, "DORVANEXMap"), GMapControl).Overlays.Single(Function(o) o.Id = "Traffic_Polylines").Routes
            ' After choosing the theme twice, the route count must still equal the number of
            ' distinct traffic ids in the whole table, so no flow is drawn twice.
            Assert.Equal(CInt(Db.Scalar("select count(distinct Traffic_ID) from FLUJOS_COORDINATES")), routes.Count)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub Custom_KML_from_the_default_query_escapes_site_names()
        ' No window is opened here, so the local profile and the settings folder are set directly.
        Db.Local()
        Setting("SettingPermissFolder", Dir)
        Db.Exec("delete from OUTL where ID=9121", "insert into OUTL (ID, OUTL_ID, OUTL_NAME, LATY_NUM, LONX_NUM) values (9121, 9121, 'Bar & Grill <2>', 10.5, -66.9)")
        Try
            ' The input box is answered by setting DialogResult, which closes a modal form; every
            ' other modal is closed.
            Db.WhileModal(Sub() GetType(frm_DORVANEXMain).Assembly.GetType("DRANENIX.KML_Handling").GetMethod("Create_Custom_KML").Invoke(Nothing, {Nothing, False}),
                          Sub(m)
                              If TypeOf m Is DORVANEXInputBox Then m.DialogResult = DialogResult.OK Else m.Close()
                          End Sub)
            ' XDocument.Load parses the file as XML, so the name's "&" and "<" must be escaped in
            ' it; the parsed value is then "9121/Bar & Grill <2>".
            Dim kml = System.Xml.Linq.XDocument.Load(Dir & "Custom_kml1.kml")
            Assert.Contains(kml.Descendants().Where(Function(x) x.Name.LocalName = "name"), Function(x) x.Value.Trim = "9121/Bar & Grill <2>")
        Finally
            Db.Exec("delete from OUTL where ID=9121")
        End Try
    End Sub

    <Fact> Public Sub Sicom_addresses_geocoded_row_by_row_with_each_result_at_its_own_position()
        Db.Local()
        Db.Exec("delete from sicom_2018 where sicom_dorvanex_id between 9100 and 9199", "delete from sicom_dorvanex where sicom_dorvanex_id between 9100 and 9199",
                "insert into sicom_2018 values (9101, 'EXXON', 'Calle A'), (9102, 'EXXON', '')", "insert into sicom_dorvanex values (9101, null, null), (9102, null, null)")
        ' Two file lines whose addresses begin with "Calle A".
        File.WriteAllText(Dir & "geo.txt", "Calle A Norte;10.5;-66.5" & vbLf & "Calle A Sur;11.5;-67.5" & vbLf)
        Environment.SetEnvironmentVariable("DORVANEX_GEOCODER_FILE", Dir & "geo.txt")
        Try
            Db.Boxes(Sub() GetType(frm_DORVANEXMain).Assembly.GetType("DRANENIX.Geocode").GetMethod("Sicom_GetLatLon_From_Address").Invoke(Nothing, {New GMapControl}))
            ' Both file results are expected as markers at latitudes 10.5 and 11.5, but only the
            ' first is stored for 9101, and 9102 keeps nulls, read back as "-:-".
            Assert.Equal({10.5, 11.5}, Utilities.objectsMark.Markers.Select(Function(m) m.Position.Lat))
            Assert.Equal("10.5:-66.5,-:-", Db.Scalar("select group_concat(concat(coalesce(LATY_NUM,'-'),':',coalesce(LONX_NUM,'-')) order by sicom_dorvanex_id) from sicom_dorvanex where sicom_dorvanex_id between 9101 and 9102").ToString)
        Finally
            Environment.SetEnvironmentVariable("DORVANEX_GEOCODER_FILE", Nothing)
            Db.Exec("delete from sicom_2018 where sicom_dorvanex_id between 9100 and 9199", "delete from sicom_dorvanex where sicom_dorvanex_id between 9100 and 9199")
        End Try
    End Sub

    <Fact> Public Sub Custom_KML_batch_geocoding_route_and_scale_bar()
        Db.Local()
        Setting("SettingPermissFolder", Dir)
        Dim t As New DataTable
        ' Five text columns for the label, coordinates and brand of one site.
        For Each c In {"Label1", "Label2", "LONX_NUM", "LATY_NUM", "Brand"} : t.Columns.Add(c) : Next
        t.Rows.Add("S1", "Uno", "-66.9", "10.5", "PUMA")
        Db.Boxes(Sub() GetType(frm_DORVANEXMain).Assembly.GetType("DRANENIX.KML_Handling").GetMethod("Create_Custom_KML").Invoke(Nothing, {t, True}))
        ' The site's placemark name must start "S1/Uno".
        Assert.Contains("<name>S1/Uno", File.ReadAllText(Dir & "Custom_kml1.kml"))
        Db.Exec("delete from OUTL where ID=9120", "insert into OUTL (ID, OUTL_ID, LATY_NUM, DEPARTAMENTO, ADDRESS) values (9120, 9120, null, 'AGUASCALIENTES', 'Calle Seis')")
        ' The file line holds the address, the department and the country joined with commas.
        File.WriteAllText(Dir & "geo.txt", "Calle Seis , AGUASCALIENTES, MEXICO;21.9;-102.3" & vbLf)
        Environment.SetEnvironmentVariable("DORVANEX_GEOCODER_FILE", Dir & "geo.txt")
        Try
            ' The batch pass must give 9120, which has no latitude, the file's 21.9.
            Db.Boxes(Sub() GetType(frm_DORVANEXMain).Assembly.GetType("DRANENIX.Geocode").GetMethod("Geo_It").Invoke(Nothing, Nothing))
            Assert.Equal(21.9, CDbl(Db.Scalar("select LATY_NUM from OUTL where OUTL_ID=9120")), 6)
        Finally
            Environment.SetEnvironmentVariable("DORVANEX_GEOCODER_FILE", Nothing)
            Db.Exec("delete from OUTL where ID=9120")
        End Try
        Db.Exec("delete from FLUJOS_COORDINATES where Traffic_ID between 9100 and 9199",
                "insert into FLUJOS_COORDINATES values (9101,1,10,-66),(9101,2,10.1,-66.1),(9102,1,11,-67),(9102,2,11.1,-67.1)")
        Dim map As New GMapControl With {.Width = 600, .Height = 400}
        Dim pf As New Poly_Functions
        ' Drawing adds a route for each traffic id, 9101 and 9102 among them, and AssemblePolyline
        ' adds another, so at least 3 routes are expected.
        Db.Boxes(Sub() pf.DrawPolyline(map))
        pf.AssemblePolyline(10, -66, 10.5, -66.5)
        Assert.True(map.Overlays.Single(Function(o) o.Id = "Traffic_Polylines").Routes.Count >= 3)
        Dim sc As New Escala With {.Width = 600, .Height = 400}
        sc.Position = New PointLatLng(10, -66) : sc.Zoom = 12
        Using bmp As New System.Drawing.Bitmap(600, 400)
            sc.DrawToBitmap(bmp, New System.Drawing.Rectangle(0, 0, 600, 400))
            ' The scale control is drawn to a 600×400 bitmap, and the pixel 310 from the right and
            ' 60 from the bottom must be ARGB 20,65,140.
            Assert.Equal(System.Drawing.Color.FromArgb(20, 65, 140).ToArgb(), bmp.GetPixel(600 - 310, 400 - 60).ToArgb())
        End Using
    End Sub
End Class

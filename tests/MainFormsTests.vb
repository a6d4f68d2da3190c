' The forms and helpers the main window opens or calls (issues 6, 10, 11), each through the window as it joins them.
Imports System.Reflection
Imports DRANENIX
Imports GMap.NET
Imports GMap.NET.WindowsForms

<Collection("MainWindow")>
Public Class MainFormsTests
    Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "mainforms_tests") & "/"
    Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Shared Sub New()
        Directory.CreateDirectory(Dir & "Images")
        ' The window reads its images from "Images\": a folder for the directory listings, and the plain file names for Image.FromFile.
        For Each n In {"pop.png", "TrafficSmall.png", "transparentsquare.png", "PUMA.png"}
            Using b As New System.Drawing.Bitmap(8, 8)
                b.Save(Path.Combine(Environment.CurrentDirectory, "Images\" & n))
                Directory.CreateDirectory("Images")
                b.Save(Path.Combine("Images", n))
            End Using
        Next
    End Sub

    Private Shared Sub Setting(name As String, v As Object)
        Dim t = GetType(frm_DORVANEXMain).Assembly.GetType("DRANENIX.My.MySettings")
        t.GetProperty(name).SetValue(t.GetProperty("Default").GetValue(Nothing), v)
    End Sub
    Private Shared Function Member(o As Object, name As String) As Object
        Dim p = o.GetType().GetProperty(name, BF)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(name, BF).GetValue(o))
    End Function
    Private Shared Sub Click(o As Object, name As String)
        DirectCast(Member(o, name), ToolStripItem).PerformClick()
    End Sub
    Private Shared Function Ctl(Of T As Control)(f As Control, name As String) As T
        Return DirectCast(f.Controls.Find(name, True)(0), T)
    End Function
    Private Shared Function Opened(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function
    ''' <summary>Runs act; each modal form it opens is handed to onModal (which must close it).</summary>
    Private Shared Sub WhileModal(act As Action, onModal As Action(Of Form))
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.Modal Then onModal(f)
                                   Next
                               End Sub
            t.Start()
            act()
        End Using
    End Sub

    ''' <summary>The survey edition of the main window (no licence gate) on a market with outlets 9101 and 9102.</summary>
    Private Shared Function OpenMain(Optional model As String = "LAGAS") As frm_DORVANEXMain
        Db.Exec("delete from SETTINGS", "insert into SETTINGS (MODEL, PHOTOS_DIR, Market_Name, PRICING_MODULE) values ('" & model & "', '" & Dir & "', 'TestMkt', 0)",
                "delete from OUTL where OUTL_ID between 9100 and 9199 or ID between 9100 and 9199",
                "insert into OUTL (ID, OUTL_ID, OUTL_NAME, P1_BR_NAME, LATY_NUM, LONX_NUM, TYPE_OF_OPERATION) values (9101,9101,'One','PUMA',10.5,-66.9,1),(9102,9102,'Two','PUMA',10.52,-66.92,6)")
        Utilities.app_for_ZalviRex = True
        Setting("SettingPermissFolder", Dir) : Setting("Last_Lat", "10.5") : Setting("Last_Lon", "-66.9")
        Setting("Last_Session_Zoom", 14.0) : Setting("Last_Session_Maptype", 0) : Setting("RO_FORM", 1)
        For Each o In {Utilities.Traffic_Overlay, Utilities.Demographics_Overlay, Utilities.objects, Utilities.polygons, Utilities.polyHull_Overlay, Utilities.Dist_Overlay}
            o.Markers.Clear() : o.Polygons.Clear()
        Next
        Dim f As New frm_DORVANEXMain With {.Width = 800, .Height = 600}
        Db.Boxes(Sub() f.Show())
        Return f
    End Function
    Private Shared Sub CloseAll(f As Form)
        Db.Boxes(Sub()
                     For Each o In Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot f).ToList() : o.Dispose() : Next
                     f.Dispose()
                 End Sub)
    End Sub

    <Fact> Public Sub J14_Photo_action_shows_the_outlets_photos()
        Using b As New System.Drawing.Bitmap(4, 4) : b.Save(Dir & "9101A.JPG") : End Using
        Dim f = OpenMain()
        Try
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

    <Fact> Public Sub J16_Moving_an_outlet_saves_its_position()
        Dim f = OpenMain()
        Try
            DirectCast(Member(f, "ckbxMoveOutl"), Object).Checked = True
            Dim m = Utilities.Outlet_Overlay.Markers.First(Function(x) x.Tag.ToString.StartsWith("OUTLET|9102|"))
            f.GetType().GetMethod("DORVANEXMap_OnMarkerEnter", BF).Invoke(f, {m})
            m.Position = New PointLatLng(10.6, -66.8)
            f.GetType().GetMethod("BCGmap_MouseUp", BF).Invoke(f, {Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
            Assert.Equal(10.6, CDbl(Db.Scalar("select LATY_NUM from OUTL where OUTL_ID=9102")), 6)
            Assert.Equal(1, CInt(Db.Scalar("select Moved from OUTL where OUTL_ID=9102")))
            Assert.Equal(10.5, CDbl(Db.Scalar("select LATY_NUM from OUTL where OUTL_ID=9101")), 6)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub J17_Outlets_panel_shows_labels_from_its_zoom_and_comes_back_from_ReLoad()
        Dim f = OpenMain()
        Try
            Dim p = Opened(Of FrmOutletsControl)()
            Assert.NotNull(p)
            Ctl(Of NumericUpDown)(p, "nudLabelZoom").Value = 10
            Ctl(Of CheckBox)(p, "ckbxLabels").Checked = True
            Assert.All(Utilities.Outlet_Overlay.Markers, Sub(m) Assert.Equal(MarkerTooltipMode.Always, m.ToolTipMode))
            DirectCast(Member(f, "DORVANEXMap"), GMapControl).Zoom = 8
            Assert.All(Utilities.Outlet_Overlay.Markers, Sub(m) Assert.Equal(MarkerTooltipMode.OnMouseOver, m.ToolTipMode))
            p.Close()
            Assert.False(p.Visible)
            Click(f, "OutletsToolStripMenuItem")
            Assert.True(p.Visible)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub J19_J20_New_traffic_count_is_saved_shown_edited_and_moved()
        Db.Exec("delete from FLUJOS where ID between 9100 and 9199", "insert into FLUJOS (ID, LongX, LatiY) values (9150, -66.9, 10.5)")
        Dim f = OpenMain()
        Try
            DirectCast(Member(f, "traf_show"), Object).Checked = True
            Assert.Contains(Utilities.Traffic_Overlay.Markers, Function(x) x.Tag.ToString.StartsWith("TRAFFIC|9150|"))
            DirectCast(Member(f, "tchNewTraffic"), Object).Checked = True
            WhileModal(Sub() f.wasClicked(True, 100, 100), Sub(d) Ctl(Of Button)(d, "btnSave").PerformClick())
            Dim id = CInt(Db.Scalar("select max(ID) from FLUJOS where ID between 9100 and 9199"))
            Assert.Equal(9151, id)
            Dim m = Utilities.Traffic_Overlay.Markers.Last()
            Assert.StartsWith("TRAFFIC|9151|", m.Tag.ToString)
            Assert.Equal(m.Position.Lat, CDbl(Db.Scalar("select LatiY from FLUJOS where ID=9151")), 6)
            ' Move it.
            DirectCast(Member(f, "ckbxMoveTraffic"), Object).Checked = True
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

    <Fact> Public Sub J21_J22_New_demographic_point_is_saved_and_can_be_moved_and_a_cancelled_one_adds_nothing()
        Db.Exec("delete from D where DMD_ID between 9100 and 9199", "insert into D (DMD_ID, LATY_NUM, LONX_NUM) values (9160, 10.5, -66.9)")
        Dim f = OpenMain()
        Try
            DirectCast(Member(f, "ckbxDemographics"), Object).Checked = True
            Assert.Single(Utilities.Demographics_Overlay.Markers.Where(Function(x) x.Tag.ToString.StartsWith("DEMOGRAPHICS|9160|")))
            DirectCast(Member(f, "tchNewDemographics"), Object).Checked = True
            WhileModal(Sub() f.wasClicked(True, 50, 50), Sub(d) d.Close())
            Assert.Equal(9160, CInt(Db.Scalar("select max(DMD_ID) from D where DMD_ID between 9100 and 9199")))
            DirectCast(Member(f, "tchNewDemographics"), Object).Checked = True
            WhileModal(Sub() f.wasClicked(True, 50, 50), Sub(d) Ctl(Of Button)(d, "btnSave").PerformClick())
            Dim m = Utilities.Demographics_Overlay.Markers.Last()
            Assert.StartsWith("DEMOGRAPHICS|9161|", m.Tag.ToString)
            DirectCast(Member(f, "ckbxMoveDemographic"), Object).Checked = True
            f.GetType().GetMethod("DORVANEXMap_OnMarkerEnter", BF).Invoke(f, {m})
            m.Position = New PointLatLng(9.0, -65.0)
            f.GetType().GetMethod("BCGmap_MouseUp", BF).Invoke(f, {Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
            Assert.Equal(9.0, CDbl(Db.Scalar("select LATY_NUM from D where DMD_ID=9161")), 6)
        Finally
            CloseAll(f)
        End Try
    End Sub

    <Fact> Public Sub J24_J25_Info_gives_the_address_and_Dist_measures_between_clicks()
        File.WriteAllText(Dir & "geo.txt", "Calle Uno 1, Caracas;10.5;-66.9" & vbLf)
        Environment.SetEnvironmentVariable("DORVANEX_GEOCODER_FILE", Dir & "geo.txt")
        Dim f = OpenMain()
        Try
            DirectCast(Member(f, "ckbxPointInfo"), Object).Checked = True
            Assert.Single(Db.Boxes(Sub() f.wasClicked(True, 10, 10)))
            DirectCast(Member(f, "ckbxPointInfo"), Object).Checked = False
            DirectCast(Member(f, "ckbxDistCalc"), Object).Checked = True
            f.wasClicked(True, 10, 10)
            f.wasClicked(True, 300, 10)
            Assert.Equal(2, Utilities.Dist_Overlay.Markers.Count)
            Dim lbl = DirectCast(Member(f, "TS_Dist_Lbl"), ToolStripItem)
            Assert.True(lbl.Visible)
            Assert.Matches("Distance: [1-9]", lbl.Text)
        Finally
            CloseAll(f)
            Environment.SetEnvironmentVariable("DORVANEX_GEOCODER_FILE", Nothing)
        End Try
    End Sub
End Class

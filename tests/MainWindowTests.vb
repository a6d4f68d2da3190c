' Tests of the main window as the program builds it (issue 5): the market session behind the licence
' gate, the gate itself, closing, the start form, zoom and pan, base maps, scale, polygon highlight,
' finding an outlet, the active product and the outlet layer. Outlets 51000-51999. SETTINGS, MKT and
' PRODS hold one market, so each test writes the one it needs. Tests start behind the gate the way the
' program allows it: the survey switch Utilities.app_for_ZalviRex in this process.
Imports System.Drawing
Imports System.Reflection
Imports DRANENIX
Imports GMap.NET
Imports GMap.NET.WindowsForms

''' <summary>
''' Each test gets a fresh fixture: the constructor resets the shared tables to one market with two
''' outlets and two products, copies a logo for the outlets' brand and sets the saved view to a
''' known spot. Dispose disposes any window the test opened, deletes that logo and turns the gate
''' switch back off. Tests drive the window through its controls, through private handlers called by
''' reflection and through protected Control event methods. They then check the map, the status
''' labels and the shared Utilities state. Helpers find a marker by the id in its tag and click
''' message-box buttons by caption.
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    Private win As frm_DORVANEXMain

    Public Sub New()
        ' Both outlets carry TESTBRAND51 as the first product's brand and DSLBR as the second's,
        ' so switching the active product changes the brand each marker reads. Their coordinates
        ' lie inside the SETTINGS box of latitude 10 to 11 and longitude -67 to -66.
        Db.Exec("DELETE FROM OUTL WHERE OUTL_ID BETWEEN 51000 AND 51999", "DELETE FROM SETTINGS", "DELETE FROM MKT",
                "INSERT INTO MKT (VERSION) VALUES (7)", "DELETE FROM PRODS WHERE REF_PROD IN (1, 2)",
                "INSERT INTO PRODS (REF_PROD, ABREVIACION, MODELED) VALUES (1, 'GAS', 1), (2, 'DSL', 1)",
                "INSERT INTO SETTINGS (MODEL, PHOTOS_DIR, Market_Name, MAX_LAT, MIN_LAT, MAX_LON, MIN_LON) VALUES ('LAGAS', '', 'Testland', 11, 10, -66, -67)",
                "INSERT INTO OUTL (ID, OUTL_ID, OUTL_NAME, P1_BR_NAME, P2_BR_NAME, LATY_NUM, LONX_NUM) VALUES " &
                "(51001, 51001, 'North', 'TESTBRAND51', 'DSLBR', 10.5, -66.9), (51002, 51002, 'South', 'TESTBRAND51', 'DSLBR', 10.2, -66.4)")
        ' Logos and marker images are read from Images\ under the working folder, as the program does.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        ' Overwrite is True so a file left over from an earlier run cannot make the copy throw.
        ' The market test expects this brand's image in the photo list.
        File.Copy(Path.Combine("Images", "DEFAULT.png"), Path.Combine("Images", "TESTBRAND51.png"), True)
        Utilities.app_for_ZalviRex = True
        Utilities.ApplicationEmpresaUser = ""
        With DRANENIX.My.MySettings.Default
            ' The saved view opens the map at 10.3, -66.5, zoom 9, on the first base map. The
            ' market test asserts that position, and the arrow-key test relies on latitude 10.3
            ' surviving a pan to the left.
            .Last_Lat = "10.3" : .Last_Lon = "-66.5" : .Last_Session_Zoom = 9 : .Last_Session_Maptype = 0
        End With
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The check is needed because win is still Nothing in a test that never opened a window.
        If win IsNot Nothing Then win.Dispose()
        File.Delete(Path.Combine("Images", "TESTBRAND51.png"))
        ' Clearing the switch keeps the gate state from carrying into the next test. The gate test
        ' clears it itself before it shows its window.
        Utilities.app_for_ZalviRex = False
    End Sub

    ' The window as the start form opens it; the boxes it shows on the way (no internet) are closed.
    Private Function Open() As frm_DORVANEXMain
        win = New frm_DORVANEXMain
        ' Showing the form runs its Load handling, so the market session, overlays and combo lists
        ' exist only after this returns.
        Db.Boxes(Sub() win.Show())
        Return win
    End Function

    ' Runs act and answers each message box that opens with the button of that caption.
    Private Sub Answer(button As String, act As Action)
        Db.WhileModal(act, Sub(f)
                               ' Captions can carry an ampersand marking an access key, so it is
                               ' stripped before comparing with the plain caption. Every matching
                               ' button in the box is clicked.
                               For Each b In AllControls(f).OfType(Of Button)().Where(Function(x) x.Text.Replace("&", "") = button)
                                   b.PerformClick()
                               Next
                           End Sub)
    End Sub

    Private Function AllControls(c As Control) As IEnumerable(Of Control)
        ' The recursion yields each child and then its descendants, so buttons nested inside
        ' panels are found as well. A control with no children yields nothing.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Private Function Marker(id As Integer) As GMapMarker
        ' The prefix ends with a bar, so id 51001 cannot match a tag for 510011. First throws when
        ' no marker has the id, which fails the test.
        Return Utilities.Outlet_Overlay.Markers.First(Function(m) CStr(m.Tag).StartsWith("OUTLET|" & id & "|"))
    End Function

    Private Sub Invoke(name As String, ParamArray args() As Object)
        ' This looks up a non-public instance method by name. A misspelt name makes GetMethod
        ' return Nothing, and the call then throws.
        GetType(frm_DORVANEXMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(win, args)
    End Sub

    <Fact>
    Public Sub MarketSessionOpensWithOutletsOnTheMap()
        Open()
        Assert.Equal(" DORVANEX NEW ANALYZER Testland", win.Text)
        Assert.Equal("LAGAS", QuabeRo.Utilitarios.Model)
        Assert.Contains("51002 / South", win.cboOutlets.Items.Cast(Of Object).Select(Function(o) CStr(o)))
        Assert.Contains(Utilities.Outlet_Overlay, win.DORVANEXMap.Overlays)
        Assert.Equal(New PointLatLng(10.2, -66.4), Marker(51002).Position)
        Assert.Contains("TESTBRAND51.PNG", Utilities.PhotoListName)
        Assert.True(Utilities.photoList.Images.ContainsKey("TESTBRAND51.png"))
        Assert.Equal(New PointLatLng(10.3, -66.5), win.DORVANEXMap.Position)
    End Sub

    <Fact>
    Public Sub GateRefusesAndClosesTheWindowWithoutALicence()
        Utilities.app_for_ZalviRex = False
        ' The False argument keeps the delete from throwing when the key is absent. Either way no
        ' stored licence is left for the gate to accept.
        My.Computer.Registry.CurrentUser.DeleteSubKeyTree("DORVANEX_NEW_ANALYZER", False)
        win = New frm_DORVANEXMain
        Dim boxes = Db.Boxes(Sub()
                                 win.Show()
                                 ' DoEvents processes messages queued during Show before Visible
                                 ' is checked.
                                 Application.DoEvents()
                             End Sub)
        Assert.Contains("DORVANEX - License", boxes)
        Assert.False(win.Visible)
        Assert.NotEqual(" DORVANEX NEW ANALYZER Testland", win.Text)
        Assert.Null(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\DORVANEX_NEW_ANALYZER", "Key", Nothing))
    End Sub

    <Fact>
    Public Sub ClosingAsksAndSavesTheView()
        Open()
        win.tsZoom12.PerformClick()
        win.cboMapType.SelectedIndex = 1
        ' Answering No must cancel the close and leave the window shown. Answering Yes then closes
        ' it, and the view is saved.
        Answer("No", Sub() win.Close())
        Assert.True(win.Visible)
        Answer("Yes", Sub() win.Close())
        Assert.False(win.Visible)
        With DRANENIX.My.MySettings.Default
            ' The expected values are zoom 12, set by tsZoom12, and base map index 1, set on the
            ' combo before closing.
            Assert.Equal(12.0, .Last_Session_Zoom)
            Assert.Equal(1, .Last_Session_Maptype)
            ' Last_Lat is stored as text, so the parsed value is compared with the map's latitude
            ' to six decimal places.
            Assert.Equal(win.DORVANEXMap.Position.Lat, Double.Parse(.Last_Lat), 6)
        End With
    End Sub

    <Fact>
    Public Sub StartFormRecordsTheUserAndOpensTheMainWindow()
        Dim start As New FrmStart
        start.Show()
        Db.Local()
        start.txtUser.Text = "ana" : start.txtCompany.Text = "DORVANEX" : start.txtUserID.Text = "42"
        Db.Boxes(Sub() start.btnStart.PerformClick())
        win = DRANENIX.My.MyProject.Forms.frm_DORVANEXMain
        Assert.False(start.Visible)
        Assert.True(win.Visible)
        Assert.Equal("ana", Utilities.ApplicationUsernAME)
        ' UserId is a private field, so it is read by reflection. The text "42" typed into the box
        ' must arrive there as the integer 42.
        Assert.Equal(42, GetType(frm_DORVANEXMain).GetField("UserId", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(win))
        Assert.True(win.TacticsToolStripMenuItem.Visible)
        start.Dispose()
    End Sub

    <Fact>
    Public Sub ZoomButtonsArrowKeysAndDoubleClickMoveTheMap()
        Open()
        win.tsZoom12.PerformClick()
        win.tsZoomMas.PerformClick()
        Assert.Equal(13.0, win.DORVANEXMap.Zoom)
        Assert.Equal("Zoom: 13", win.TS_LBL_ZOOM.Text)
        Assert.Equal(Color.LightSteelBlue, win.tsZoom13.BackColor)
        Assert.Equal(Color.RoyalBlue, win.tsZoom12.BackColor)
        Dim before = win.DORVANEXMap.Position
        ' The key handler is called directly with the map as sender. Left moves the centre west
        ' and keeps the latitude, so the status text still begins with 10.3.
        Invoke("Frm_main_KeyUp", win.DORVANEXMap, New KeyEventArgs(Keys.Left))
        Assert.True(win.DORVANEXMap.Position.Lng < before.Lng)
        Assert.StartsWith("( 10.3", win.TS_LATLON_TXT.Text)
        ' The pixel is converted before the double-click so the new centre can be compared
        ' exactly. The double-click raises the zoom from 13 to 14 and centres there.
        Dim clicked = win.DORVANEXMap.FromLocalToLatLng(40, 30)
        GetType(Control).GetMethod("OnMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(win.DORVANEXMap, {New MouseEventArgs(MouseButtons.Left, 2, 40, 30, 0)})
        Assert.Equal(14.0, win.DORVANEXMap.Zoom)
        Assert.Equal(clicked, win.DORVANEXMap.Position)
    End Sub

    <Fact>
    Public Sub BaseMapListSetsTheProvider()
        Open()
        ' The combo lists every registered provider in the same order, so selecting index 1 must
        ' give List(1).
        Assert.Equal(GMap.NET.MapProviders.GMapProviders.List.Count, win.cboMapType.Items.Count)
        win.cboMapType.SelectedIndex = 1
        Assert.Same(GMap.NET.MapProviders.GMapProviders.List(1), win.DORVANEXMap.MapProvider)
    End Sub

    <Fact>
    Public Sub ScaleButtonTogglesTheScale()
        Open()
        ' The scale starts off, and each click flips it.
        Assert.False(win.DORVANEXMap.MapScaleInfoEnabled)
        win.TS_SCALE_On_Off.PerformClick()
        Assert.True(win.DORVANEXMap.MapScaleInfoEnabled)
        win.TS_SCALE_On_Off.PerformClick()
        Assert.False(win.DORVANEXMap.MapScaleInfoEnabled)
    End Sub

    <Fact>
    Public Sub PolygonUnderThePointerIsHighlighted()
        Open()
        Dim c = win.DORVANEXMap.Position
        ' This builds a square 0.2 degrees wide around the map centre, so the centre pixel falls
        ' inside it. The corner pixel (1,1) is expected to fall outside.
        Dim pg As New GMapPolygon(New List(Of PointLatLng) From {New PointLatLng(c.Lat - 0.1, c.Lng - 0.1), New PointLatLng(c.Lat + 0.1, c.Lng - 0.1), New PointLatLng(c.Lat + 0.1, c.Lng + 0.1), New PointLatLng(c.Lat - 0.1, c.Lng + 0.1)}, "p")
        Utilities.polygons.Polygons.Add(pg)
        Dim mid = win.DORVANEXMap.FromLatLngToLocal(c)
        Dim move = GetType(Control).GetMethod("OnMouseMove", BindingFlags.NonPublic Or BindingFlags.Instance)
        move.Invoke(win.DORVANEXMap, {New MouseEventArgs(MouseButtons.None, 0, mid.X, mid.Y, 0)})
        Assert.Equal(Color.Red, pg.Stroke.Color)
        move.Invoke(win.DORVANEXMap, {New MouseEventArgs(MouseButtons.None, 0, 1, 1, 0)})
        Assert.Equal(Color.MidnightBlue, pg.Stroke.Color)
        ' The polygon is removed because Utilities.polygons outlives this window and would
        ' otherwise carry into other tests.
        Utilities.polygons.Polygons.Remove(pg)
    End Sub

    <Fact>
    Public Sub PickingAnOutletCentresTheMapOnIt()
        Open()
        ' Combo items read "id / name". Selecting one moves the centre to that outlet's stored
        ' latitude and longitude.
        win.cboOutlets.SelectedItem = "51001 / North"
        Assert.Equal(New PointLatLng(10.5, -66.9), win.DORVANEXMap.Position)
    End Sub

    <Fact>
    Public Sub ActiveProductReloadsTheMarkersWithItsBrands()
        Open()
        ' The handler reads the product id from the item's Tag and the label from its text.
        win.Product_handle_Click(New ToolStripMenuItem("DSL") With {.Tag = 2}, EventArgs.Empty)
        Assert.Equal("Active Product: DSL", win.TS_LBL_ACTIVEPROD.Text)
        Assert.Equal(2, Utilities.Active_Product)
        ' After the switch, p1_br_name holds the second product's brand, which shows the outlet
        ' data was reloaded for that product.
        Assert.Equal("DSLBR", Utilities.dt_OUTL.Select("outl_id = 51001")(0)("p1_br_name"))
        ' Exactly one marker for 51001 shows the reload replaced the old markers rather than
        ' adding to them.
        Assert.Equal(1, Utilities.Outlet_Overlay.Markers.Where(Function(m) CStr(m.Tag).StartsWith("OUTLET|51001|")).Count)
    End Sub

    <Fact>
    Public Sub OutletLayerShowsAndHides()
        Open()
        Assert.True(Utilities.Outlet_Overlay.IsVisibile)
        ' Unchecking and rechecking the box must hide and then show the overlay.
        win.ckbxDisplayOUTL.Checked = False
        Assert.False(Utilities.Outlet_Overlay.IsVisibile)
        win.ckbxDisplayOUTL.Checked = True
        Assert.True(Utilities.Outlet_Overlay.IsVisibile)
    End Sub
End Class

' Starts the main form: on Load it builds the outlet logo image list, checks the license stored in
' the registry, fixes the culture to en-US, reads the single SETTINGS row, fills the combo boxes,
' menus and map overlays, and loads the outlet markers for the first modeled product. The license
' check goes through verify, which may show frmLicense once and then relies on verify2 to re-read
' the registry and set versionUnregister. When that flag ends up true, the form closes before any
' settings are read. Product menu items and the zoom strip buttons feed later handlers that reload
' markers or change the map zoom while keeping the strip's highlight in step.
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.WindowsForms.Tooltips
Imports System.Data
Imports MySql.Data.MySqlClient
Imports System
Imports System.Threading
Imports System.Globalization
Imports System.Collections.Generic
Imports ZedGraph
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.ComponentModel
Imports System.Threading.Thread
Imports System.Timers
Imports System.IO
Imports System.Xml.Serialization
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class frm_DORVANEXMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets versionUnregister from the registry alone, without any dialog. It is true when Username
    ''' or Key is missing or IsGoodKey rejects them, and false only when IsGoodKey accepts them.
    ''' verify calls it after frmLicense closes, so whatever the registry holds at that point
    ''' decides the result.
    ''' </summary>
    Public Sub verify2()
        Dim mylicense As License
        Dim licensekey As String
        Dim licenseuser As String
        ' The key path is HKEY_CURRENT_USER plus ApplicationNameRegistro with spaces turned into
        ' underscores, so a name of "Sales Map" is read from HKEY_CURRENT_USER\Sales_Map. Or
        ' evaluates both lookups, and a missing value under either name counts as unregistered.
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & ApplicationNameRegistro.Replace(" ", "_"), "Username", Nothing) Is Nothing Or My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & ApplicationNameRegistro.Replace(" ", "_"), "Key", Nothing) Is Nothing Then

            versionUnregister = True

        Else

            licenseuser = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & ApplicationNameRegistro.Replace(" ", "_"), "Username", Nothing))
            licensekey = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & ApplicationNameRegistro.Replace(" ", "_"), "Key", Nothing))

            mylicense = New License()

            ' IsGoodKey gets the application name with its spaces intact, unlike the registry
            ' path, together with the stored user, the stored key and two fixed strings.
            If mylicense.IsGoodKey(ApplicationNameRegistro, licenseuser, licensekey, "&&&&&&&&&&&&&&&&", "0123456789ABCDEFGHJKLMNPQRSTUVWXYZ") Then

                versionUnregister = False
            Else
                versionUnregister = True


            End If
        End If

    End Sub
    ''' <summary>
    ''' Interactive form of the check: if the registry values are missing or rejected, it shows
    ''' frmLicense modally and then leaves the final decision to verify2. The dialog is shown at
    ''' most once per call, so a second failure leaves versionUnregister true and Main closes the
    ''' form.
    ''' </summary>
    Public Sub verify()
        Dim mylicense As License
        Dim licensekey As String
        Dim licenseuser As String

        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & ApplicationNameRegistro.Replace(" ", "_"), "Username", Nothing) Is Nothing Or My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & ApplicationNameRegistro.Replace(" ", "_"), "Key", Nothing) Is Nothing Then

            Dim pantalla_login As New frmLicense
            pantalla_login.ShowDialog()
            verify2()

        Else

            licenseuser = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & ApplicationNameRegistro.Replace(" ", "_"), "Username", Nothing))
            licensekey = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & ApplicationNameRegistro.Replace(" ", "_"), "Key", Nothing))

            mylicense = New License()

            If mylicense.IsGoodKey(ApplicationNameRegistro, licenseuser, licensekey, "&&&&&&&&&&&&&&&&", "0123456789ABCDEFGHJKLMNPQRSTUVWXYZ") Then

                versionUnregister = False
            Else

                Dim pantalla_login As New frmLicense
                pantalla_login.ShowDialog()
                verify2()

            End If
        End If

    End Sub
    Public Sub setUserID(ByVal ID As Integer)
        UserId = ID
    End Sub

    ''' <summary>
    ''' Whole startup sequence, run from the Load handler. Order matters: the logo list must exist
    ''' before Load_Dt_OUTL_Markers receives ImageList1, the license check comes before any settings
    ''' are read, and the culture must be en-US before the saved latitude and longitude strings are
    ''' parsed.
    ''' </summary>
    Private Sub Main()

        ' Builds the translation table from the column named by Language, skipping rows whose
        ' entry there is null or empty, and pairs each entry with the upper-cased TEXTO as TEXT.
        tbTranslation = BD.QueryView("Select " & Language & ", upper(TEXTO) as `TEXT` from TRANSLATIONS where " & Language & " is not null and " & Language & " not like '';")

        Try
            ' Collects every brand name used in any of the four P1..P4_BR_NAME columns of OUTL,
            ' one row per distinct name; a logo file is kept only if its name appears here or in
            ' the fixed list below.
            Dim dt As DataTable = BD.queryDataTable("select distinct BR_NAME from (Select distinct P1_BR_NAME as BR_NAME From OUTL union Select distinct P2_BR_NAME as BR_NAME From OUTL union Select distinct P3_BR_NAME as BR_NAME From OUTL union Select distinct P4_BR_NAME as BR_NAME From OUTL) as tab1")

            photoList.TransparentColor = Color.Blue
            photoList.ColorDepth = ColorDepth.Depth32Bit
            photoList.ImageSize = New Size(25, 25)

            Dim addedImages = My.Computer.FileSystem.GetFiles(Logos_Dir, FileIO.SearchOption.SearchTopLevelOnly, "*.png")
            ' The upper bound given is the PNG count, so the array has one more slot than there
            ' are files; slots are filled from 0 in the order logos are kept, and unused ones stay
            ' Nothing.
            PhotoListName = New String(CInt(CStr(addedImages.Count))) {}
            Dim i As Integer = 0
            For Each imagePath In My.Computer.FileSystem.GetFiles(Logos_Dir, FileIO.SearchOption.SearchTopLevelOnly, "*.png")
                Dim dv As DataView = dt.DefaultView.Table.DefaultView
                Dim tmp As String = imagePath.Substring(imagePath.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1).ToString
                ' Drops the last four characters, the ".png" extension, so "North Star.png"
                ' becomes "North Star" for the brand lookup.
                tmp = tmp.Substring(0, tmp.Length - 4)

                ' Single quotes are doubled so that a brand such as O'Hara stays a valid RowFilter
                ' literal.
                dv.RowFilter = "[BR_NAME] = '" & tmp.Replace("'", "''") & "'"

                ' A logo is kept when its name matches a brand in OUTL, the DefaultLogo name
                ' without its extension, or one of the fixed names listed here, which are kept
                ' even when no outlet carries them.
                If dv.Count > 0 Or tmp.ToUpper = "DORVANEX1" Or tmp.ToUpper = DefaultLogo.Replace(".PNG", "").ToUpper Or tmp.ToUpper = "CVS" Or tmp.ToUpper = "SIN MARCA" Or tmp.ToUpper = "BLANCA" Or tmp.ToUpper = "WORLD" Or tmp.ToUpper = "INDEPENDIENTE" Or tmp.ToUpper = "DORVANEX3" Or tmp.ToUpper = "PUMPICON" Or tmp.ToUpper = "CLOSED" Or tmp.ToUpper = "WHITE FLAG" Or tmp.ToUpper = "NOT INCLUDED" Or tmp.ToUpper = "UNDER CONSTRUCTION" Then
                    ' The image key keeps the file name with its extension and original case,
                    ' while PhotoListName stores the same name upper-cased; i advances only for
                    ' kept files, so both stay in the same order.
                    photoList.Images.Add(imagePath.Substring(imagePath.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1).ToString, Image.FromFile(imagePath))
                    PhotoListName(i) = imagePath.Substring(imagePath.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1).ToString.ToUpper
                    Debug.Print(tmp.ToUpper)
                    i = i + 1
                End If
            Next

            ImageList1 = photoList

        Catch ex As Exception
            ' Any failure while loading logos is only reported; startup goes on with whatever
            ' images were added before it.
            MsgBox(ex.Message)
        End Try

        'The survey version doesn't have a login form
        If Not app_for_ZalviRex Then
            verify()
            If versionUnregister Then
                ' Closing here also returns from Main, so no settings, map or markers are set up
                ' for an unregistered copy.
                Me.Close()
                Return
            End If
        End If

        ' Fixed to en-US so that Double.Parse on the saved Last_Lat and Last_Lon strings reads a
        ' dot as the decimal separator, whatever the machine's regional settings.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US")
        My.Application.ChangeCulture("en-US")
        My.Application.ChangeUICulture("en-US")


        Dim DT_Settings As DataTable
        DT_Settings = BD.QueryView("select C.MODEL, C.LANGUAGES ,C.PHOTOS_DIR, C.Market_Name,C.KML_DIR, C.Isochrone, C.MAX_LAT,C.MIN_LAT,C.MAX_LON,C.MIN_LON, C.PRICING_MODULE, INDUSTRY from SETTINGS as C")

        ' Only the first SETTINGS row is read. With no rows the user is warned and every step
        ' below is skipped, leaving the form without map setup.
        If DT_Settings.Rows.Count = 0 Then

            MessageBox.Show("Table Settings is empty.  Program cannot continue...", "--DORVANEX--", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Else

            If Not app_for_ZalviRex Then
                ' Version1 comes from the first column of MKT's first row; the survey version
                ' skips this query.
                Version1 = BD.queryDataTable("Select version From MKT").Rows(0)(0)
            End If
            version_RO_FORM = My.Settings.RO_FORM
            Photos_Dir = CStr(DT_Settings.Rows(0)("PHOTOS_DIR"))
            MODEL = CStr(DT_Settings.Rows(0)("MODEL"))
            Market_Name = CStr(DT_Settings.Rows(0)("Market_Name"))
            KML_DIR = CStr(Utilities.NZ(DT_Settings.Rows(0)("KML_DIR"), ""))
            ' Each map limit passes its current value to NZ as the second argument, used when the
            ' column is null.
            limit_max_lon = CSng(Utilities.NZ(DT_Settings.Rows(0)("MAX_LON"), limit_max_lon))
            limit_min_lon = CSng(Utilities.NZ(DT_Settings.Rows(0)("MIN_LON"), limit_min_lon))
            limit_max_lat = CSng(Utilities.NZ(DT_Settings.Rows(0)("MAX_LAT"), limit_max_lat))
            limit_min_lat = CSng(Utilities.NZ(DT_Settings.Rows(0)("MIN_LAT"), limit_min_lat))

            'modificamos el titulo:
            Me.Text = " DORVANEX NEW ANALYZER " & Market_Name

            ' A PRICING_MODULE for which NZ gives 0 hides the pricing menu; any other value shows
            ' it.
            If Utilities.NZ(DT_Settings.Rows(0)("PRICING_MODULE"), 0) = 0 Then

                tsmPricing.Visible = False

            Else

                tsmPricing.Visible = True

            End If

            Dim DT_TEMP As DataTable

            OUTL_FILTER = ""
            ' Each combo entry is the outlet id, followed by " / " and the name when one exists.
            ' For example, id 17 named North gives "17 / North", and an unnamed id 18 gives "18".
            DT_TEMP = BD.QueryView("select OUTL_ID, cast( concat(OUTL_ID,  if(OUTL_NAME is null, '', concat(' / ' ,OUTL_NAME))) as char) as name from OUTL order by OUTL_ID")

            For i As Integer = 0 To DT_TEMP.Rows.Count - 1
                cboOutlets.Items.Add(DT_TEMP.Rows(i).Item("name"))
            Next
            cboOutlets.SelectedIndex = 0

            If ApplicationEmpresaUser = "DORVANEX" Then
                txbDORVANEX.Visible = True
                TacticsToolStripMenuItem.Visible = True
            Else
                txbDORVANEX.Visible = False
                TacticsToolStripMenuItem.Visible = False
            End If

            With DORVANEXMap
                ' Tiles are cached in a separate folder per market, named by the upper-cased
                ' Market_Name under the configured folder.
                .CacheLocation = My.Settings.SettingPermissFolder & Market_Name.ToUpper & "\"
                .DragButton = Windows.Forms.MouseButtons.Left
                .MinZoom = 2
                .MaxZoom = 22
                ' Zoom and position restore the last session's view; the position is set again
                ' after the controls form is shown.
                .Zoom = My.Settings.Last_Session_Zoom
                .Manager.Mode = GMap.NET.AccessMode.ServerAndCache
                .Position = New GMap.NET.PointLatLng(Double.Parse(My.Settings.Last_Lat), Double.Parse(My.Settings.Last_Lon))
                .MouseWheelZoomType = GMap.NET.MouseWheelZoomType.ViewCenter
                .MapScaleInfoEnabled = False

            End With

            DT_TEMP = BD.QueryView("select REF_PROD, ABREVIACION from PRODS where MODELED = 1 ")
            ' The session starts on the first modeled product, the one the status bar names as active;
            ' the survey version, which offers no choice of product, starts on it too.
            If DT_TEMP.Rows.Count > 0 Then
                Active_Product = DT_TEMP.Rows(0)("REF_PROD")
                Active_Product_Name = DT_TEMP.Rows(0)("ABREVIACION").ToString
            End If
            If app_for_ZalviRex Then
                ' do nothing
            Else

                Dim DT_PRODS As DataRow

                For i As Integer = 0 To DT_TEMP.Rows.Count - 1
                    DT_PRODS = DT_TEMP.Rows(i)
                    ' Each modeled product becomes a drop-down item whose Tag holds REF_PROD;
                    ' Product_handle_Click reads Text and Tag back from the clicked item.
                    TS_LBL_ACTIVEPROD.DropDownItems.Add(DT_PRODS("ABREVIACION"), Nothing, AddressOf Product_handle_Click)

                    TS_LBL_ACTIVEPROD.DropDownItems(i).Tag = DT_PRODS("REF_PROD")

                    If i = 0 Then
                        TS_LBL_ACTIVEPROD.Text = "Active Prod: " & DT_PRODS("ABREVIACION")
                    End If

                Next

            End If

            ckbxDisplayOUTL.Checked = True
            DORVANEXMap.Overlays.Add(Traffic_Overlay)
            DORVANEXMap.Overlays.Add(Demographics_Overlay)
            DORVANEXMap.Overlays.Add(polygons)
            DORVANEXMap.Overlays.Add(KML_Overlay)
            DORVANEXMap.Overlays.Add(objects)
            DORVANEXMap.Overlays.Add(Dist_Overlay)
            TS_Dist_Lbl.Visible = False

            Try

                Dim hostEntry As System.Net.IPHostEntry
                ' The lookup serves only as a connectivity probe and its result is unused; any
                ' failure switches the map from ServerAndCache to CacheOnly.
                hostEntry = System.Net.Dns.GetHostEntry("www.google.com")

            Catch

                DORVANEXMap.Manager.Mode = AccessMode.CacheOnly
                MessageBox.Show("No internet connection avaible, going to CacheOnly mode.", "--DORVANEX--", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Try


            'sends the list of maptypes to the combobox
            With cboMapType

                For i As Integer = 0 To GMap.NET.MapProviders.GMapProviders.List.Count - 1
                    .Items.Add(GMap.NET.MapProviders.GMapProviders.List(i))
                Next
                ' The saved Last_Session_Maptype is a position in GMapProviders.List, so its
                ' meaning depends on that list's order.
                .SelectedIndex = My.Settings.Last_Session_Maptype

            End With

            'updating the combobox  for Image over lay
            With cboLogoAction
                .Items.Add("Trade Area")
                .Items.Add("RO Data")
                .Items.Add("Photo")
                .Items.Add("Delete")
                ' Index 1 is "RO Data", matching the Action_String set just below.
                .SelectedIndex = 1
            End With

            Action_String = "RO Data"
            DORVANEXMap.ShowTileGridLines = False

            ' Markers are loaded for the product picked above, using the logo list built at the
            ' start of Main.
            Utilities.Load_Dt_OUTL_Markers(Active_Product, tbAutoComplete, cboOutlets, ImageList1, "")

            ' These two overlays are added after the markers load and after the six overlays added
            ' earlier, so they come last in the Overlays collection.
            DORVANEXMap.Overlays.Add(Outlet_Overlay)
            DORVANEXMap.Overlays.Add(polyHull_Overlay)


            DORVANEXMap.DisableAltForSelection = False       'permits the selection of markers whithout the necesary use of the alt key
            TS_LBL_ZOOM.Text = "Zoom: " & CStr(DORVANEXMap.Zoom)

            ' The controls form is initialised with this map and shown as a window owned by the
            ' main form.
            myControlsfrm.INI(DORVANEXMap)
            myControlsfrm.Show(Me)
            myControlsfrm.MinimizeBox = True

            With DORVANEXMap
                .Position = New GMap.NET.PointLatLng(Double.Parse(My.Settings.Last_Lat), Double.Parse(My.Settings.Last_Lon))
                .Refresh()
            End With

            ' The survey version hides the traffic, demographics and product controls and shows
            ' the query menu; the full version shows the trade area menu instead.
            If app_for_ZalviRex Then
                tsmtrafico.Visible = False
                traf_show.Visible = False
                tsmTraficoDisplay.Visible = False
                ckbxMoveTraffic.Visible = False
                tchNewTraffic.Visible = False

                ToolStripSeparator5.Visible = False
                ToolStripSeparator6.Visible = False
                tslDemog.Visible = False
                ckbxDemographics.Visible = False
                ckbxMoveDemographic.Visible = False
                tchNewDemographics.Visible = False
                TS_LBL_ACTIVEPROD.Visible = False
                traf_show.Visible = False
                tsmTraficoDisplay.Visible = False

                QueryToolStripMenuItem.Visible = True
            Else
                TradeAreaToolStripMenuItem.Visible = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Handler for the product drop-down items built in Main. The sender's Text is the product
    ''' abbreviation and its Tag is the REF_PROD, which becomes Active_Product before the markers
    ''' are reloaded for it.
    ''' </summary>
    Public Sub Product_handle_Click(sender As Object, e As EventArgs)

        TS_LBL_ACTIVEPROD.Text = "Active Product: " & sender.text
        Active_Product_Name = sender.text
        Active_Product = sender.tag

        Utilities.Load_Dt_OUTL_Markers(Active_Product, tbAutoComplete, cboOutlets, ImageList1, "")
        DORVANEXMap.Refresh()

    End Sub
    ''' <summary>
    ''' Reports memory figures in kilobytes by dividing byte counts by 1024, so a working set of
    ''' 52,428,800 bytes shows as 51200 K. GetTotalMemory(True) forces a collection before it reads
    ''' the managed heap size.
    ''' </summary>
    Public Sub callMemoryTest() Handles tsmcallMemoryTest.Click

        Dim Proc As Process

        Proc = Diagnostics.Process.GetCurrentProcess
        MessageBox.Show("Mem Usage (Working Set): " & (Proc.WorkingSet / 1024).ToString() _
                 & " K" & vbCrLf & "VM Size (Private Bytes): " _
                 & (Proc.PagedMemorySize / 1024).ToString() & " K" & vbCrLf & "GC TotalMemory: " & GC.GetTotalMemory(True).ToString _
                 & " bytes", "Current Memory Usage")

    End Sub

    ''' <summary>
    ''' Startup runs from the Load event.
    ''' </summary>
    Private Sub DORVANEX_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Main()
    End Sub

    ''' <summary>
    ''' Colours the strip button for one zoom level. Levels 1 to 21 each have a button; any other
    ''' value, such as 22, which MaxZoom allows, changes nothing.
    ''' </summary>
    Public Sub changeColorTsZoom(ByVal zoom As Integer, ByVal color As Color)
        Select Case zoom
            Case 1 : tsZoom1.BackColor = color
            Case 2 : tsZoom2.BackColor = color
            Case 3 : tsZoom3.BackColor = color
            Case 4 : tsZoom4.BackColor = color
            Case 5 : tsZoom5.BackColor = color
            Case 6 : tsZoom6.BackColor = color
            Case 7 : tsZoom7.BackColor = color
            Case 8 : tsZoom8.BackColor = color
            Case 9 : tsZoom9.BackColor = color
            Case 10 : tsZoom10.BackColor = color
            Case 11 : tsZoom11.BackColor = color
            Case 12 : tsZoom12.BackColor = color
            Case 13 : tsZoom13.BackColor = color
            Case 14 : tsZoom14.BackColor = color
            Case 15 : tsZoom15.BackColor = color
            Case 16 : tsZoom16.BackColor = color
            Case 17 : tsZoom17.BackColor = color
            Case 18 : tsZoom18.BackColor = color
            Case 19 : tsZoom19.BackColor = color
            Case 20 : tsZoom20.BackColor = color
            Case 21 : tsZoom21.BackColor = color
        End Select
    End Sub

    ''' <summary>
    ''' Opens the routing form bound to this map and this main form, as an owned window.
    ''' </summary>
    Private Sub RoutingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RoutingToolStripMenuItem.Click
        Dim frm As New frm_Routing
        frm.INI(DORVANEXMap, Me)
        frm.Show(Me)

    End Sub

    ''' <summary>
    ''' One handler for all zoom buttons: it resets the colour of the button for the current zoom,
    ''' changes the zoom, then highlights the button for the new level.
    ''' </summary>
    Private Sub TS_ZoomContol_ItemClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    tsZoom1.Click, tsZoom2.Click, tsZoom3.Click, tsZoom4.Click, tsZoom5.Click, tsZoom6.Click, tsZoom7.Click, _
    tsZoom8.Click, tsZoom9.Click, tsZoom10.Click, tsZoom11.Click, tsZoom12.Click, tsZoom13.Click, tsZoom14.Click, _
    tsZoom15.Click, tsZoom16.Click, tsZoom17.Click, tsZoom18.Click, tsZoom19.Click, tsZoom20.Click, tsZoom21.Click, _
    tsZoomMas.Click, tsZoomMenos.Click

        'changing back the color on the last selected item
        changeColorTsZoom(DORVANEXMap.Zoom, Color.RoyalBlue)

        ' ToString on a strip item gives its text, so "+" and "-" step by one level, and a
        ' numbered button sets its level directly; for example, "14" through Val gives 14.
        If sender.ToString = "+" Then
            DORVANEXMap.Zoom = DORVANEXMap.Zoom + 1
        ElseIf sender.ToString = "-" Then
            DORVANEXMap.Zoom = DORVANEXMap.Zoom - 1
        Else
            DORVANEXMap.Zoom = Val(sender.ToString)
        End If
        ' The label shows the zoom the map holds after the change, which is also the level
        ' highlighted next.
        TS_LBL_ZOOM.Text = "Zoom: " & CStr(DORVANEXMap.Zoom)

        'changing the color of the selected item  
        changeColorTsZoom(DORVANEXMap.Zoom, Color.LightSteelBlue)

    End Sub

End Class

Imports GMap.NET
Imports GMap.NET.WindowsForms

''' <summary>
''' The program's shared state and helpers: the current market and user, the map layers, the logo list,
''' and the routines the windows call as Utilities.X or unqualified.
''' </summary>
Public Module Utilities

    ' Market and user
    Public Language As String = "English"
    Public Market_Name As String = ""
    Public Country_name As String = ""
    Public Photos_Dir As String = ""
    Public Logos_Dir As String = "Images" & IO.Path.DirectorySeparatorChar
    Public KML_DIR As String = ""
    Public OUTL_FILTER As String = ""
    Public DefaultLogo As String = "DEFAULT.PNG"
    Public Action_String As String = ""
    Public Active_Product As Integer
    Public Active_Product_Name As String = ""
    Public version_RO_FORM As Integer
    Public ApplicationNameRegistro As String = "DORVANEX NEW ANALYZER"
    Public ApplicationUsernAME As String = ""
    Public ApplicationEmpresaUser As String = ""
    Public ApplicationUserID As Integer
    Public app_for_ZalviRex As Boolean = False
    Public New_OUTL_ID As Integer
    Public gTacticCheckNodeWhere As String = ""
    Public AREA_ID As Integer
    Public New_EDS As Boolean
    Public fX_coord As Double
    Public fY_coord As Double
    Public limit_max_lon, limit_min_lon, limit_max_lat, limit_min_lat As Single

    ' Map modes
    Public isMoveOutl, isMoveTraff, isMoveDemo As Boolean
    Public isCreateNewOutlet, isCreateNewDemographic, isCreateNewTraffic As Boolean
    Public Draw_Poly_Flag, Draw_Circle_Flag As Boolean

    ' Map layers
    Public Outlet_Overlay As New GMapOverlay("Outlet_Overlay")
    Public Traffic_Overlay As New GMapOverlay("Traffic_Overlay")
    Public Demographics_Overlay As New GMapOverlay("Demographics_Overlay")
    Public polygons As New GMapOverlay("polygons")
    Public KML_Overlay As New GMapOverlay("KML_Overlay")
    Public objects As New GMapOverlay("objects")
    Public objectsMark As New GMapOverlay("objectsMark")
    Public Dist_Overlay As New GMapOverlay("Dist_Overlay")
    Public polyHull_Overlay As New GMapOverlay("polyHull_Overlay")
    Public Circle_Overlay As New GMapOverlay("Circle_Overlay")
    Public polygon As GMapPolygon

    ' Logos, outlets, translations
    Public photoList As New ImageList
    Public PhotoListName As String()
    Public dt_OUTL As DataTable
    Public tbTranslation As DataTable

    ''' <summary>The model and market version are QuabeRo's own values, read and set here under these names.</summary>
    Public Property MODEL As String
        Get
            Return QuabeRo.Utilitarios.Model
        End Get
        Set(value As String)
            QuabeRo.Utilitarios.Model = value
        End Set
    End Property

    Public Property Version1 As Integer
        Get
            Return QuabeRo.Utilitarios.Version1
        End Get
        Set(value As Integer)
            QuabeRo.Utilitarios.Version1 = value
        End Set
    End Property

    Public Function NZ(ByVal S, ByVal Def)
        Return QuabeRo.Nulls.NZ(S, Def)
    End Function

    Public Function Isnothing(ByVal S, ByVal Def)
        Return QuabeRo.QCONTROL_JP.Isnothing(S, Def)
    End Function

    ''' <summary>The one-argument form stays VB's own test, which the name above would otherwise hide.</summary>
    Public Function Isnothing(ByVal Expression As Object) As Boolean
        Return Information.IsNothing(Expression)
    End Function

    ''' <summary>The text in the current Language from TRANSLATIONS (loaded by the main window), or the text itself.</summary>
    Public Function Translated_Str(ByVal Text As String) As String
        If tbTranslation Is Nothing OrElse Text Is Nothing OrElse Not tbTranslation.Columns.Contains(Language) Then Return Text
        For Each r As DataRow In tbTranslation.Rows
            If CStr(NZ(r("TEXT"), "")) = Text.Trim.ToUpper Then Return CStr(NZ(r(Language), Text))
        Next
        Return Text
    End Function

    ''' <summary>Binds a two-column table (value, display) to the combo as ID/Display; FirstEmpty puts ID 0 first, labelled Text.</summary>
    Public Sub FillComboBox(ByVal Combo As ComboBox, ByVal tb As DataTable, Optional ByVal FirstEmpty As Boolean = False, Optional ByVal Text As String = "")
        Dim CurrentDT As New DataTable
        CurrentDT.Columns.Add("ID", GetType(String))
        CurrentDT.Columns.Add("Display", GetType(String))
        If FirstEmpty Then CurrentDT.Rows.Add("0", Text)
        Try
            For Each r As DataRow In tb.Rows
                CurrentDT.Rows.Add(NZ(r(0), ""), NZ(r(1), ""))
            Next
            Combo.DataSource = CurrentDT
            Combo.ValueMember = "ID"
            Combo.DisplayMember = "Display"
        Catch ex As Exception
            MsgBox("Failure to insert ComboBox")
        End Try
    End Sub

    ''' <summary>Date and time as MySQL reads them, e.g. 2024-03-05 14:07:09.</summary>
    Public Function AssembleDateTime(ByVal fecha As Date) As String
        Return fecha.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Loads the outlets into dt_OUTL, the auto-complete table, the outlets combo and Outlet_Overlay
    ''' (one brand-logo marker each, tagged OUTLET|id|index); the brand is that of the active product (P1..P4).</summary>
    Public Sub Load_Dt_OUTL_Markers(ByVal Product As Object, ByVal tbAutoComplete As DataTable, ByVal cboOutlets As ToolStripComboBox, ByVal IL As ImageList, ByVal Filter As String)
        Show_Outlets(BD.QueryView("select outl_id, " & Brand_Column(Product) & " as p1_br_name, laty_num, lonx_num, outl_name from OUTL " & Filter & " order by outl_id"), tbAutoComplete, cboOutlets, IL)
    End Sub

    ''' <summary>As Load_Dt_OUTL_Markers, for the outlets of one tactic (OUTL_TAC).</summary>
    Public Sub Visualize_Markers(ByVal Product As Object, ByVal tbAutoComplete As DataTable, ByVal cboOutlets As ToolStripComboBox, ByVal IL As ImageList, ByVal Filter As String, ByVal Tactic_ID As Integer)
        Dim tb As DataTable = BD.QueryView("select outl_id, " & Brand_Column(Product) & " as p1_br_name, laty_num, lonx_num, outl_name, tactic_id from OUTL_TAC " & Filter & " order by outl_id")
        Dim tac As DataTable = tb.Clone
        For Each r In tb.Select("tactic_id = " & Tactic_ID)
            tac.ImportRow(r)
        Next
        Show_Outlets(tac, tbAutoComplete, cboOutlets, IL)
    End Sub

    Private Function Brand_Column(ByVal Product As Object) As String
        Dim n As Integer = CInt(Val(NZ(Product, 1)))
        If n < 1 Or n > 4 Then n = 1
        Return "P" & n & "_BR_NAME"
    End Function

    Private Sub Show_Outlets(ByVal tb As DataTable, ByVal tbAutoComplete As DataTable, ByVal cboOutlets As ToolStripComboBox, ByVal IL As ImageList)
        dt_OUTL = tb
        If tbAutoComplete.Columns.Count = 0 Then
            tbAutoComplete.Columns.Add("NAME", GetType(String))
            tbAutoComplete.Columns.Add("BRAND", GetType(String))
        End If
        tbAutoComplete.Rows.Clear()
        cboOutlets.Items.Clear()
        Outlet_Overlay.Markers.Clear()
        For Each r As DataRow In tb.Rows
            Dim name As String = r("outl_id") & " / " & NZ(r("outl_name"), "")
            Dim brand As String = CStr(NZ(r("p1_br_name"), ""))
            tbAutoComplete.Rows.Add(name, brand)
            cboOutlets.Items.Add(name)
            Dim k As Integer = IL.Images.IndexOfKey(brand & ".png")
            If k < 0 Then k = IL.Images.IndexOfKey(DefaultLogo)
            Dim logo As Bitmap = If(k < 0, New Bitmap(16, 16), New Bitmap(IL.Images(k)))
            Dim m As New MYBCG.NET.GMapMarkerImage(New PointLatLng(NZ(r("laty_num"), 0), NZ(r("lonx_num"), 0)), logo)
            Outlet_Overlay.Markers.Add(m)
            m.Tag = "OUTLET|" & r("outl_id") & "|" & (Outlet_Overlay.Markers.Count - 1)
            m.ToolTipMode = MarkerTooltipMode.OnMouseOver
            m.ToolTipText = NZ(r("outl_name"), "") & vbNewLine & r("outl_id")
            m.Size = New Size(20, 20)
        Next
    End Sub

    ''' <summary>Fills Traffic_Overlay from FLUJOS, one marker per count tagged TRAFFIC|ID|index.</summary>
    Public Sub Load_or_Display_Traffic()
        Load_Points(Traffic_Overlay, BD.QueryView("select ID, LatiY, LongX from FLUJOS"), "TrafficSmall.png", "TRAFFIC", "ID: ")
    End Sub

    ''' <summary>Fills Demographics_Overlay from D, one marker per point tagged DEMOGRAPHICS|DMD_ID|index.</summary>
    Public Sub Load_or_Display_Demographic()
        Load_Points(Demographics_Overlay, BD.QueryView("select DMD_ID, LATY_NUM, LONX_NUM from D"), "pop.png", "DEMOGRAPHICS", "Dmd ID: ")
    End Sub

    Private Sub Load_Points(ByVal layer As GMapOverlay, ByVal tb As DataTable, ByVal image As String, ByVal kind As String, ByVal tip As String)
        layer.Markers.Clear()
        Dim logo As Bitmap = TryCast(Drawing.Image.FromFile(Logos_Dir & image), Bitmap)
        For Each r As DataRow In tb.Rows
            Dim m As New MYBCG.NET.GMapMarkerImage(New PointLatLng(NZ(r(1), 0), NZ(r(2), 0)), logo)
            layer.Markers.Add(m)
            m.Tag = kind & "|" & r(0) & "|" & (layer.Markers.Count - 1)
            m.ToolTipMode = MarkerTooltipMode.OnMouseOver
            m.ToolTipText = tip & r(0)
            m.Size = New Size(18, 18)
        Next
        layer.IsVisibile = True
    End Sub

    ''' <summary>Writes the length of the path through the Dist_Overlay points into the label text.</summary>
    Public Sub Recalc_Dist1(ByRef Label As String, ByVal map As GMapControl)
        Dim route As New MapRoute(Dist_Overlay.Markers.Select(Function(m) m.Position), "Distance")
        Label = "Distance: " & Math.Round(route.Distance, 3) & " km"
    End Sub

    ''' <summary>Points of a circle of the given radius in kilometres around the centre.</summary>
    Public Function DrawCircleSCB(ByVal center As PointLatLng, ByVal radius As Integer) As List(Of PointLatLng)
        Dim pts As New List(Of PointLatLng)
        Dim dLat As Double = radius / 111.32
        Dim dLng As Double = dLat / Math.Cos(center.Lat * Math.PI / 180)
        For i = 0 To 36
            Dim a As Double = i * Math.PI / 18
            pts.Add(New PointLatLng(center.Lat + dLat * Math.Sin(a), center.Lng + dLng * Math.Cos(a)))
        Next
        Return pts
    End Function

    Public Function CalculateMiddlePoint(ByVal points As List(Of PointLatLng)) As PointLatLng
        Return New PointLatLng(points.Average(Function(p) p.Lat), points.Average(Function(p) p.Lng))
    End Function

    ''' <summary>Index in photoList of the image named key (with or without .png); Def when there is none.</summary>
    Public Function Key_Num(ByVal key As Object, Optional ByVal Def As Integer = 0) As Integer
        Dim k As Integer = photoList.Images.IndexOfKey(CStr(NZ(key, "")))
        If k < 0 Then k = photoList.Images.IndexOfKey(NZ(key, "") & ".png")
        Return If(k < 0, Def, k)
    End Function

    Public Sub DORVANEX_background(ByVal f As Form, ByVal file As String)
        If IO.File.Exists(file) Then f.BackgroundImage = Drawing.Image.FromFile(file)
    End Sub

    ''' <summary>True when a file can be written into the folder.</summary>
    Public Function Do_U_Have_permission(ByVal folder As String) As Boolean
        Try
            Dim f As String = IO.Path.Combine(folder, "~perm" & Guid.NewGuid.ToString("N") & ".tmp")
            IO.File.WriteAllText(f, "")
            IO.File.Delete(f)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>True when the photo exists: a file, or a web address that answers.</summary>
    Public Function ExistWebPic(ByVal path As String) As Boolean
        If Not path.StartsWith("http", StringComparison.OrdinalIgnoreCase) Then Return IO.File.Exists(path)
        Try
            Dim req = Net.WebRequest.Create(path)
            req.Method = "HEAD"
            req.GetResponse().Close()
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Web items: checks that the first photo (&lt;OUTL_ID&gt;A.JPG under Photos_Dir) of every outlet exists;
    ''' the outlets without one go to &lt;SettingPermissFolder&gt;Missing_Web_Items.csv.
    ''' </summary>
    Public Sub Check_Web_Items(bar As ToolStripProgressBar)
        Dim tb As DataTable = BD.QueryView("select OUTL_ID, OUTL_NAME from OUTL order by OUTL_ID")
        bar.Visible = True
        bar.Minimum = 0
        bar.Maximum = Math.Max(tb.Rows.Count, 1)
        Dim missing As Integer = 0
        Using sw As New IO.StreamWriter(My.Settings.SettingPermissFolder & "Missing_Web_Items.csv", False)
            sw.WriteLine("OUTL_ID,OUTL_NAME,MISSING")
            For i As Integer = 0 To tb.Rows.Count - 1
                Dim id As String = tb.Rows(i)("OUTL_ID").ToString
                If Not ExistWebPic(Photos_Dir & id & "A.JPG") And Not ExistWebPic(Photos_Dir & id & "A.jpg") Then
                    sw.WriteLine(id & "," & NZ(tb.Rows(i)("OUTL_NAME"), "").ToString.Replace(",", " ") & "," & id & "A.JPG")
                    missing += 1
                End If
                bar.Value = i + 1
                Application.DoEvents()
            Next
        End Using
        bar.Visible = False
        MsgBox(missing & " of " & tb.Rows.Count & " outlets have no photo: " & My.Settings.SettingPermissFolder & "Missing_Web_Items.csv")
    End Sub

    ''' <summary>A small square of colour c at p, labelled by its tool tip, in the layer "objects".</summary>
    Public Sub Show_square_in_map(p As GMap.NET.PointLatLng, label As String, c As Color)
        Dim bmp As New Bitmap(10, 10)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(c)
        End Using
        Dim m As New MYBCG.NET.GMapMarkerImage(p, bmp)
        m.Tag = "SQUARE|" & label
        m.ToolTipText = label
        m.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.OnMouseOver
        m.Size = New Size(10, 10)
        objects.Markers.Add(m)
    End Sub

    Public Function IsPointInPolygon(polygon As List(Of GMap.NET.PointLatLng), p As GMap.NET.PointLatLng) As Boolean
        Return New GMap.NET.WindowsForms.GMapPolygon(polygon, "test").IsInside(p)
    End Function

    ''' <summary>A new vertex of the polygon being drawn (layer polygons, tag "POLYGON_VERTICE|i").</summary>
    Public Sub AddPoint_for_Polygon(p As GMap.NET.PointLatLng)
        Dim bmp As New Bitmap(8, 8)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.Red)
        End Using
        Dim m As New MYBCG.NET.GMapMarkerImage(p, bmp)
        m.Tag = "POLYGON_VERTICE|" & polygons.Markers.Count
        m.Size = New Size(6, 6)
        polygons.Markers.Add(m)
    End Sub

    ''' <summary>Rebuilds the polygon being drawn from its vertex markers.</summary>
    Public Sub RegeneratePolygon(map As GMap.NET.WindowsForms.GMapControl)
        polygons.Polygons.Clear()
        polygon = New GMap.NET.WindowsForms.GMapPolygon(polygons.Markers.Select(Function(m) m.Position).ToList(), "polygon")
        polygons.Polygons.Add(polygon)
        map.Refresh()
    End Sub
End Module

' Menu handlers on the main map form export stores to KML and Excel, run per-store quality checks,
' rebuild area membership, toggle traffic tooltips and geocode stores that have no position. Data
' flows from the OUTL table through BD queries into either a file under
' My.Settings.SettingPermissFolder or back into the database. The error check relies on MODEL to
' choose both the query and the check routine. Each check routine fills shared error arrays that
' are read right after the call.
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.ToolTips

Partial Public Class frm_DORVANEXMain
    Inherits System.Windows.Forms.Form


    ' ************************************************************KML

    Private Sub CreateCustomKMLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateCustomKMLToolStripMenuItem.Click

        'polygon styles  <color>ff00ffff</color>   : bgr

        Dim k As New IO.FileStream(My.Settings.SettingPermissFolder & "GM_OUTL.kml", IO.FileMode.Create, IO.FileAccess.Write)
        ' The writer encodes as UTF-8, matching the encoding declared in the XML header.
        ' FileMode.Create above overwrites any earlier GM_OUTL.kml.
        Dim s As New IO.StreamWriter(k, System.Text.Encoding.UTF8)
        Dim sLine As String
        ' The header defines four styles, but placemarks below reference only My_Style. The Folder
        ' element is left open here and closed after the loop.
        sLine = "<?xml version=""1.0"" encoding=""utf-8"" standalone=""yes""?>" & _
                "		<kml xmlns=""http://earth.google.com/kml/2.0"">	" & vbCr & _
                "	<Document>	" & vbCr & _
                "	<name>Mapinfo Import</name>	" & vbCr & _
                "	<Style id=""My_Style"">	" & vbCr & _
                "	 <IconStyle> <Icon> <href>ball.png</href> </Icon></IconStyle>	" & vbCr & _
                "	</Style> 	" & vbCr & _
                "	  <Style id=""polystyle"">	" & vbCr & _
                "	    <LineStyle>	" & vbCr & _
                "	      <color>ff7faaff</color>	" & vbCr & _
                "	    </LineStyle>	" & vbCr & _
                "	    <PolyStyle>	" & vbCr & _
                "	      <fill>0</fill>	" & vbCr & _
                "	    </PolyStyle>	" & vbCr & _
                "	  </Style>	" & vbCr & _
                "	  <Style id=""textstyle"">	" & vbCr & _
                "	      <IconStyle>	" & vbCr & _
                "	        <Icon></Icon>	" & vbCr & _
                "	      </IconStyle>	" & vbCr & _
                "	      <LabelStyle>	" & vbCr & _
                "	        <color>ff0000ff</color>	" & vbCr & _
                "	      </LabelStyle>	" & vbCr & _
                "	  </Style>	" & vbCr & _
                "	  <Style id=""pointstyle"">	" & vbCr & _
                "	      <LabelStyle>	" & vbCr & _
                "	        <color>ff00ff00</color>	" & vbCr & _
                "	      </LabelStyle>	" & vbCr & _
                "	  </Style>	" & vbCr & _
                "	<Folder>	" & vbCr & _
                "	<name>Layer STORES</name>	"
        s.WriteLine(sLine)
        ' The column names selected here must match the names read inside the loop.
        Dim dt As DataTable = BD.QueryView("select OUTL_ID,DMD_TXT,lonx_num,laty_num  from OUTL;")

        For Each r In dt.Rows

            ' Each store becomes one Placemark. The name is wrapped in CDATA, so characters such
            ' as & in DMD_TXT do not break the XML. KML coordinates run longitude, latitude,
            ' altitude, so lon 2.17 and lat 41.38 give "2.17,41.38,0".
            sLine = "	<Placemark>	" & vbCr & _
                    "	  <name>	" & vbCr & _
                    "	    <![CDATA[Store " & r.Item("OUTL_ID") & "/" & r.Item("DMD_TXT") & "&#10;" & "]]>	" & vbCr & _
                    "	  </name>	" & vbCr & _
                    "	  <LookAt>	" & vbCr & _
                    "	    <longitude>" & vbCr & r.Item("lonx_num") & vbCr & _
                    "</longitude>	" & vbCr & _
                    "	    <latitude>" & vbCr & r.Item("laty_num") & vbCr & _
                    "</latitude>	" & vbCr & _
                    "	    <range>1000</range>	" & vbCr & _
                    "	    <tilt>0</tilt>	" & vbCr & _
                    "	    <heading>0</heading>	" & vbCr & _
                    "	  </LookAt>	" & vbCr & _
                    "	<styleUrl> #My_Style</styleUrl> 	" & vbCr & _
                    "	  <Point>	" & vbCr & _
                    "	    <coordinates>" & r.Item("lonx_num") & "," & r.Item("laty_num") & ",0</coordinates>	" & vbCr & _
                    "	  </Point>	" & vbCr & _
                    "	</Placemark>	"
            s.WriteLine(sLine)


        Next

        ' Closes the Folder, Document and kml elements opened in the header, so this write must
        ' come after the loop.
        sLine = "	</Folder>	" & vbCr & _
                    "	</Document>	" & vbCr & _
                    "	</kml>	"
        s.WriteLine(sLine)
        ' Closing flushes the writer's buffer to the file; without it the tail of the KML can be
        ' lost.
        s.Close()
        MsgBox("finished")

    End Sub

    ' *************************************************************** Query Generator

    Private Sub GeneratorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GeneratorToolStripMenuItem.Click
        ' The generator is shown with this form as owner and only then given the map control
        ' through INI.
        Dim f As New frmQueryGenerator
        f.Show(Me)
        f.INI(DORVANEXMap)
    End Sub

    ' ************************************************************* Check Market Errors

    Private Sub CheckMarketErrorsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckMarketErrorsToolStripMenuItem.Click
        Dim r As DataRow
        Dim dt As New DataTable
        Dim k As IO.FileStream
        'JPCST

        If MODEL = "JPCST" Then
            ' Only the JPCST query adds LK_TYPE_STORE, which the JPCST branch writes to each error
            ' line. Every other MODEL uses the plain query. The loop then handles only LAGAS and
            ' JPCST, so any other model produces a file with just the heading line.
            dt = BD.queryDataTable("Select OUTL.*, LK.Code_name as LK_TYPE_STORE From OUTL left join LK on(LK.BASE_CODE=Type_Business_LK and LK.LK_GRP_NAME = 'TYPE_STORE')")
        Else
            'LAGAS
            dt = BD.queryDataTable("Select OUTL.* From OUTL")
        End If
        k = New IO.FileStream(My.Settings.SettingPermissFolder & "Quality_Control_Run.CSV", IO.FileMode.Create, IO.FileAccess.Write)
        Dim s As New IO.StreamWriter(k, System.Text.Encoding.ASCII)
        ' Rows(0) requires a PRODS row for each of these Ref_Prod values. The counts reach the
        ' LAGAS checks only as non-zero flags.
        Dim numHomesGas As Integer = CType(BD.QueryView("select MODELED from PRODS where Ref_Prod = 4 ").Rows(0).Item(0), Integer)
        Dim numHomesEE As Integer = CType(BD.QueryView("select MODELED from PRODS where Ref_Prod = 3 ").Rows(0).Item(0), Integer)

        s.WriteLine("Error Messages for " & Market_Name)

        For row = 0 To dt.Rows.Count - 1
            r = dt.Rows(row)

            'Lagas
            If MODEL = "LAGAS" Then

                ' Only rows whose Type_Of_Operation, read through NZ with fallback 6, is below 5
                ' are checked.
                If NZ(r("Type_Of_Operation"), 6) < 5 Then
                    ' The loop below reads Errorlist_Lat up to Error_Index_Lat straight after this
                    ' call, so it reports this row's results.
                    LogicChecks_LatOld(r, numHomesGas <> 0, numHomesEE <> 0)

                    For Error_Row = 0 To Error_Index_Lat - 1
                        ' Row 12 with OUTL_ID 345 writes "12- 345: " followed by error columns 1
                        ' and 2 joined by "| ". These lines are not comma-separated, unlike the
                        ' JPCST lines.
                        s.WriteLine(row & "- " & r("OUTL_ID") & ": " & Errorlist_Lat(Error_Row, 1) & "| " & Errorlist_Lat(Error_Row, 2))
                    Next

                End If

            ElseIf MODEL = "JPCST" Then

                ' A store is checked only when P1_Vol is positive, Type_Of_Operation is not 6 and
                ' Type_Business_LK is neither 2 nor 3.
                If r("P1_Vol") > 0 And r("Type_Of_Operation") <> 6 And r("Type_Business_LK") <> 2 And r("Type_Business_LK") <> 3 Then
                    QCONTROL_JP.LogicChecks_JapanOld(r)

                    For Error_Row = 0 To QCONTROL_JP.Error_Index_JP - 1
                        ' The line is comma-separated: row index, OUTL_ID, store type, OUTL_ID
                        ' again, then error columns 1 and 2.
                        s.WriteLine(row & "," & r("OUTL_ID") & "," & r("LK_TYPE_STORE") & "," & r("OUTL_ID") & "," & QCONTROL_JP.Errorlist_JP(Error_Row, 1) & "," & QCONTROL_JP.Errorlist_JP(Error_Row, 2))
                    Next

                End If

            End If
        Next


        s.Close()
        MsgBox("Error cheched has finished.")
    End Sub

    ' ***************************************************************** Toolstrip display markers

    Private Sub tsmTraficoDisplay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTraficoDisplay.CheckedChanged
        ' The first marker's current mode decides the direction, and every marker is then set to
        ' the opposite mode. Markers(0) needs at least one marker in the overlay.
        If Traffic_Overlay.Markers(0).ToolTipMode = MarkerTooltipMode.Always Then
            For i = 0 To Traffic_Overlay.Markers.Count - 1
                Traffic_Overlay.Markers(i).ToolTipMode = MarkerTooltipMode.OnMouseOver
            Next
        Else
            For i = 0 To Traffic_Overlay.Markers.Count - 1

                Traffic_Overlay.Markers(i).ToolTipMode = MarkerTooltipMode.Always
            Next
        End If
        ' The map is redrawn so the changed tooltip modes appear at once.
        DORVANEXMap.Refresh()

    End Sub


    ' ******************************** Auxiliar functions ---


    Private Sub InsertIntoAreasDFromPolygonToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertIntoAreasDFromPolygonToolStripMenuItem.Click

        ' Only the area with id 14 is selected, so only its membership is rebuilt.
        Dim dtPoly As DataTable = BD.QueryView("select area_id from AREAS where area_id=14")
        Dim dt As DataTable = BD.QueryView("select DMD_ID,LATY_NUM, LONX_NUM from D")

        For i = 0 To dtPoly.Rows.Count - 1
            Dim AreaID As Integer = dtPoly.Rows(i)(0)
            ' Existing rows for the area are deleted first, so the rebuild replaces the membership
            ' rather than adding to it.
            BD.QueryDelete("Delete From AREAS_D where Area_ID=" & AreaID)
            'delete AREAS_D
            Dim points As New List(Of PointLatLng)
            Dim dtPolyLatLong As DataTable

            Dim queryareas As String = "Select Lat, Lon from  AREAS_COORDINATES where AREA_ID=" & AreaID & ";"
            dtPolyLatLong = BD.queryDataTable(queryareas)
            For j = 0 To dtPolyLatLong.Rows.Count - 1
                ' Polygon vertices are taken in row order, with the Lat column first and the Lon
                ' column second.
                points.Add(New PointLatLng(Double.Parse(dtPolyLatLong.Rows(j)(0).ToString()), Double.Parse(dtPolyLatLong.Rows(j)(1).ToString())))
            Next

            For row = 0 To dt.Rows.Count - 1
                ' PointLatLng takes latitude first, so LATY_NUM comes before LONX_NUM.
                Dim objectPoint As PointLatLng = New PointLatLng(dt.Rows(row).Item("LATY_NUM"), dt.Rows(row).Item("LONX_NUM"))
                If IsPointInPolygon(points, objectPoint) Then
                    ' REPLACE is used so that a row clashing on a key is overwritten rather than
                    ' rejected.
                    BD.QueryInsert("replace INTO AREAS_D(dmd_id, AREA_ID) VALUES (" & dt.Rows(row).Item("dmd_id") & "," & AreaID & ")")
                End If
            Next
        Next

        MsgBox("finish")
    End Sub

    Private Sub ExportDataToExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportDataToExcelToolStripMenuItem.Click
        Dim query As String
        query = "select * from OUTL"
        Dim ds As DataSet = BD.QueryViewDataSet(query)


        ' The file name joins the market name and today's date as yyyy-MM-dd. It is built again
        ' for the message below.
        FastExportingMethod.ExportToExcel(ds, My.Settings.SettingPermissFolder & "Data_" & Market_Name & "_" & DateTime.Now.ToString("yyyy-MM-dd") & ".xls")
        MsgBox("Finished - " & My.Settings.SettingPermissFolder & "Data_" & Market_Name & "_" & DateTime.Now.ToString("yyyy-MM-dd") & ".xls")
    End Sub

    Private Sub ImageOverlayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageOverlayToolStripMenuItem.Click
        Dim pic As New frmPICTURElayers
        ' Here the map is passed with ini_ before the form is shown, which is the reverse of the
        ' query generator's order.
        pic.ini_(DORVANEXMap)
        pic.Show()
    End Sub

    Private Sub SearchLatLatFromAddressToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchLatLatFromAddressToolStripMenuItem.Click
        Dim dt As DataTable
        ' The query picks stores with laty_num 0 and ADDRESS 0. Its second column joins
        ' NEW_ADDRESS_3 and NEW_ADDRESS_2 with a comma to form the geocoding text.
        dt = BD.QueryView("select outl_id, concat( NEW_ADDRESS_3 , ',', NEW_ADDRESS_2) from OUTL where laty_num =0 and ADDRESS=0  order by outl_id")
        For row = 0 To dt.Rows.Count - 1
            ' The title bar shows progress, for example "3 of 40".
            Me.Text = row & " of " & dt.Rows.Count

            ' The status starts at -1 before GetPoint receives it, and the success test below
            ' reads it after the call.
            Dim status As GeoCoderStatusCode = CType(-1, GeoCoderStatusCode)
            Dim pointrsult As PointLatLng? = GMapProviders.GoogleMap.GetPoint(dt.Rows(row)(1), status)
            ' The row is updated only when a point came back and the status is G_GEO_SUCCESS;
            ' otherwise the row is left unchanged.
            If (pointrsult IsNot Nothing) AndAlso status = GeoCoderStatusCode.G_GEO_SUCCESS Then
                ' InvariantCulture keeps the decimal separator a dot whatever the locale, so 41.38
                ' is written as 41.38 and not 41,38. Once laty_num is non-zero, the row no longer
                ' matches the selection above on a later run.
                BD.QueryUpdate("update OUTL set posicion2015=2, laty_num =" & pointrsult.Value.Lat.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", lonx_num=" & pointrsult.Value.Lng.ToString(System.Globalization.CultureInfo.InvariantCulture) & " where outl_id=" & dt.Rows(row).Item(0))

            End If
        Next

    End Sub

End Class

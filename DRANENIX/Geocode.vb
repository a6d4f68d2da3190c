Imports GMap.NET.MapProviders
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports System.Net

''' <summary>
''' Geocodes stored addresses or place names with GMap.NET providers and direct web requests, writes
''' the coordinates back to database tables through BD, and reports the outcome in message boxes.
''' </summary>
Module Geocode
    Public Sub Geo_It()
        Dim status As GeoCoderStatusCode

        ' Only rows below the id limit, in the one department, that still have no latitude are
        ' selected, so rows already geocoded are skipped on a rerun.
        Dim sql As String = "select OUTL_ID,OUTL_NAME,DEPARTAMENTO,MUNICIPIO,address,comments from OUTL where outl_id< 100000 and laty_num is null and departamento like 'AGUASCALIENTES' order by outl_id"


        Dim R_Table As DataTable = BD.QueryView(sql)
        For i As Integer = 0 To R_Table.Rows.Count - 1
            ' Each row starts from a status that is not G_GEO_SUCCESS, so the check below passes
            ' only when this row's lookup reports success.
            status = CType(-1, GeoCoderStatusCode)
            Dim Spot_Query As String = R_Table.Rows(i).Item("address") & " , " & R_Table.Rows(i).Item("MUNICIPIO") & "," & R_Table.Rows(i).Item("departamento") & ", MEXICO"
            ' The query actually sent is address, department and country; the version with the
            ' municipality is replaced before use.
            Spot_Query = R_Table.Rows(i).Item("address") & " , " & R_Table.Rows(i).Item("departamento") & ", MEXICO"


            ' A row is written only when a point comes back and the status reports success.
            ' Otherwise laty_num stays null and the row is selected again on the next run.
            Dim PointG = GMapProviders.GoogleMap.GetPoint(Spot_Query, status)
            If PointG.HasValue AndAlso status = GeoCoderStatusCode.G_GEO_SUCCESS Then
                BD.QueryUpdate("update OUTL set  laty_num =" & Double.Parse(PointG.Value.Lat, System.Globalization.CultureInfo.InvariantCulture) & ", lonx_num=" & Double.Parse(PointG.Value.Lng, System.Globalization.CultureInfo.InvariantCulture) & _
                " where outl_id=" & R_Table.Rows(i)("outl_id"))
            End If
        Next
        MsgBox("Finished ...")
    End Sub
    ''' <summary>
    ''' Geocodes the census neighbourhoods of one municipality that have no latitude yet. It tries
    ''' Google, then Bing, then OpenStreetMap, and reports progress on pb.
    ''' </summary>
    Public Sub Geo_It_Honduras(ByVal pb As ToolStripProgressBar)

        Dim status As GeoCoderStatusCode

        Dim Sql As String = "Select D_CENSO_2013.Municipio As Municipio, D_CENSO_2013.BARRIO_COLONIA as Barrio, DEPARTAMENTO as Departamento, D_ID  From D_CENSO_2013  Where BARRIO_COLONIA <>'' And  LAT is null And Municipio='EL PROGRESO'"

        Dim R_Table As DataTable = BD.QueryView(Sql)
        pb.Visible = True
        pb.Maximum = R_Table.Rows.Count
        pb.Minimum = 0

        For i As Integer = 0 To R_Table.Rows.Count - 1
            ' Resetting the status per row keeps the success check tied to this row's lookups.
            status = CType(-1, GeoCoderStatusCode)
            Dim Spot_Query As String = R_Table.Rows(i).Item("Barrio") & " , " & R_Table.Rows(i).Item("MUNICIPIO") & "," & R_Table.Rows(i).Item("departamento") & ", Honduras"
            Dim Pointg = GMapProviders.GoogleMap.GetPoint(Spot_Query, status)
            ' A later provider is tried only when the previous one returned no point. Status then
            ' holds the code from the last provider called, and that is the code the success check
            ' reads.
            If Not Pointg.HasValue Then
                Pointg = GMapProviders.BingMap.GetPoint(Spot_Query, status)
            End If
            If Not Pointg.HasValue Then
                Pointg = GMapProviders.OpenStreetMap.GetPoint(Spot_Query, status)
            End If
            If Pointg.HasValue AndAlso status = GeoCoderStatusCode.G_GEO_SUCCESS Then
                BD.QueryUpdate("update D_CENSO_2013 set  lat =" & Double.Parse(Pointg.Value.Lat, System.Globalization.CultureInfo.InvariantCulture) & ", lon=" & Double.Parse(Pointg.Value.Lng, System.Globalization.CultureInfo.InvariantCulture) & _
                " where D_id=" & R_Table.Rows(i)("D_ID"))
            End If
            ' Maximum is the row count, but Value runs from 0 to count minus 1, so the bar ends
            ' one step short of full. For example, 10 rows end at value 9 of 10.
            pb.Value = i
            ' DoEvents lets the form repaint and handle input between network calls. Any event
            ' handler it runs executes in the middle of this loop.
            Application.DoEvents()
        Next
        MsgBox("finished geocoding honduras census")
        pb.Visible = False
    End Sub
    ''' <summary>
    ''' Geocodes the Honduras census neighbourhoods through the Google geocoding service.
    ''' </summary>
    ''' <param name="pb">Progress Bar.</param>
    Public Sub Geo_Google_Honduras(ByVal pb As ToolStripProgressBar)

        ' Unlike Geo_It_Honduras, there is no municipality filter. Every census row with a
        ' neighbourhood name and no latitude goes through GetLatLon.
        Dim sql As String = "Select D_CENSO_2013.Municipio As Municipio, D_CENSO_2013.BARRIO_COLONIA as Barrio, DEPARTAMENTO as Departamento, D_ID  From D_CENSO_2013  Where BARRIO_COLONIA <>'' And  LAT is null"

        Dim R_Table As DataTable = BD.QueryView(sql)
        pb.Visible = True
        pb.Maximum = R_Table.Rows.Count
        pb.Minimum = 0

        For i As Integer = 0 To R_Table.Rows.Count - 1

            Dim Spot_Query As String = R_Table.Rows(i).Item("Barrio") & " , " & R_Table.Rows(i).Item("MUNICIPIO") & "," & R_Table.Rows(i).Item("departamento") & ", Honduras"
            ' GetLatLon returns "lat,lng". An empty result splits into one element and fails the
            ' length test, so the row is left unchanged. For example, "15.5,-87.8" gives Cords(0)
            ' = "15.5" and Cords(1) = "-87.8".
            Dim Cords = GetLatLon(Spot_Query).Split(",")
            If Cords.Length > 1 AndAlso Cords IsNot Nothing Then
                ' Invariant-culture parsing reads the dot decimal separator in the service's text,
                ' whatever the machine's regional settings are.
                BD.QueryUpdate("update D_CENSO_2013 set  lat =" & Double.Parse(Cords(0), System.Globalization.CultureInfo.InvariantCulture) & ", lon=" & Double.Parse(Cords(1), System.Globalization.CultureInfo.InvariantCulture) & _
            " where D_id=" & R_Table.Rows(i)("D_ID"))
            End If
            pb.Value = i
            Application.DoEvents()
        Next
        MsgBox("finished geocoding honduras census")
        pb.Visible = False

    End Sub

    ''' <summary>
    ''' Sends addr to the Google Geocoding XML endpoint and returns the first result's location as
    ''' "lat,lng". It returns String.Empty when the response has no result element, and Nothing when
    ''' the HTTP status is not OK.
    ''' </summary>
    Public Function GetLatLon(ByVal addr As String) As String
        ' EscapeDataString encodes spaces and commas, so the whole address stays a single query
        ' parameter value.
        Dim RequestURL As String = "https://maps.googleapis.com/maps/api/geocode/xml?address=" & Uri.EscapeDataString(addr) & "&key=YOUR_GOOGLE_API_KEY"
        Dim apiRequest As WebRequest = WebRequest.Create(RequestURL)
        ' Using disposes the response and its stream on every return path.
        Using apiResponse As HttpWebResponse = apiRequest.GetResponse
            If apiResponse.StatusCode = HttpStatusCode.OK Then
                Dim XmlData As XDocument = XDocument.Load(apiResponse.GetResponseStream)
                ' Only the first result element is read, and any further candidate matches are
                ' ignored.
                Dim xlmResult As XElement = XmlData.Element("GeocodeResponse").Element("result")
                If xlmResult Is Nothing Then Return String.Empty
                Dim Geo = Nulls.NZ(xlmResult.Element("geometry").Element("location"), "")
                ' The lat and lng texts pass through unchanged, so callers parse them with the
                ' invariant culture.
                Return Geo.Element("lat").Value.ToString & "," & Geo.Element("lng").Value.ToString
            End If
            Return Nothing
        End Using
    End Function
    ''' <summary>
    ''' For each selected row, geocodes its Address and adds a green marker to the shared
    ''' objectsMark layer for every candidate point. The first point's coordinates are stored in
    ''' sicom_dorvanex.
    ''' </summary>
    Public Sub Sicom_GetLatLon_From_Address(ByVal myMap As GMapControl)
        Dim SImsSQL As String = "select * From sicom_2018 Where sicom_2018.MAYORISTA_QUE_LE_ABASTECE Like '%EXXON%'"
        Dim R_Table As DataTable = BD.QueryView(SImsSQL)
        ' Markers are cleared once, before the loop, so the markers from every row accumulate on
        ' the map.
        Utilities.objectsMark.Markers.Clear()

        ' Bounds 0 to 14 give 15 slots. Only slot 0 reaches the database; the other slots last
        ' only for the current row.
        Dim myLat(14) As Double
        Dim myLng(14) As Double

        For i As Integer = 0 To R_Table.Rows.Count - 1
            ' The arrays are cleared per row, so a row with no result keeps zeros and is never
            ' written with the previous row's coordinates.
            Array.Clear(myLat, 0, myLat.Length)
            Array.Clear(myLng, 0, myLng.Length)
            Dim MySites As String = R_Table.Rows(i).Item("Address").ToString

            Try
                If MySites.ToString.Length <> 0 Then
                    Dim status As GeoCoderStatusCode = CType(-1, GeoCoderStatusCode)

                    Dim PointGs As List(Of PointLatLng) = Nothing

                    ' OpenStreetMap is asked first. Google is asked only when OpenStreetMap leaves
                    ' the list as Nothing, and in that case status holds Google's code.
                    status = GMapProviders.OpenStreetMap.GetPoints(MySites, PointGs)
                    If PointGs Is Nothing Then
                        status = GMapProviders.GoogleMap.GetPoints(MySites, PointGs)
                    End If

                    If PointGs IsNot Nothing AndAlso status = GeoCoderStatusCode.G_GEO_SUCCESS Then
                        '' Loop all results
                        Dim PosX As Integer = 0
                        ' p is typed as Object, so Lat and Lng are resolved late-bound at run
                        ' time.
                        For Each p As Object In PointGs
                            Dim MarkerTip As String = PosX
                            Dim Placemarks As List(Of GMap.NET.Placemark) = Nothing
                            ' Each point is reverse-geocoded. The tooltip becomes the first
                            ' placemark's address, or keeps the point's index text (for example
                            ' "0") when that lookup fails or returns nothing.
                            Dim xstatus As GeoCoderStatusCode = GMapProviders.GoogleMap.GetPlacemarks(New PointLatLng(p.Lat, p.Lng), Placemarks)
                            If xstatus = GeoCoderStatusCode.G_GEO_SUCCESS AndAlso Placemarks IsNot Nothing Then
                                For Each pp As Object In Placemarks
                                    MarkerTip = pp.Address
                                    Exit For
                                Next
                            End If
                            ' The PosX < 15 test keeps writes inside the 15-slot arrays when a
                            ' provider returns more points.
                            If PosX < 15 Then
                                myLat(PosX) = p.lat
                                myLng(PosX) = p.lng
                            End If

                            If PosX = 0 Then
                                Dim marker As New GMap.NET.WindowsForms.Markers.GMarkerGoogle(New PointLatLng(p.Lat, p.Lng), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.green)
                                marker.ToolTipText = MarkerTip
                                Utilities.objectsMark.Markers.Add(marker)
                            Else
                                Dim marker As New GMap.NET.WindowsForms.Markers.GMarkerGoogle(New PointLatLng(p.Lat, p.Lng), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.green)
                                marker.ToolTipText = MarkerTip
                                Utilities.objectsMark.Markers.Add(marker)
                            End If

                            PosX += 1


                        Next

                    Else
                        ' This fallback runs when neither provider succeeds; GetLatLon's result
                        ' also centres the map. An empty or Nothing result cannot be split into
                        ' two parts, so indexing throws and the row ends in the Catch message with
                        ' no database update.
                        Dim myGoogleString As String = GetLatLon(MySites)
                        Dim MyGoo_R() As String = myGoogleString.Split(",")
                        myMap.Position = New PointLatLng(MyGoo_R(0), MyGoo_R(1))
                        myLat(0) = Double.Parse(MyGoo_R(0), System.Globalization.CultureInfo.InvariantCulture)
                        myLng(0) = Double.Parse(MyGoo_R(1), System.Globalization.CultureInfo.InvariantCulture)
                        Dim marker As New GMap.NET.WindowsForms.Markers.GMarkerGoogle(New PointLatLng(MyGoo_R(0), MyGoo_R(1)), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.green)
                        marker.ToolTipText = MySites
                        Utilities.objectsMark.Markers.Add(marker)
                    End If

                End If

                ' Zeros in slot 0 mean no result, so the row is not written. A point at exactly
                ' 0,0 is also treated as no result.
                If myLat(0) <> 0 OrElse myLng(0) <> 0 Then
                    ' The key comes from the sicom_dorvanex_id column of the selected row. The
                    ' Double values are concatenated using the current culture's number format.
                    BD.QueryUpdate("Update sicom_dorvanex set LATY_NUM=" & myLat(0) & ", LONX_NUM=" & myLng(0) & "Where sicom_dorvanex.sicom_dorvanex_id=" & R_Table.Rows(i).Item("sicom_dorvanex_id").ToString)
                End If

            Catch ex As Exception
                ' A failure on one row shows its message modally, and the loop then continues with
                ' the next row.
                MsgBox(ex.Message)
            End Try
        Next

        MsgBox("Finished...")
    End Sub

    ''' <summary>
    ''' Queries the HERE geocoder JSON service and returns the first DisplayPosition as a
    ''' PointLatLng. It returns (0,0) when the response contains none.
    ''' </summary>
    Public Function Geocode_with_Here(ByVal search_Add As String) As PointLatLng
        Dim requestUri As String = "https://geocoder.api.here.com/6.2/geocode.json?searchtext=" & Uri.EscapeDataString(search_Add) & "&app_id=YOUR_HERE_APP_ID&app_code=YOUR_HERE_APP_CODE&gen=9"
        Dim myGoogleString As String = Nothing
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(requestUri), HttpWebRequest)
        Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
        Dim sr As New System.IO.StreamReader(response.GetResponseStream())

        Dim myText As String = sr.ReadToEnd()
        sr.Close()
        response.Close()

        ' Wrapping the JSON in a single root property gives DeserializeXmlNode the one root
        ' element that an XML document needs.
        myText = "{ 'root': " & myText & "}"

        Dim doc As System.Xml.XmlDocument = Newtonsoft.Json.JsonConvert.DeserializeXmlNode(myText)
        Dim parentElement As System.Xml.XmlElement = doc.DocumentElement
        Dim mylist_of_res As System.Xml.XmlNodeList = parentElement.GetElementsByTagName("DisplayPosition")
        Dim myLat As Double = 0
        Dim myLng As Double = 0
        If mylist_of_res.Count <> 0 Then
            For i = 0 To mylist_of_res.Count - 1
                ' The first child node is taken as latitude and the second as longitude, always
                ' from the first DisplayPosition match.
                myLng = Double.Parse(mylist_of_res(0).ChildNodes(1).InnerText, System.Globalization.CultureInfo.InvariantCulture)
                myLat = Double.Parse(mylist_of_res(0).ChildNodes(0).InnerText, System.Globalization.CultureInfo.InvariantCulture)
            Next
        End If
        Dim MyNewPoint As New PointLatLng(myLat, myLng)
        Return MyNewPoint

    End Function
End Module

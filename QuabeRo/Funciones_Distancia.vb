' Builds conversion-rate (CR) rows that pair each chained outlet of a tactic with nearby outlets,
' then optionally replaces short straight-line distances with road distances before running the
' simulation. For each chained outlet, a Populate_Latlon_Reference variant refills the shared
' LatLon_Reference scratch table with distances from that outlet. The Create_CR routines then copy
' the rows within a distance limit into CR in both directions, plus a zero self pair. When routing
' applies, distances come from OpenStreetMap through GMap.NET and are written back with
' BatchUpdate_CR. Because every populate call wipes LatLon_Reference, each CR insert must run
' right after its populate call and before the next outlet.
Imports BraviVel
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports System.Math

Public Module Funciones_Distancia
    ''' <summary>
    ''' Rows from the last routing run, one per endpoint pair, with coordinates for both ends
    ''' (fromID/lat1/lon1 and ToID/LATY_NUM/LONX_NUM); replaced on each call of
    ''' Create_CR_withoutProduct.
    ''' </summary>
    Public tbCalcRoute As DataTable
    ''' <summary>
    ''' CR rows of the tactic whose CONV_RATE is null; the routing loop edits these in memory and
    ''' BatchUpdate_CR writes the changes back.
    ''' </summary>
    Public tbCalcRouteCR As DataTable

    Dim Sql_Strg As String
    ''' <summary>
    ''' Shared current row for both the outer scan and the inner pair loop, so its value depends on
    ''' which loop last assigned it.
    ''' </summary>
    Private dr_dist As DataRow
    Dim MainFormNew As Form
    Dim tactic_IDNew As Integer


    ''' <summary>
    ''' Fills CR for one tactic without a product filter, then hands off to
    ''' Modelo.Run_Simulation_2012 on every path that gets past the first query. Road routing
    ''' replaces straight-line rates only when both the SETTINGS flag AsTheCrowFlies and atcf are 0.
    ''' </summary>
    Public Sub Create_CR_withoutProduct(mainForm As Form, pBar As ToolStripProgressBar, stBar As ToolStripStatusLabel, tactic_ID As Integer, runMany As Boolean, atcf As Integer, Language As String)
        MainFormNew = mainForm
        tactic_IDNew = tactic_ID

        ' Tac_Type=2 marks the chained outlets of the tactic; each one becomes a reference point
        ' below.
        Sql_Strg = "Select * from OUTL_TAC Where Tac_Type=2 and Tactic_ID=" & tactic_ID
        Dim dist As Double
        Dim cbAsTheCrowFlies As Boolean
        Dim dt As DataTable = New DataTable
        dt = BraviVel.BD.queryDataTable(Sql_Strg)

        Dim dr As DataRow
        Dim fcounter, scounter As Integer
        Dim maxdist As Single
        maxdist = 0
        Dim sqlCR_Union As String
        Dim sqlCR_zero As String
        If dt.Rows.Count > 0 Then
            For fcounter = 0 To dt.Rows.Count - 1
                dr_dist = dt.Rows(fcounter)
                ' An outlet that already has a CR row from it (for this tactic or tactic 0,
                ' without an override) is skipped, so rerunning does not rebuild its pairs.
                If Not IS_It_Chained(dr_dist!OUTL_ID, tactic_ID) Then 'this call checkif the ID is already added 

                    'If curve = Type6 then Maxdist is Smaller than  20 miles.
                    If Model = "JPCST" Then
                        ' Example for JPCST: CI_CURVE 6 gives a 20 mile radius, 7 gives 8,
                        ' anything else gives 5; for other models TYPE_LOCATION 6 gives 20 and
                        ' anything else 10.
                        If dr_dist!CI_CURVE = 6 Then
                            maxdist = 20
                        ElseIf dr_dist!CI_CURVE = 7 Then
                            maxdist = 8
                        Else
                            maxdist = 5
                        End If
                    Else
                        If dr_dist!TYPE_LOCATION = 6 Then
                            maxdist = 20
                        Else
                            maxdist = 10
                        End If
                    End If

                    ' Leaves LatLon_Reference holding every non-chained outlet with its distance
                    ' from this chained outlet; the two inserts below depend on that content.
                    Populate_Latlon_Reference_4_Tactica_without_prod(dr_dist!OUTL_ID, dr_dist!LATY_NUM, dr_dist!LONX_NUM, 0)

                    ' Copies each outlet within maxdist as a pair from the chained outlet, storing
                    ' the distance as the rate; INSERT IGNORE lets MySQL skip rows that would
                    ' break a unique key instead of failing the statement.
                    sqlCR_Union = "INSERT IGNORE  INTO CR (TACTIC_ID, to_outl_id, Conv_Rate, fr_outl_id) "
                    sqlCR_Union &= "SELECT " & tactic_ID & " AS TACTIC_ID, SITE_ID as to_outl_id, Distance As Conv_Rate, " & dr_dist!OUTL_ID & " as fr_outl_id FROM LatLon_Reference "
                    sqlCR_Union &= "Where Distance<=" & maxdist

                    'This call inserts the IDs located within the specific distance to the chained store
                    BD.QueryUpdate(sqlCR_Union)

                    ' Same selection with the direction reversed, so each nearby outlet also gets
                    ' a pair toward the chained outlet.
                    sqlCR_Union = "INSERT IGNORE  INTO CR (TACTIC_ID, fr_outl_id, Conv_Rate, to_outl_id) "
                    sqlCR_Union &= "SELECT " & tactic_ID & " AS TACTIC_ID, SITE_ID as fr_outl_id, Distance As Conv_Rate, " & dr_dist!OUTL_ID & " as to_outl_id FROM LatLon_Reference  "
                    sqlCR_Union &= "Where Distance<=" & maxdist

                    'This call inserts the IDs located within the specific distance to the chained store
                    BD.QueryUpdate(sqlCR_Union)

                    'This Query adds the own CR, CR with itself, the zero
                    sqlCR_zero = "insert IGNORE into CR (TACTIC_ID, fr_outl_id, to_outl_id, Conv_Rate) " _
                             & "Values (" & tactic_ID & ", " & dr_dist!OUTL_ID & ", " & dr_dist!OUTL_ID & ", 0)"
                    ' Self pair with rate 0 for the chained outlet.
                    BD.QueryUpdate(sqlCR_zero)
                End If
            Next
            If dt.Rows.Count > 1 Then  'This cycle is for circumvent a possible bug, when in the tactic there is only one chained store
                ' Pairs chained outlets with each other using the Distance function; every ordered
                ' pair is visited, so A-B and B-A are each checked against the limit of their own
                ' from outlet.
                For fcounter = 0 To dt.Rows.Count - 1
                    dr = dt.Rows(fcounter)
                    For scounter = 0 To dt.Rows.Count - 1
                        dr_dist = dt.Rows(scounter)
                        If dr!OUTL_ID <> dr_dist!OUTL_ID Then

                            ' This limit comes from dr_dist, the from outlet, and its JPCST
                            ' mapping differs from the first loop: CI_CURVE 2 gives 12, 3 gives 8,
                            ' else 5.
                            If Model = "JPCST" Then
                                If dr_dist!CI_CURVE = 2 Then
                                    maxdist = 12
                                ElseIf dr_dist!CI_CURVE = 3 Then
                                    maxdist = 8
                                Else
                                    maxdist = 5
                                End If
                            Else
                                If dr_dist!TYPE_LOCATION = 6 Then
                                    maxdist = 20
                                Else
                                    maxdist = 10
                                End If

                            End If

                            ' Distance takes longitude before latitude for each point, matching
                            ' the LONX/LATY order passed here.
                            dist = Distance(Double.Parse(dr_dist!LONX_NUM.ToString()), Double.Parse(dr_dist!LATY_NUM.ToString()), Double.Parse(dr!LONX_NUM.ToString()), Double.Parse(dr!LATY_NUM.ToString()))

                            ' Strict less-than, whereas the SQL inserts above keep Distance equal
                            ' to maxdist; a pair exactly at the limit is kept there but not here.
                            If dist < maxdist Then  'if lower than the max distance add to the CR table the second Outlet 
                                BD.QueryInsert("insert IGNORE into CR (TACTIC_ID, fr_outl_id, to_outl_id, Conv_Rate) " _
                                                & "Values (" & tactic_ID & ", " & dr_dist!OUTL_ID & ", " & dr!OUTL_ID & ", " & dist & ")")
                            End If
                        End If
                    Next
                Next
            End If

        End If

        ' Reads the first column of the first SETTINGS row; a nonzero value keeps straight-line
        ' rates.
        cbAsTheCrowFlies = BD.QueryView("select AsTheCrowFlies from SETTINGS").Rows(0)(0)

        If dt.Rows.Count > 0 And cbAsTheCrowFlies = 0 And atcf = 0 Then


            ' Saves the straight-line value in ATCF and ORIG_CR before CONV_RATE is cleared, so it
            ' can be restored if routing fails. Self pairs are left untouched.
            BD.QueryUpdate("update CR set ATCF=CONV_RATE,ORIG_CR= CONV_RATE where FR_OUTL_ID <> TO_OUTL_ID and TACTIC_ID= " & tactic_ID)
            ' Only pairs under 10 straight-line miles are routed; e.g. ORIG_CR 4.2 becomes null
            ' and goes to routing, while 12.0 keeps its rate.
            BD.QueryUpdate("update CR set CONV_RATE= null where ORIG_CR < 10 and FR_OUTL_ID <> TO_OUTL_ID  " &
                           " and TACTIC_ID= " & tactic_ID)

            Dim sql As String
            sql = "SELECT tab1.*, EDS.OUTL_ID AS ToID, EDS.LATY_NUM, EDS.LONX_NUM " _
            & "FROM  (SELECT OUTL1.OUTL_ID AS fromID, OUTL1.LATY_NUM as lat1, OUTL1.LONX_NUM as lon1, CR.TO_OUTL_ID " _
            & "FROM OUTL_TAC as OUTL1 INNER JOIN CR ON OUTL1.OUTL_ID=CR.FR_OUTL_ID " _
            & "where CONV_RATE is null and OUTL1.TACTIC_ID= " & tactic_ID & " " _
            & " and   CR.TACTIC_ID= OUTL1.TACTIC_ID " _
            & ") " _
            & "AS tab1 INNER JOIN OUTL AS EDS ON EDS.OUTL_ID=tab1.TO_OUTL_ID " _
            & " UNION SELECT tab1.*, EDS.OUTL_ID AS ToID, EDS.LATY_NUM, EDS.LONX_NUM " _
            & "FROM  (SELECT OUTL1.OUTL_ID AS fromID, OUTL1.LATY_NUM as lat1, OUTL1.LONX_NUM as lon1, CR.FR_OUTL_ID " _
            & "FROM OUTL as OUTL1 INNER JOIN CR ON OUTL1.OUTL_ID=CR.TO_OUTL_ID " _
            & "where CONV_RATE is null and CR.TACTIC_ID= " & tactic_ID & ") " _
            & " AS tab1 INNER JOIN OUTL_TAC AS EDS ON EDS.OUTL_ID=tab1.FR_OUTL_ID and EDS.TACTIC_ID= " _
            & tactic_ID & " " _
            & " UNION SELECT tab1.*, EDS.OUTL_ID AS ToID, EDS.LATY_NUM, EDS.LONX_NUM " _
            & "FROM  (SELECT OUTL1.OUTL_ID AS fromID, OUTL1.LATY_NUM as lat1, OUTL1.LONX_NUM as lon1, CR.FR_OUTL_ID " _
            & "FROM OUTL_TAC as OUTL1 INNER JOIN CR ON OUTL1.OUTL_ID=CR.TO_OUTL_ID " _
            & "where CONV_RATE is null and OUTL1.TACTIC_ID= " & tactic_ID & " " _
            & " and   CR.TACTIC_ID= OUTL1.TACTIC_ID " _
            & ")   AS tab1 INNER JOIN OUTL_TAC AS EDS ON EDS.OUTL_ID=tab1.FR_OUTL_ID and EDS.TACTIC_ID= " _
            & tactic_ID & " "

            ' Gathers coordinates for both ends of each null-rate pair; the four UNION branches
            ' cover the chained outlet being on the from or the to side, with the other end in
            ' OUTL or OUTL_TAC. In the second and fourth branches fromID is the CR row's
            ' TO_OUTL_ID, so the lookup below matches the opposite-direction row when it exists.
            Sql = "SELECT tab1.*, EDS.OUTL_ID AS ToID, EDS.LATY_NUM, EDS.LONX_NUM " _
            & "FROM  (SELECT OUTL1.OUTL_ID AS fromID, OUTL1.LATY_NUM as lat1, OUTL1.LONX_NUM as lon1, CR.TO_OUTL_ID " _
            & "FROM OUTL_TAC as OUTL1 INNER JOIN CR ON OUTL1.OUTL_ID=CR.FR_OUTL_ID " _
            & "where CONV_RATE is null and OUTL1.TACTIC_ID=  " & tactic_ID & " " _
            & " and   CR.TACTIC_ID= OUTL1.TACTIC_ID " _
            & ") AS tab1 INNER JOIN OUTL AS EDS ON EDS.OUTL_ID=tab1.TO_OUTL_ID " _
            & "UNION SELECT tab1.*, EDS.OUTL_ID AS ToID, EDS.LATY_NUM, EDS.LONX_NUM " _
            & "FROM  (SELECT OUTL1.OUTL_ID AS fromID, OUTL1.LATY_NUM as lat1, OUTL1.LONX_NUM as lon1, CR.FR_OUTL_ID " _
            & "FROM OUTL as OUTL1 INNER JOIN CR ON OUTL1.OUTL_ID=CR.TO_OUTL_ID " _
            & "where CONV_RATE is null and CR.TACTIC_ID=  " & tactic_ID & ") " _
            & " AS tab1 INNER JOIN OUTL_TAC AS EDS ON EDS.OUTL_ID=tab1.FR_OUTL_ID and EDS.TACTIC_ID=  " _
            & tactic_ID & " " _
            & "UNION SELECT tab1.*, EDS.OUTL_ID AS ToID, EDS.LATY_NUM, EDS.LONX_NUM " _
            & "FROM  (SELECT OUTL1.OUTL_ID AS fromID, OUTL1.LATY_NUM as lat1, OUTL1.LONX_NUM as lon1, CR.TO_OUTL_ID " _
            & "FROM OUTL as OUTL1 INNER JOIN CR ON OUTL1.OUTL_ID=CR.FR_OUTL_ID " _
            & "where CONV_RATE is null and CR.TACTIC_ID=  " & tactic_ID & ") " _
            & " AS tab1 INNER JOIN OUTL_TAC AS EDS ON EDS.OUTL_ID=tab1.TO_OUTL_ID and EDS.TACTIC_ID=  " _
            & tactic_ID & " " _
            & "UNION SELECT tab1.*, EDS.OUTL_ID AS ToID, EDS.LATY_NUM, EDS.LONX_NUM " _
            & "FROM  (SELECT OUTL1.OUTL_ID AS fromID, OUTL1.LATY_NUM as lat1, OUTL1.LONX_NUM as lon1, CR.FR_OUTL_ID " _
            & "FROM OUTL_TAC as OUTL1 INNER JOIN CR ON OUTL1.OUTL_ID=CR.TO_OUTL_ID " _
            & "where CONV_RATE is null and OUTL1.TACTIC_ID=  " & tactic_ID & " " _
            & " and   CR.TACTIC_ID= OUTL1.TACTIC_ID " _
            & ")   AS tab1 INNER JOIN OUTL AS EDS ON EDS.OUTL_ID=tab1.FR_OUTL_ID "

            tbCalcRoute = BD.QueryView(Sql)

            ' Loads the rows that the loop fills in. They are matched by the fr/to ids and later
            ' updated by TACTIC_ID plus both ids.
            sql = "select TACTIC_ID,FR_OUTL_ID,TO_OUTL_ID,CONV_RATE,GM, ORIG_CR from CR where CONV_RATE is null  and TACTIC_ID= " & tactic_ID & " "
            tbCalcRouteCR = BD.QueryView(Sql)

            ' With nothing to route the simulation still runs; the message appears only when the
            ' tactic has no pair besides self pairs.
            If tbCalcRoute.Rows.Count = 0 Then

                ' CR holds no pair for this tactic other than the self pairs.
                If Modelo.TacticSql("select FR_OUTL_ID from CR where FR_OUTL_ID <> TO_OUTL_ID and TACTIC_ID=@t", tactic_ID).Rows.Count = 0 Then
                    MsgBox("there is not CR to run with routing, this is probaly because there is not any OUTL/Store in 5 miles radius.")
                End If


                If Model = "LAGAS" Or Model = "NAGAS" Then
                    Modelo.Run_Simulation_2012(MainFormNew, tactic_ID, pBar, stBar, runMany, Language)
                Else
                    Modelo.Run_Simulation_2012(MainFormNew, tactic_ID, pBar, stBar, runMany, Language)
                End If
                Exit Sub
            End If
            Dim startLatLng As PointLatLng
            Dim endLatLng As PointLatLng
            Dim cont As Integer
            ' One road-route request per pair. A pair whose row is never matched keeps a null
            ' CONV_RATE until the fallback update after the batch write.
            For cont = 0 To tbCalcRoute.Rows.Count - 1

                startLatLng = New PointLatLng(tbCalcRoute.Rows(cont)("lat1"), tbCalcRoute.Rows(cont)("lon1"))
                endLatLng = New PointLatLng(tbCalcRoute.Rows(cont)("LATY_NUM"), tbCalcRoute.Rows(cont)("LONX_NUM"))


                Try
                    ' GetRoute with avoidHighways and walkingMode both False and zoom 16; it may
                    ' return Nothing or throw, and both cases fall back below.
                    Dim route As MapRoute = OpenStreetMapProvider.Instance.GetRoute(startLatLng, endLatLng, False, False, 16)
                    If Not route Is Nothing Then
                        Dim r = New GMapRoute(route.Points, "My route")
                        ' Only the first match is updated; if there is no match the route result
                        ' is dropped.
                        Dim drArray() As DataRow = tbCalcRouteCR.Select("fr_outl_id=" & tbCalcRoute.Rows(cont)("fromID") & " and to_outl_id=" & tbCalcRoute.Rows(cont)("ToID"))
                        If drArray.Length > 0 Then
                            Dim drNew As DataRow = drArray(0)
                            ' GMapRoute.Distance is in kilometres; e.g. 8 km × 0.621371192 = 4.97
                            ' miles. GM keeps the road value separately from CONV_RATE.
                            drNew("GM") = r.Distance * 0.621371192    'measures in miles
                            drNew("CONV_RATE") = r.Distance * 0.621371192    'measures in miles
                        End If
                    Else
                        ' No route found: the pair gets back its straight-line ORIG_CR value.
                        Dim drArray() As DataRow = tbCalcRouteCR.Select("fr_outl_id=" & tbCalcRoute.Rows(cont)("fromID") & " and to_outl_id=" & tbCalcRoute.Rows(cont)("ToID"))
                        If drArray.Length > 0 Then
                            Dim drNew As DataRow = drArray(0)
                            drNew("CONV_RATE") = Nulls.NZ(drNew("ORIG_CR"), 0)
                        End If
                    End If
                Catch ex As Exception
                    ' Same fallback when the request throws, so one failed pair does not stop the
                    ' loop.
                    Dim drArray() As DataRow = tbCalcRouteCR.Select("fr_outl_id=" & tbCalcRoute.Rows(cont)("fromID") & " and to_outl_id=" & tbCalcRoute.Rows(cont)("ToID"))
                    If drArray.Length > 0 Then
                        Dim drNew As DataRow = drArray(0)
                        drNew("CONV_RATE") = Nulls.NZ(drNew("ORIG_CR"), 0)
                    End If
                End Try


                ' Percentage before the current row; e.g. cont 3 of 8 shows 37.5%, and the last
                ' row shows under 100.
                stBar.Text = "Conv. Rate " & Math.Round((cont / tbCalcRoute.Rows.Count) * 100, 1) & "%"
                ' Lets the form repaint and handle input during the long network loop.
                System.Windows.Forms.Application.DoEvents()
            Next
            ' If the batch write fails, null rates for the tactic are restored from ORIG_CR so no
            ' routed pair is left without a rate.
            If Not Funciones_Distancia.BatchUpdate_CR(tbCalcRouteCR, 0) Then
                Modelo.TacticSql("update CR set CONV_RATE= ORIG_CR where CONV_RATE is null and FR_OUTL_ID <> TO_OUTL_ID and TACTIC_ID=@t", tactic_ID)
            End If

            Modelo.Run_Simulation_2012(MainFormNew, tactic_ID, pBar, stBar, runMany, Language)
        Else
            ' Straight-line rates stay as inserted when routing is off or there were no chained
            ' outlets.
            Modelo.Run_Simulation_2012(MainFormNew, tactic_ID, pBar, stBar, runMany, Language)
        End If
    End Sub


    ''' <summary>
    ''' Writes GM and CONV_RATE for modified rows of dataTable to CR, matching on TACTIC_ID,
    ''' FR_OUTL_ID and TO_OUTL_ID. Returns True on success and False on any exception, without a
    ''' message.
    ''' </summary>
    Public Function BatchUpdate_CR(dataTable As DataTable, batchSize As Integer) As Boolean
        Try
            Dim connectionString As String = BD.getConnecionString
            Using connection As New MySql.Data.MySqlClient.MySqlConnection(connectionString)
                Dim dataAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter
                connection.Open()

                ' Only an UpdateCommand is set, so the adapter can write modified rows; added or
                ' deleted rows in the table would make Update throw and the function return False.
                dataAdapter.UpdateCommand = New MySql.Data.MySqlClient.MySqlCommand("UPDATE CR SET GM=@GM,CONV_RATE=@CONV_RATE " &
                            "WHERE TACTIC_ID=@TACTIC_ID and FR_OUTL_ID=@FR_OUTL_ID and TO_OUTL_ID=@TO_OUTL_ID;", connection)
                ' Each parameter is bound to the data column of the same name, so the table must
                ' carry all five columns.
                dataAdapter.UpdateCommand.Parameters.Add("@FR_OUTL_ID", MySql.Data.MySqlClient.MySqlDbType.Int32, 11, "FR_OUTL_ID")
                dataAdapter.UpdateCommand.Parameters.Add("@TO_OUTL_ID", MySql.Data.MySqlClient.MySqlDbType.Int32, 11, "TO_OUTL_ID")
                dataAdapter.UpdateCommand.Parameters.Add("@TACTIC_ID", MySql.Data.MySqlClient.MySqlDbType.Int32, 11, "TACTIC_ID")
                dataAdapter.UpdateCommand.Parameters.Add("@CONV_RATE", MySql.Data.MySqlClient.MySqlDbType.Double, 15, "CONV_RATE")
                dataAdapter.UpdateCommand.Parameters.Add("@GM", MySql.Data.MySqlClient.MySqlDbType.Double, 15, "GM")
                ' Nothing is read back from the server into the rows after each update.
                dataAdapter.UpdateCommand.UpdatedRowSource = UpdateRowSource.None
                ' In ADO.NET a batch size of 0 lets the adapter send as many updates per round
                ' trip as the provider allows.
                dataAdapter.UpdateBatchSize = 0

                ' Update sends only rows whose RowState is Modified, which here are the rows the
                ' routing loop changed.
                Dim recordsUpdated As Integer = dataAdapter.Update(dataTable)
                connection.Close()
            End Using
            Return True

        Catch exp As Exception


            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same pairing as Create_CR_withoutProduct but with a fixed 5-mile limit, outlets from
    ''' VVSR_PROCESSING for one product, and INSERT IGNORE.
    ''' </summary>
    Public Sub Create_CR_OrinalCode(CRProd As Integer, tactic_ID As Integer)

        ' Chained outlets (Tac_Type=2) of one product from VVSR_PROCESSING.
        Sql_Strg = "Select * from VVSR_PROCESSING Where Tac_Type=2 and ref_prod=" & CRProd & ";"
        Dim dist As Double
        Dim dt As DataTable = New DataTable
        dt = BraviVel.BD.queryDataTable(Sql_Strg)

        Dim dr As DataRow
        Dim fcounter, scounter As Integer
        If dt.Rows.Count > 0 Then
            For fcounter = 0 To dt.Rows.Count - 1
                dr_dist = dt.Rows(fcounter)
                If Not IS_It_Chained(dr_dist!OUTL_ID, tactic_ID) Then 'this call checkif the ID is already added 

                    ' Reference set is every VVSR_PROCESSING outlet of the product, chained ones
                    ' included, with distances from this outlet.
                    Populate_Latlon_Reference_4_Tactica(dr_dist!OUTL_ID, dr_dist!LATY_NUM, dr_dist!LONX_NUM, CRProd)

                    ' Outlets within 5.0 miles, where the limit includes distance exactly 5.0,
                    ' become pairs from the chained outlet, with the distance as the rate.
                    BD.QueryUpdate("INSERT IGNORE INTO CR (TACTIC_ID, to_outl_id, Conv_Rate, fr_outl_id) " _
                                    & "SELECT " & tactic_ID & " AS TACTIC_ID, SITE_ID as to_outl_id, Distance As Conv_Rate, " & dr_dist!OUTL_ID & " as fr_outl_id " _
                                    & "FROM LatLon_Reference " _
                                    & "Where Distance<=5.0")
                    'This call inserts the IDs located within the specific distance to the chained store

                    'rutina para insertar las ciudades corridas
                    BD.QueryUpdate("INSERT IGNORE INTO CR (TACTIC_ID, fr_outl_id, Conv_Rate, to_outl_id) " _
                                    & "SELECT " & tactic_ID & " AS TACTIC_ID, SITE_ID as fr_outl_id, Distance As Conv_Rate, " & dr_dist!OUTL_ID & " as to_outl_id " _
                                    & "FROM LatLon_Reference  " _
                                    & "Where Distance<=5.0")
                    'fin rutina

                    BD.QueryUpdate("insert IGNORE into CR (TACTIC_ID, fr_outl_id, to_outl_id, Conv_Rate) " _
                            & "Values (" & tactic_ID & ", " & dr_dist!OUTL_ID & ", " & dr_dist!OUTL_ID & ", 0)")
                End If
            Next
            If dt.Rows.Count > 1 Then  'This cycle is for circumvent a possible bug, when in the tactic there is only one chained store
                ' Chained-to-chained pairs by straight-line Distance, kept only when strictly
                ' under 5 miles.
                For fcounter = 0 To dt.Rows.Count - 1
                    dr = dt.Rows(fcounter)
                    For scounter = 0 To dt.Rows.Count - 1
                        dr_dist = dt.Rows(scounter)
                        If dr!OUTL_ID <> dr_dist!OUTL_ID Then
                            dist = Distance(Double.Parse(dr_dist!LONX_NUM.ToString()), Double.Parse(dr_dist!LATY_NUM.ToString()), Double.Parse(dr!LONX_NUM.ToString()), Double.Parse(dr!LATY_NUM.ToString()))

                            If dist < 5 Then  'if lower than  5 miles add to the CR table the second Outlet as associated store
                                BD.QueryUpdate("insert IGNORE into CR (TACTIC_ID, fr_outl_id, to_outl_id, Conv_Rate) " _
                                                & "Values (" & tactic_ID & ", " & dr_dist!OUTL_ID & ", " & dr!OUTL_ID & ", " & dist & ")")
                            End If
                        End If
                    Next
                Next
            End If
        End If
        ' Releases the outlet table after both passes.
        dt.Dispose()
    End Sub

    ''' <summary>
    ''' True when CR already has a row from this outlet for the given tactic or for tactic 0 whose
    ''' OVR_CR is null; rows with an override do not count.
    ''' </summary>
    Private Function IS_It_Chained(EDS_num As Double, mytacticid As Integer)
        Dim dt As DataTable = New DataTable

        dt = BD.queryDataTable("Select  CR.FR_OUTL_ID, TACTIC_ID  FROM CR  " _
               & " Where ((CR.FR_OUTL_ID=" & EDS_num & ") AND (TACTIC_ID=" & mytacticid & " OR TACTIC_ID=0) And (CR.OVR_CR is null)) GROUP BY CR.FR_OUTL_ID, TACTIC_ID;")
        If dt.Rows.Count > 0 Then
            IS_It_Chained = True
            dt.Dispose()
            Exit Function
        End If
        IS_It_Chained = False
        dt.Dispose()
    End Function
    Public Sub Populate_Latlon_Reference_4_Tactica(OutletNum As Double, Latitud As Double, Longitud As Double, LatLonProd As Integer)
        ' LatLon_Reference is a single shared scratch table; each call discards the previous
        ' outlet's distances.
        BD.QueryUpdate("Delete  from LatLon_Reference;")
        BD.QueryUpdate("insert into LatLon_Reference (SITE_ID, LATY_NUM, LONX_NUM) " _
                       & " SELECT VVSR_PROCESSING.OUTL_ID, VVSR_PROCESSING.LATY_NUM, VVSR_PROCESSING.LONX_NUM  " _
                       & "FROM VVSR_PROCESSING " _
                       & " where ref_prod=" & LatLonProd & ";")

        ' Distances come from the server-side GetDistance, taking the reference point first and
        ' the row coordinates second.
        BD.ExecuteQuerytAlter("Update LatLon_Reference Set Distance = GetDistance(" & Latitud & "," & Longitud & ",LATY_NUM,LONX_NUM)")
        ' Null distances become 0, which puts those rows inside any distance limit the callers
        ' apply.
        BD.QueryUpdate("UPDATE LatLon_Reference SET Distance = 0.0 where Distance is null")

    End Sub
    ''' <summary>
    ''' Like Populate_Latlon_Reference_4_Tactica, but the reference set is every distinct
    ''' non-chained outlet (Tac_Type&lt;&gt;2) regardless of product.
    ''' </summary>
    Public Sub Populate_Latlon_Reference_4_Tactica_without_prod(OutletNum As Double, Latitud As Double, Longitud As Double, LatLonProd As Integer)
        BD.QueryUpdate("Delete  from LatLon_Reference;")
        BD.QueryUpdate("insert into LatLon_Reference (SITE_ID, LATY_NUM, LONX_NUM) " _
                       & " SELECT distinct VVSR_PROCESSING.OUTL_ID, VVSR_PROCESSING.LATY_NUM, VVSR_PROCESSING.LONX_NUM  " _
                       & "FROM VVSR_PROCESSING " _
                       & " where Tac_Type<>2 ;")

        BD.ExecuteQuerytAlter("Update LatLon_Reference Set Distance = GetDistance(" & Latitud & "," & Longitud & ",LATY_NUM,LONX_NUM)")
        BD.QueryUpdate("UPDATE LatLon_Reference SET Distance = 0.0 where Distance is null")

    End Sub

    ''' <summary>
    ''' Fills LatLon_Reference from VVSR for one product, computing distances in SQL instead of with
    ''' GetDistance.
    ''' </summary>
    Public Sub Populate_Latlon_Reference(OutletNum As Double, Latitud As Double, Longitud As Double, LatLonProd As Integer)
        BD.QueryUpdate("Delete  from LatLon_Reference;")
        BD.QueryUpdate("insert into LatLon_Reference (SITE_ID, LATY_NUM, LONX_NUM) " _
                       & "SELECT VVSR.OUTL_ID As SITE_ID, VVSR.LATY_NUM, VVSR.LONX_NUM  " _
                       & "FROM VVSR where ref_prod=" & LatLonProd)

        ' Spherical law of cosines: the arc in degrees × 60 nautical miles × 1.1515 gives statute
        ' miles; e.g. 1° of arc gives 69.09 miles. The reference outlet itself is skipped and
        ' keeps a null distance.
        BD.QueryUpdate("Update LatLon_Reference  set Distance = " _
                       & "(ACOS(SIN(" & Latitud & "* PI() / 180) * SIN(LATY_NUM * PI() / 180) + " _
                       & "COS(" & Latitud & "* PI() / 180)  * COS(LATY_NUM * PI() / 180) * COS((" & Longitud & "- LONX_NUM)* PI() / 180)) " _
                       & "* 180 / PI()) * 60 * 1.1515 " _
                       & "where SITE_ID<>" & OutletNum & ";")
        ' Covers the skipped reference outlet, and also rows where MySQL ACOS returns NULL for an
        ' argument outside -1..1.
        BD.QueryUpdate("UPDATE LatLon_Reference SET Distance = 0.0 where Distance is null")

    End Sub

    ''' <summary>
    ''' Great-circle distance in miles between two points given in degrees, longitude first for each
    ''' point.
    ''' </summary>
    Public Function Distance(ByVal fr_lon As Double, ByVal fr_lat As Double, ByVal to_lon As Double, ByVal to_lat As Double) As Double
        Dim X As Double = 0
        Dim Y As Double = 0
        Dim rad As Double = 0.01745329252

        ' Identical points return 0 directly, before rounding can push Y slightly above 1 and make
        ' the square root below negative.
        If fr_lon = to_lon And fr_lat = to_lat Then Return 0

        fr_lat *= rad
        fr_lon *= rad
        to_lat *= rad
        to_lon *= rad

        ' Y is the cosine of the central angle between the two points.
        Y = Math.Sin(fr_lat) * Math.Sin(to_lat) + Math.Cos(fr_lat) * Math.Cos(to_lat) * Math.Cos(to_lon - fr_lon)
        ' Atan alone gives an angle between -π/2 and π/2; when Y is negative the second term adds
        ' 3.14 to get the obtuse angle, and when Y is positive it adds 0. Example: points 1° apart
        ' on a meridian give Y ≈ 0.99985 and X ≈ 0.01745 rad.
        X = Math.Atan(Math.Sqrt(1 - Y * Y) / Y) + 3.14 * (Y - Math.Abs(Y)) / (2 * Y)

        ' 3963 is the Earth radius in miles; 0.01745 rad × 3963 ≈ 69.17 miles.
        X = X * 3963 'convert to miles
        X = LA_DEMAND.DORVANEXRound(X, 5)
        Return X

    End Function
    ''' <summary>
    ''' Returns the road distance between two points in miles as text rounded to 2 places, "X" when
    ''' no route is found, or the exception message when the request fails.
    ''' </summary>
    Public Function testCR(lat1 As Single, lonx1 As Single, lat2 As Single, lonx2 As Single) As String
        Dim startLatLng As New PointLatLng(lat1, lonx1)
        Dim endLatLng As New PointLatLng(lat2, lonx2)

        Try
            Dim route As MapRoute = OpenStreetMapProvider.Instance.GetRoute(startLatLng, endLatLng, False, False, 16)
            If Not route Is Nothing Then
                Dim r = New GMapRoute(route.Points, "My route")
                testCR = Math.Round(r.Distance * 0.621371192, 2).ToString()
            Else
                testCR = "X"
            End If
        Catch ex As Exception
            testCR = ex.Message

        End Try
    End Function
End Module

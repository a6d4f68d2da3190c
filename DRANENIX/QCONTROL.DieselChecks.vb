' Validates one survey row's diesel fields and reports each inconsistency by setting the shared
' Error_Message_Lat and passing it, with the column it blames, to Fill_In_List. When the row has
' positive diesel volume and an offer answer of 1, it runs outlet-wide rules on access rating,
' pumps, nozzles, prices, simultaneous fueling positions and credit terms. It then runs an
' attendant block and a self-service block, each entered only when that service type has pumps or
' nozzles. A final rule outside that gate flags diesel data entered while volume is zero. No rule
' returns early, so one row can yield many messages, several naming the same column, and the
' pump-type rules read different columns depending on Version1.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms
Imports System.Data
Imports System.Math
Imports Syncfusion.Windows.Forms.Grid
Imports MySql.Data.MySqlClient
Imports Syncfusion.Windows
Imports Syncfusion.Windows.Forms.Tools


Partial Module QCONTROL

    ''' <summary>
    ''' Reads the row only and never writes to it. Every column is taken through NZ with a default
    ''' of 0 before it is compared, and each failing rule makes exactly one Fill_In_List call.
    ''' </summary>
    Public Sub Diesel_Error_Checks(ByVal dr_erroecheck As DataRow)

        ' Reused by every rule and overwritten before each If, so an earlier rule's result never
        ' decides a later one. VB And and Or do not short-circuit, so every column named in an
        ' expression is read; a column missing from the row's table raises an error even when an
        ' earlier operand already settles the result.
        Dim check As Boolean

        ' Everything down to the closing End If needs positive P2_VOL and P2_OFFR_ANS equal to 1.
        ' A row with volume but another offer answer skips all of it. Because the final rule needs
        ' volume of exactly 0, such a row gets no diesel message at all, and neither does a row
        ' with negative volume.
        If NZ(dr_erroecheck("P2_VOL"), 0) > 0 And NZ(dr_erroecheck("P2_OFFR_ANS"), 0) = 1 Then
            ' An access rate of 0 counts as not given.
            check = NZ(dr_erroecheck("DSL_Access_Rate"), 0) = 0
            If check = True Then
                Error_Message_Lat = "Outlet sells diesel but no accessibility rating indicated"
                Fill_In_List(Error_Message_Lat, "DSL_ACCESS_RATE")
            End If

            ' Fires only when both pump counts are 0, so pumps of either service type satisfy it.
            ' The attendant column is the one reported even for an outlet that would be
            ' self-service only.
            check = NZ(dr_erroecheck("DSL_ATTD_PUMPS"), 0) = 0 And NZ(dr_erroecheck("DSL_SELF_PUMPS"), 0) = 0
            If check = True Then
                Error_Message_Lat = "Outlet sells diesel but no pumps indicated"
                Fill_In_List(Error_Message_Lat, "DSL_ATTD_PUMPS")
            End If

            check = NZ(dr_erroecheck("DSL_ATTD_NOZ"), 0) = 0 And NZ(dr_erroecheck("DSL_SELF_NOZ"), 0) = 0
            If check = True Then
                Error_Message_Lat = "Outlet sells diesel but no nozzles indicated"
                Fill_In_List(Error_Message_Lat, "DSL_ATTD_NOZ")
            End If


            ' A nonzero price in any one of the four grade and service columns clears this rule.
            check = NZ(dr_erroecheck("DSL_SELF_GRD1_PRICE"), 0) = 0 And _
                     NZ(dr_erroecheck("DSL_SELF_GRD2_PRICE"), 0) = 0 And _
                     NZ(dr_erroecheck("DSL_ATTD_GRD1_PRICE"), 0) = 0 And _
                     NZ(dr_erroecheck("DSL_ATTD_GRD2_PRICE"), 0) = 0
            If check = True Then
                Error_Message_Lat = "Outlet sells diesel but no prices indicated"
                Fill_In_List(Error_Message_Lat, "DSL_ATTD_GRD1_PRICE")
            End If

            'Error Check 5
            check = NZ(dr_erroecheck("DSL_ATTD_CANOPY_SFP"), 0) = 0 And _
                NZ(dr_erroecheck("DSL_ATTD_NO_CANOPY_SFP"), 0) = 0 And _
                NZ(dr_erroecheck("DSL_SELF_CANOPY_SFP"), 0) = 0 And _
                NZ(dr_erroecheck("DSL_SELF_NO_CANOPY_SFP"), 0) = 0
            ' All four position counts, canopy and no canopy for attendant and self, must not be 0
            ' together.
            If check = True Then
                Error_Message_Lat = "Outlet sells diesel but no SFP indicated"
                Fill_In_List(Error_Message_Lat, "DSL_ATTD_CANOPY_SFP")
            End If

            ' The by-grade position counts are a separate breakdown from the canopy counts; the
            ' rules from the nozzle comparison onward reconcile the two.
            check = NZ(dr_erroecheck("DSL_GRD1_SFP"), 0) = 0 And
                    NZ(dr_erroecheck("DSL_GRD2_SFP"), 0) = 0
            If check = True Then
                Error_Message_Lat = "Outlet has diesel but no SFP by Grade indicated"
                Fill_In_List(Error_Message_Lat, "DSL_GRD1_SFP")
            End If

            'Error Check 7
            check = NZ(dr_erroecheck("DSL_GRD1_SFP"), 0) = 0 And _
                    (NZ(dr_erroecheck("DSL_ATTD_GRD1_PRICE"), 0) > 0 Or _
                    NZ(dr_erroecheck("DSL_SELF_GRD1_PRICE"), 0) > 0)
            ' A grade 1 price from either service type with zero grade 1 positions fails. For
            ' example, attendant price 1.10, self price 0 and GRD1_SFP 0 is flagged, and the
            ' both-grades-zero rule above fires as well.
            If check = True Then
                Error_Message_Lat = "Outlet has Diesel Grade 1 prices but no fueling positions indicated"
                Fill_In_List(Error_Message_Lat, "DSL_GRD1_SFP")
            End If

            check = NZ(dr_erroecheck("DSL_GRD2_SFP"), 0) = 0 And _
                    (NZ(dr_erroecheck("DSL_ATTD_GRD2_PRICE"), 0) > 0 Or _
                    NZ(dr_erroecheck("DSL_SELF_GRD2_PRICE"), 0) > 0)
            If check = True Then
                Error_Message_Lat = "Outlet has Diesel Grade 2 prices but no fueling positions indicated"
                Fill_In_List(Error_Message_Lat, "DSL_GRD2_SFP")
            End If

            'Error Check 8
            check = NZ(dr_erroecheck("DSL_GRD1_SFP"), 0) > 0 And _
                    NZ(dr_erroecheck("DSL_ATTD_GRD1_PRICE"), 0) = 0 And _
                    NZ(dr_erroecheck("DSL_SELF_GRD1_PRICE"), 0) = 0
            ' This is the reverse of the earlier grade rules: positions without any price for that
            ' grade. Together they require prices and positions to agree for each grade.
            If check = True Then
                Error_Message_Lat = "Outlet has Diesel Grade 1 fueling positions but no prices indicated"
                Fill_In_List(Error_Message_Lat, "DSL_ATTD_GRD1_PRICE")
            End If

            check = NZ(dr_erroecheck("DSL_GRD2_SFP"), 0) > 0 And _
                    NZ(dr_erroecheck("DSL_ATTD_GRD2_PRICE"), 0) = 0 And _
                    NZ(dr_erroecheck("DSL_SELF_GRD2_PRICE"), 0) = 0
            If check = True Then
                Error_Message_Lat = "Outlet has Diesel Grade 2 fueling positions but no prices indicated"
                Fill_In_List(Error_Message_Lat, "DSL_ATTD_GRD2_PRICE")
            End If

            'Error Check 9
            check = NZ(dr_erroecheck("DSL_GRD1_SFP"), 0) + NZ(dr_erroecheck("DSL_GRD2_SFP"), 0) > NZ(dr_erroecheck("DSL_ATTD_NOZ"), 0) + NZ(dr_erroecheck("DSL_SELF_NOZ"), 0)
            ' By-grade positions may not exceed all nozzles. For example, GRD1_SFP 3 plus GRD2_SFP
            ' 2 gives 5, while attendant 2 plus self 2 nozzles gives 4, so 5 > 4 is flagged.
            If check = True Then
                Error_Message_Lat = "The Sum of all Diesel fueling positions by grade is > than the total number of nozzles"
                Fill_In_List(Error_Message_Lat, "DSL_GRD1_SFP")
            End If

            ' By-grade positions may not fall short of the canopy total. For example, grades 2 + 1
            ' = 3 against canopy counts 2 + 0 + 2 + 0 = 4 is flagged. With the rules on either
            ' side, the order must be canopy total ≤ by-grade sum ≤ nozzles, and canopy total ≤
            ' nozzles.
            check = NZ(dr_erroecheck("DSL_GRD1_SFP"), 0) + NZ(dr_erroecheck("DSL_GRD2_SFP"), 0) < NZ(dr_erroecheck("DSL_ATTD_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_ATTD_NO_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_SELF_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_SELF_NO_CANOPY_SFP"), 0)
            If check = True Then
                Error_Message_Lat = "The Sum of all Diesel fueling positions by grade is < than the total number of SFPs. Please correct."
                Fill_In_List(Error_Message_Lat, "DSL_GRD1_SFP")
            End If

            check = NZ(dr_erroecheck("DSL_ATTD_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_ATTD_NO_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_SELF_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_SELF_NO_CANOPY_SFP"), 0) > NZ(dr_erroecheck("DSL_ATTD_NOZ"), 0) + NZ(dr_erroecheck("DSL_SELF_NOZ"), 0)
            If check = True Then
                Error_Message_Lat = "The Sum of all Diesel fueling positions is > than the total number of nozzles"
                Fill_In_List(Error_Message_Lat, "DSL_ATTD_CANOPY_SFP")
            End If

            'Error Check 10
            check = NZ(dr_erroecheck("DSL_ATTD_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_ATTD_NO_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_SELF_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_SELF_NO_CANOPY_SFP"), 0) < NZ(dr_erroecheck("DSL_GRD1_SFP"), 0)
            ' The canopy total is compared with grade 1 alone. A total of 3 with GRD1_SFP 4 is
            ' flagged; the message states the same comparison from the grade's side.
            If check = True Then
                Error_Message_Lat = "Grade 1 Simultaneous fueling positions is > than all Diesel fueling positions"
                Fill_In_List(Error_Message_Lat, "DSL_GRD1_SFP")
            End If

            'Error Check 11
            check = NZ(dr_erroecheck("DSL_ATTD_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_ATTD_NO_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_SELF_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_SELF_NO_CANOPY_SFP"), 0) < NZ(dr_erroecheck("DSL_GRD2_SFP"), 0)
            ' This is the same comparison for grade 2. A row can fail it and the grade 1 rule
            ' together.
            If check = True Then
                Error_Message_Lat = "Grade 2 Simultaneous fueling positions is > than all Diesel fueling positions"
                Fill_In_List(Error_Message_Lat, "DSL_GRD2_SFP")
            End If

            'Error Check 12
            check = NZ(dr_erroecheck("DSL_BSNS_CREDIT_PCT"), 0) > 0 And _
                    NZ(dr_erroecheck("DSL_BSNS_CREDIT_DAYS"), 0) = 0
            ' This rule and the next one flag whichever half of the credit terms is missing. Both
            ' zero, or both positive, pass.
            If check = True Then
                Error_Message_Lat = "Outlet has diesel credit percentage but no days"
                Fill_In_List(Error_Message_Lat, "DSL_BSNS_CREDIT_DAYS")
            End If

            check = NZ(dr_erroecheck("DSL_BSNS_CREDIT_DAYS"), 0) > 0 And _
                    NZ(dr_erroecheck("DSL_BSNS_CREDIT_PCT"), 0) = 0
            If check = True Then
                Error_Message_Lat = "Outlet has diesel credit days but no percentage"
                Fill_In_List(Error_Message_Lat, "DSL_BSNS_CREDIT_PCT")
            End If


            ' The block is entered when either attendant count is positive. So the next check can
            ' fire only when pumps are positive and nozzles are 0, and the one after only in the
            ' opposite case.
            If NZ(dr_erroecheck("DSL_ATTD_PUMPS"), 0) > 0 Or NZ(dr_erroecheck("DSL_ATTD_NOZ"), 0) > 0 Then

                If NZ(dr_erroecheck("DSL_ATTD_NOZ"), 0) = 0 Then
                    Error_Message_Lat = "Outlet has no diesel nozzles indicated"
                    Fill_In_List(Error_Message_Lat, "DSL_ATTD_NOZ")
                End If

                If NZ(dr_erroecheck("DSL_ATTD_PUMPS"), 0) = 0 Then
                    Error_Message_Lat = "Outlet has no diesel pumps indicated"
                    Fill_In_List(Error_Message_Lat, "DSL_ATTD_PUMPS")
                End If

                ' For example, 3 attendant pumps with 2 nozzles is flagged; equal counts pass.
                If NZ(dr_erroecheck("DSL_ATTD_PUMPS"), 0) > NZ(dr_erroecheck("DSL_ATTD_NOZ"), 0) Then
                    Error_Message_Lat = "Outlet has more diesel attendant pumps than nozzles"
                    Fill_In_List(Error_Message_Lat, "DSL_ATTD_PUMPS")
                End If

                check = NZ(dr_erroecheck("DSL_ATTD_GRD1_PRICE"), 0) = 0 And _
                        NZ(dr_erroecheck("DSL_ATTD_GRD2_PRICE"), 0) = 0
                ' Only attendant prices count here; self prices do not clear it.
                If check = True Then
                    Error_Message_Lat = "Outlet sells attendant diesel but no prices indicated"
                    Fill_In_List(Error_Message_Lat, "DSL_ATTD_GRD1_PRICE")
                End If

                'Error Check 5
                check = NZ(dr_erroecheck("DSL_ATTD_CANOPY_SFP"), 0) = 0 And _
                    NZ(dr_erroecheck("DSL_ATTD_NO_CANOPY_SFP"), 0) = 0
                ' Attendant positions with and without canopy must not both be 0.
                If check = True Then
                    Error_Message_Lat = "Outlet sells attendant diesel but no simultaneous fueling positions are indicated"
                    Fill_In_List(Error_Message_Lat, "DSL_ATTD_CANOPY_SFP")
                End If

                ' Version1 decides which pump-type columns are read. At 5 or below the rules use
                ' the separate MULTI_HOSE_MPD, MECHANICAL_PUMPS and ELECTRONIC_PUMPS flags; above
                ' 5 they use the single TYPE_OF_PUMP code.
                If Version1 <= 5 Then
                    ' Outlets without a multi-hose flag get a ceiling of 4 nozzles per pump. For
                    ' example, 2 pumps with 9 nozzles gives 9 > 8 and is flagged, while 8 nozzles
                    ' passes.
                    check = NZ(dr_erroecheck("DSL_ATTD_NOZ"), 0) > 4 * NZ(dr_erroecheck("DSL_ATTD_PUMPS"), 0) And _
                        NZ(dr_erroecheck("MULTI_HOSE_MPD"), 0) = 0
                    If check = True Then
                        Error_Message_Lat = "Outlet does not have Multi Hose MPD and number of Diesel nozzles is too large"
                        Fill_In_List(Error_Message_Lat, "DSL_ATTD_PUMPS")
                    End If

                    ' Outlets flagged only mechanical, with no electronic and no multi-hose flag,
                    ' get a stricter ceiling of 2 per pump. For example, 2 pumps with 5 nozzles
                    ' gives 5 > 4 and is flagged.
                    check = NZ(dr_erroecheck("DSL_ATTD_NOZ"), 0) > 2 * NZ(dr_erroecheck("DSL_ATTD_PUMPS"), 0) And _
                        NZ(dr_erroecheck("MECHANICAL_PUMPS"), 0) = 1 And _
                        NZ(dr_erroecheck("ELECTRONIC_PUMPS"), 0) = 0 And _
                        NZ(dr_erroecheck("MULTI_HOSE_MPD"), 0) = 0
                    If check = True Then
                        Error_Message_Lat = "Outlet has mechanical pumps and the number of Diesel attendant nozzles is too large"
                        Fill_In_List(Error_Message_Lat, "MECHANICAL_PUMPS")
                    End If
                Else
                    'TYPE_OF_PUMP: 1 if Mech, 0 if Electronic, 3 if Multi-hose MPD
                    check = NZ(dr_erroecheck("DSL_ATTD_NOZ"), 0) > 4 * NZ(dr_erroecheck("DSL_ATTD_PUMPS"), 0) And _
                        NZ(dr_erroecheck("TYPE_OF_PUMP"), 0) <> 3
                    ' Any code other than 3, including 0 and 1, gets the 4-per-pump ceiling. With
                    ' code 1 and more than 4 nozzles per pump, this rule and the next both fire.
                    If check = True Then
                        Error_Message_Lat = "Outlet does not have Multi Hose MPD and number of Diesel nozzles is too large"
                        Fill_In_List(Error_Message_Lat, "DSL_ATTD_PUMPS")
                    End If

                    check = NZ(dr_erroecheck("DSL_ATTD_NOZ"), 0) > 2 * NZ(dr_erroecheck("DSL_ATTD_PUMPS"), 0) And _
                        NZ(dr_erroecheck("TYPE_OF_PUMP"), 0) = 1
                    ' Only code 1 gets the 2-per-pump ceiling. For example, 3 pumps with 7 nozzles
                    ' gives 7 > 6 and is flagged.
                    If check = True Then
                        Error_Message_Lat = "Outlet has mechanical pumps and the number of Diesel attendant nozzles is too large"
                        Fill_In_List(Error_Message_Lat, "TYPE_OF_PUMP")
                    End If
                End If

                'Error Check 10
                check = NZ(dr_erroecheck("DSL_ATTD_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_ATTD_NO_CANOPY_SFP"), 0) > NZ(dr_erroecheck("DSL_ATTD_NOZ"), 0)
                ' Attendant positions, canopy plus no canopy, may not exceed attendant nozzles.
                ' For example, 3 + 2 against 4 nozzles is flagged.
                If check = True Then
                    Error_Message_Lat = "The Sum of attendant Diesel fueling positions is > than the attendant number of nozzles"
                    Fill_In_List(Error_Message_Lat, "DSL_ATTD_CANOPY_SFP")
                End If

                'Error Check 5
                check = NZ(dr_erroecheck("DSL_ATTD_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_ATTD_NO_CANOPY_SFP"), 0) > 2 * NZ(dr_erroecheck("DSL_ATTD_PUMPS"), 0)
                ' Positions are capped at twice the pump count. For example, 2 pumps with 3 + 2
                ' positions gives 5 > 4 and is flagged.
                If check = True Then
                    Error_Message_Lat = "Outlet has more than 2 diesel attendant fueling positions per pump"
                    Fill_In_List(Error_Message_Lat, "DSL_ATTD_CANOPY_SFP")
                End If

                'Error Check 12
                check = NZ(dr_erroecheck("DSL_ATTD_GRD1_PRICE"), 0) = 0 And _
                        NZ(dr_erroecheck("DSL_ATTD_GRD1_PRICE_POST"), 0) = 1
                ' A posted flag of exactly 1 with a price of 0 fails; any other flag value is
                ' ignored.
                If check = True Then
                    Error_Message_Lat = "Outlet has diesel attendant Grade 1 price posted but no price indicated"
                    Fill_In_List(Error_Message_Lat, "DSL_ATTD_GRD1_PRICE")
                End If

                check = NZ(dr_erroecheck("DSL_ATTD_GRD2_PRICE"), 0) = 0 And _
                        NZ(dr_erroecheck("DSL_ATTD_GRD2_PRICE_POST"), 0) = 1
                If check = True Then
                    Error_Message_Lat = "Outlet has diesel attendant Grade 2 price posted but no price indicated"
                    Fill_In_List(Error_Message_Lat, "DSL_ATTD_GRD2_PRICE")
                End If

                check = NZ(dr_erroecheck("DSL_ATTD_GRD1_PRICE"), 0) > 0 And _
                        NZ(dr_erroecheck("DSL_ATTD_GRD2_PRICE"), 0) > 0
                ' Grades are compared only when both prices are positive, so a grade left blank
                ' never triggers this. Grade 1 above grade 2 fails; equal prices pass.
                If check = True Then
                    'Error Check 22
                    check = NZ(dr_erroecheck("DSL_ATTD_GRD1_PRICE"), 0) > NZ(dr_erroecheck("DSL_ATTD_GRD2_PRICE"), 0)
                    If check = True Then
                        Error_Message_Lat = "Outlet has Diesel Attendant Grade 1 price higher than Grade 2"
                        Fill_In_List(Error_Message_Lat, "DSL_ATTD_GRD1_PRICE")
                    End If
                End If

            End If

            ' Covers what the attendant block cannot: that block is skipped when pumps and nozzles
            ' are both 0. Attendant positions or prices entered without them are caught here
            ' instead, and reported against attendant pumps.
            check = (NZ(dr_erroecheck("DSL_ATTD_CANOPY_SFP"), 0) > 0 Or _
                    NZ(dr_erroecheck("DSL_ATTD_NO_CANOPY_SFP"), 0) > 0 Or _
                    NZ(dr_erroecheck("DSL_ATTD_GRD1_PRICE"), 0) > 0 Or _
                    NZ(dr_erroecheck("DSL_ATTD_GRD2_PRICE"), 0) > 0) And _
                    (NZ(dr_erroecheck("DSL_ATTD_PUMPS"), 0) = 0 And _
                    NZ(dr_erroecheck("DSL_ATTD_NOZ"), 0) = 0)

            If check = True Then
                Error_Message_Lat = "Outlet is missing Diesel attendant pumps and nozzles"
                Fill_In_List(Error_Message_Lat, "DSL_ATTD_PUMPS")
            End If

            ' Mirrors the attendant block with the self columns; the same entry condition and the
            ' same one-sided count checks apply.
            check = NZ(dr_erroecheck("DSL_SELF_PUMPS"), 0) > 0 Or NZ(dr_erroecheck("DSL_SELF_NOZ"), 0) > 0
            If check = True Then

                If NZ(dr_erroecheck("DSL_SELF_NOZ"), 0) = 0 Then
                    Error_Message_Lat = "Outlet has no diesel self nozzles indicated"
                    Fill_In_List(Error_Message_Lat, "DSL_SELF_NOZ")
                End If

                If NZ(dr_erroecheck("DSL_SELF_PUMPS"), 0) = 0 Then
                    Error_Message_Lat = "Outlet has no diesel self pumps indicated"
                    Fill_In_List(Error_Message_Lat, "DSL_SELF_PUMPS")
                End If

                ' For example, 4 self pumps with 3 nozzles is flagged.
                If NZ(dr_erroecheck("DSL_SELF_PUMPS"), 0) > NZ(dr_erroecheck("DSL_SELF_NOZ"), 0) Then
                    Error_Message_Lat = "Outlet has more diesel self pumps than nozzles"
                    Fill_In_List(Error_Message_Lat, "DSL_SELF_PUMPS")
                End If

                check = NZ(dr_erroecheck("DSL_SELF_GRD1_PRICE"), 0) = 0 And _
                        NZ(dr_erroecheck("DSL_SELF_GRD2_PRICE"), 0) = 0
                ' Only self prices count here; attendant prices do not clear it.
                If check = True Then
                    Error_Message_Lat = "Outlet sells self diesel but no prices indicated"
                    Fill_In_List(Error_Message_Lat, "DSL_SELF_GRD1_PRICE")
                End If

                'Error Check 5
                check = NZ(dr_erroecheck("DSL_SELF_CANOPY_SFP"), 0) = 0 And _
                    NZ(dr_erroecheck("DSL_SELF_NO_CANOPY_SFP"), 0) = 0
                If check = True Then
                    Error_Message_Lat = "Outlet has self diesel but no simultaneous fueling positions indicated"
                    Fill_In_List(Error_Message_Lat, "DSL_SELF_CANOPY_SFP")
                End If

                ' The same Version1 split and the same ceilings apply: 4 nozzles per pump unless
                ' the outlet is multi-hose, and 2 per pump for mechanical-only outlets.
                If Version1 <= 5 Then
                    check = NZ(dr_erroecheck("DSL_SELF_NOZ"), 0) > 4 * NZ(dr_erroecheck("DSL_SELF_PUMPS"), 0) And _
                        NZ(dr_erroecheck("MULTI_HOSE_MPD"), 0) = 0
                    If check = True Then
                        Error_Message_Lat = "Outlet does not have Multi Hose MPD and number of nozzles is too large"
                        Fill_In_List(Error_Message_Lat, "DSL_SELF_PUMPS")
                    End If

                    check = NZ(dr_erroecheck("DSL_SELF_NOZ"), 0) > 2 * NZ(dr_erroecheck("DSL_SELF_PUMPS"), 0) And _
                        NZ(dr_erroecheck("MECHANICAL_PUMPS"), 0) = 1 And _
                        NZ(dr_erroecheck("ELECTRONIC_PUMPS"), 0) = 0 And _
                        NZ(dr_erroecheck("MULTI_HOSE_MPD"), 0) = 0
                    If check = True Then
                        Error_Message_Lat = "Outlet has mechanical pumps and the number of Diesel self nozzles is too large"
                        Fill_In_List(Error_Message_Lat, "MECHANICAL_PUMPS")
                    End If
                Else
                    'TYPE_OF_PUMP: 1 if Mech, 0 if Electronic, 3 if Multi-hose MPD
                    check = NZ(dr_erroecheck("DSL_SELF_NOZ"), 0) > 4 * NZ(dr_erroecheck("DSL_SELF_PUMPS"), 0) And _
                        NZ(dr_erroecheck("TYPE_OF_PUMP"), 0) <> 3
                    ' Codes 0 and 1 both get the 4-per-pump ceiling. For example, 1 self pump with
                    ' 5 nozzles is flagged.
                    If check = True Then
                        Error_Message_Lat = "Outlet does not have Multi Hose MPD and number of nozzles is too large"
                        Fill_In_List(Error_Message_Lat, "TYPE_OF_PUMP")
                    End If

                    check = NZ(dr_erroecheck("DSL_SELF_NOZ"), 0) > 2 * NZ(dr_erroecheck("DSL_SELF_PUMPS"), 0) And _
                        NZ(dr_erroecheck("TYPE_OF_PUMP"), 0) = 1
                    If check = True Then
                        Error_Message_Lat = "Outlet has mechanical pumps and the number of Diesel self nozzles is too large"
                        Fill_In_List(Error_Message_Lat, "TYPE_OF_PUMP")
                    End If
                End If

                'Error Check 10
                check = NZ(dr_erroecheck("DSL_SELF_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_SELF_NO_CANOPY_SFP"), 0) > NZ(dr_erroecheck("DSL_SELF_NOZ"), 0)
                ' Self positions may not exceed self nozzles.
                If check = True Then
                    Error_Message_Lat = "The Sum of self Diesel fueling positions is > than the self number of nozzles"
                    Fill_In_List(Error_Message_Lat, "DSL_SELF_CANOPY_SFP")
                End If

                'Error Check 5
                check = NZ(dr_erroecheck("DSL_SELF_CANOPY_SFP"), 0) + NZ(dr_erroecheck("DSL_SELF_NO_CANOPY_SFP"), 0) > 2 * NZ(dr_erroecheck("DSL_SELF_PUMPS"), 0)
                ' For example, 1 self pump with 2 + 1 positions gives 3 > 2 and is flagged.
                If check = True Then
                    Error_Message_Lat = "Outlet has more than 2 diesel self fueling positions per pump"
                    Fill_In_List(Error_Message_Lat, "DSL_SELF_CANOPY_SFP")
                End If

                'Error Check 12
                check = NZ(dr_erroecheck("DSL_SELF_GRD1_PRICE"), 0) = 0 And _
                        NZ(dr_erroecheck("DSL_SELF_GRD1_PRICE_POST"), 0) = 1
                ' The self posted flag must be exactly 1 to matter, as on the attendant side.
                If check = True Then
                    Error_Message_Lat = "Outlet has diesel Self Grade 1 price posted but no price indicated"
                    Fill_In_List(Error_Message_Lat, "DSL_SELF_GRD1_PRICE")
                End If

                check = NZ(dr_erroecheck("DSL_SELF_GRD2_PRICE"), 0) = 0 And _
                        NZ(dr_erroecheck("DSL_SELF_GRD2_PRICE_POST"), 0) = 1
                If check = True Then
                    Error_Message_Lat = "Outlet has diesel Self Grade 2 price posted but no price indicated"
                    Fill_In_List(Error_Message_Lat, "DSL_SELF_GRD2_PRICE")
                End If

                check = NZ(dr_erroecheck("DSL_SELF_GRD1_PRICE"), 0) > 0 And _
                        NZ(dr_erroecheck("DSL_SELF_GRD2_PRICE"), 0) > 0

                ' The grade order is compared only when both self prices are positive; equal
                ' prices pass.
                If check = True Then
                    'Error Check 22
                    check = NZ(dr_erroecheck("DSL_SELF_GRD1_PRICE"), 0) > NZ(dr_erroecheck("DSL_SELF_GRD2_PRICE"), 0)
                    If check = True Then
                        Error_Message_Lat = "Outlet has Diesel Self Grade 1 price higher than Grade 2"
                        Fill_In_List(Error_Message_Lat, "DSL_SELF_GRD1_PRICE")
                    End If
                End If

                'Error Check 22
                check = NZ(dr_erroecheck("DSL_SELF_GRD1_PRICE"), 0) > 0 And _
                    NZ(dr_erroecheck("DSL_ATTD_GRD1_PRICE"), 0) > 0

                ' Self and attendant grade 1 prices are compared only when both are positive. The
                ' rule sits inside the self block, so an outlet without self pumps or nozzles
                ' never reaches it. For example, attendant 1.20 and self 1.25 is flagged; equal
                ' prices pass.
                If check = True Then
                    'Error Check 22
                    check = NZ(dr_erroecheck("DSL_ATTD_GRD1_PRICE"), 0) < NZ(dr_erroecheck("DSL_SELF_GRD1_PRICE"), 0)
                    If check = True Then
                        Error_Message_Lat = "Outlet has Diesel Attendant Grade 1 price lower than Self Grade 1"
                        Fill_In_List(Error_Message_Lat, "DSL_SELF_GRD1_PRICE")
                    End If
                End If

                'Error Check 22
                check = NZ(dr_erroecheck("DSL_SELF_GRD2_PRICE"), 0) > 0 And _
                    NZ(dr_erroecheck("DSL_ATTD_GRD2_PRICE"), 0) > 0

                ' The same attendant-versus-self comparison is made for grade 2, under the same
                ' conditions.
                If check = True Then
                    'Error Check 22
                    check = NZ(dr_erroecheck("DSL_ATTD_GRD2_PRICE"), 0) < NZ(dr_erroecheck("DSL_SELF_GRD2_PRICE"), 0)
                    If check = True Then
                        Error_Message_Lat = "Outlet has Diesel Attendant Grade 2 price lower than Self Grade 2"
                        Fill_In_List(Error_Message_Lat, "DSL_SELF_GRD2_PRICE")
                    End If
                End If

            End If

            ' Catches self positions or prices entered while self pumps and nozzles are both 0,
            ' which the self block above skips.
            check = (NZ(dr_erroecheck("DSL_SELF_CANOPY_SFP"), 0) > 0 Or _
                    NZ(dr_erroecheck("DSL_SELF_NO_CANOPY_SFP"), 0) > 0 Or _
                    NZ(dr_erroecheck("DSL_SELF_GRD1_PRICE"), 0) > 0 Or _
                    NZ(dr_erroecheck("DSL_SELF_GRD2_PRICE"), 0) > 0) And _
                    (NZ(dr_erroecheck("DSL_SELF_PUMPS"), 0) = 0 And _
                    NZ(dr_erroecheck("DSL_SELF_NOZ"), 0) = 0)

            If check = True Then
                Error_Message_Lat = "Outlet is missing Diesel self pumps and nozzles"
                Fill_In_List(Error_Message_Lat, "DSL_SELF_PUMPS")
            End If


        End If

        ' This runs for every row, outside the volume gate, and ignores P2_OFFR_ANS. It fires when
        ' volume is 0 and any diesel count, price, credit, access or by-grade column is positive,
        ' or any posted flag equals 1. For example, volume 0 with DSL_SELF_NOZ 2 is flagged.
        check = NZ(dr_erroecheck("P2_VOL"), 0) = 0 And
            (NZ(dr_erroecheck("DSL_ATTD_PUMPS"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_SELF_PUMPS"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_ATTD_NOZ"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_SELF_NOZ"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_ATTD_CANOPY_SFP"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_ATTD_NO_CANOPY_SFP"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_SELF_CANOPY_SFP"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_SELF_NO_CANOPY_SFP"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_ATTD_GRD1_PRICE"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_ATTD_GRD2_PRICE"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_SELF_GRD1_PRICE"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_SELF_GRD2_PRICE"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_ATTD_GRD1_PRICE_POST"), 0) = 1 Or
            NZ(dr_erroecheck("DSL_ATTD_GRD2_PRICE_POST"), 0) = 1 Or
            NZ(dr_erroecheck("DSL_SELF_GRD1_PRICE_POST"), 0) = 1 Or
            NZ(dr_erroecheck("DSL_SELF_GRD2_PRICE_POST"), 0) = 1 Or
            NZ(dr_erroecheck("DSL_Access_Rate"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_BSNS_CREDIT_PCT"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_BSNS_CREDIT_DAYS"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_GRD1_SFP"), 0) > 0 Or
            NZ(dr_erroecheck("DSL_GRD2_SFP"), 0) > 0
            )


        ' Only one message is produced however many diesel columns are filled, and it is reported
        ' against the volume column.
        If check = True Then
            Error_Message_Lat = "One or more Diesel items available but no survey volume indicated"
            Fill_In_List(Error_Message_Lat, "P2_VOL")
        End If


    End Sub

End Module

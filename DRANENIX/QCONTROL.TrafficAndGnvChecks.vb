' Validates one survey DataRow for traffic counts and GNV product fields, listing one message and
' its column name for each inconsistency found. Both routines follow the same pattern. Each reads
' a column through NZ with a fallback and tests it. On a finding, it sets the module-level
' Error_Message_Lat and passes that with the offending column name to Fill_In_List, so the
' variable holds only the most recent message. Traffic_Error_Checks also reads the PRODS table
' before asking for GNV traffic, and it traps runtime errors with a message box.
' GNV_Product_Error_Checks has no handler, so its errors reach the caller.
Imports BraviVel

Partial Module QCONTROL


    ''' <summary>
    ''' Checks primary traffic on every row, then applies secondary-address rules chosen by
    ''' SITE_LOCATION. Code 2 always requires secondary values. Code 5 requires them only when
    ''' ADDRESS_SECONDARY is filled. Code 1 rejects positive secondary values. Any other code skips
    ''' the secondary checks.
    ''' </summary>
    Public Sub Traffic_Error_Checks(ByVal dr_erroecheck As DataRow)
        ' Any runtime error jumps to Err_Ex, shows the error and abandons the remaining checks;
        ' findings already passed to Fill_In_List stay listed. This includes a PRODS query that
        ' returns no rows at Rows(0).
        On Error GoTo Err_Ex

  
        ' Primary gasoline and diesel traffic are required whatever the site location is.
        If NZ(dr_erroecheck("ADDRESS1_TRAFFIC"), 0) = 0 Then
            Error_Message_Lat = "No primary gasoline Traffic indicated "
            Fill_In_List(Error_Message_Lat, "ADDRESS1_TRAFFIC")
        End If

        If NZ(dr_erroecheck("DSL_ADR1_AADT_TRAFF"), 0) = 0 Then
            Error_Message_Lat = "No primary diesel traffic indicated "
            Fill_In_List(Error_Message_Lat, "DSL_ADR1_AADT_TRAFF")
        End If


        ' The offered flag is used directly as a condition, so any nonzero value counts as
        ' offered. For example, a value of 2 enters here, although GNV_Product_Error_Checks runs
        ' its detailed checks only for exactly 1.
        If NZ(dr_erroecheck("p4_offr_ans"), 0) Then

            ' VB And does not short-circuit, so the PRODS query runs each time this line is
            ' reached, even when CNG_ADDR1_TRAFF is nonzero. GNV traffic is required only when
            ' MODELED for Ref_Prod 4 equals 1.
            If NZ(dr_erroecheck("CNG_ADDR1_TRAFF"), 0) = 0 And BD.QueryView("select MODELED from PRODS where Ref_Prod = 4 ").Rows(0)(0) = 1 Then
                Error_Message_Lat = "No primary GNV traffic indicated "
                Fill_In_List(Error_Message_Lat, "CNG_ADDR1_TRAFF")

            End If
        End If

        ' Code 2 requires secondary gasoline and diesel traffic unconditionally, and secondary GNV
        ' traffic under the same offered-and-modeled gate as the primary check.
        If NZ(dr_erroecheck("SITE_LOCATION"), 0) = 2 Then

            If NZ(dr_erroecheck("ADDRESS2_TRAFFIC"), 0) = 0 Then

                Error_Message_Lat = "Site Location requires secondary gasoline Traffic "
                Fill_In_List(Error_Message_Lat, "ADDRESS2_TRAFFIC")
            End If
            If NZ(dr_erroecheck("p4_offr_ans"), 0) Then

                If NZ(dr_erroecheck("CNG_ADDR2_TRAFF"), 0) = 0 And BD.QueryView("select MODELED from PRODS where Ref_Prod = 4 ").Rows(0)(0) = 1 Then
                    Error_Message_Lat = "Site Location requires secondary GNV Traffic "
                    Fill_In_List(Error_Message_Lat, "CNG_ADDR2_TRAFF")
                End If
            End If

            If NZ(dr_erroecheck("DSL_ADR2_AADT_TRAFF"), 0) = 0 Then

                Error_Message_Lat = "Site Location requires secondary diesel Traffic "
                Fill_In_List(Error_Message_Lat, "DSL_ADR2_AADT_TRAFF")
            End If

        End If

        'only check if there is a secondary address
        If NZ(dr_erroecheck("SITE_LOCATION"), 0) = 5 Then


            ' An empty ADDRESS_SECONDARY skips every secondary check for code 5, so such a row
            ' yields no secondary finding.
            If NZ(dr_erroecheck("ADDRESS_SECONDARY"), "") <> "" Then

                If NZ(dr_erroecheck("ADDRESS2_TRAFFIC"), 0) = 0 Then

                    Error_Message_Lat = "Site Location requires secondary gasoline Traffic "
                    Fill_In_List(Error_Message_Lat, "ADDRESS2_TRAFFIC")
                End If

                If NZ(dr_erroecheck("p4_offr_ans"), 0) Then

                    If NZ(dr_erroecheck("CNG_ADDR2_TRAFF"), 0) = 0 And BD.QueryView("select MODELED from PRODS where Ref_Prod = 4 ").Rows(0)(0) = 1 Then
                        Error_Message_Lat = "Site Location requires secondary GNV Traffic "
                        Fill_In_List(Error_Message_Lat, "CNG_ADDR2_TRAFF")
                    End If
                End If


                If NZ(dr_erroecheck("DSL_ADR2_AADT_TRAFF"), 0) = 0 Then

                    Error_Message_Lat = "Site Location requires secondary diesel Traffic "
                    Fill_In_List(Error_Message_Lat, "DSL_ADR2_AADT_TRAFF")
                End If

            End If
        End If

        ' Code 1 reverses the rule: a positive secondary count is the finding, and zero passes.
        If NZ(dr_erroecheck("SITE_LOCATION"), 0) = 1 Then

            If NZ(dr_erroecheck("ADDRESS2_TRAFFIC"), 0) > 0 Then
                Error_Message_Lat = "Site Location does not require secondary gasoline Traffic"
                Fill_In_List(Error_Message_Lat, "ADDRESS2_TRAFFIC")
            End If

            If NZ(dr_erroecheck("DSL_ADR2_AADT_TRAFF"), 0) > 0 Then

                Error_Message_Lat = "Site Location does not require secondary diesel Traffic"
                Fill_In_List(Error_Message_Lat, "DSL_ADR2_AADT_TRAFF")
            End If

            'secondary.cng_addr2_traff
            If NZ(dr_erroecheck("p4_offr_ans"), 0) Then

                ' Same offered flag and PRODS gate as the other GNV traffic checks, but here a
                ' positive count is what gets reported.
                If NZ(dr_erroecheck("CNG_ADDR2_TRAFF"), 0) > 0 And BD.QueryView("select MODELED from PRODS where Ref_Prod = 4 ").Rows(0)(0) = 1 Then
                    Error_Message_Lat = "Site Location does not require secondary GNV Traffic"
                    Fill_In_List(Error_Message_Lat, "CNG_ADDR2_TRAFF")

                End If
            End If


        End If
Exit_Err:
        Exit Sub


Err_Ex:
        MsgBox(Err.Description)
        ' Resume clears the error state before leaving, so the caller sees a normal return.
        Resume Exit_Err
    End Sub

    ''' <summary>
    ''' Cross-checks GNV volume, the offered flag, pumps, nozzles, fueling positions (canopy plus
    ''' no-canopy) and prices. The detailed checks run only when volume is positive and P4_OFFR_ANS
    ''' is exactly 1, and the final check covers rows whose flag is 0.
    ''' </summary>
    Public Sub GNV_Product_Error_Checks(ByVal dr_erroecheck As DataRow)

        Dim bln_err_chk As Boolean

        ' This test and the next are mutually exclusive on the flag. A positive volume with a flag
        ' of 2 passes both and skips the final flag-0 check as well.
        bln_err_chk = NZ(dr_erroecheck("P4_VOL"), 0) > 0 And NZ(dr_erroecheck("P4_OFFR_ANS"), 0) = 0
        If bln_err_chk Then
            Error_Message_Lat = "Warning: GNV vol>0 but GNV offered flag is not indicated"
            Fill_In_List(Error_Message_Lat, "P4_OFFR_ANS")
        End If

        bln_err_chk = NZ(dr_erroecheck("P4_VOL"), 0) > 0 And NZ(dr_erroecheck("P4_OFFR_ANS"), 0) = 1
        If bln_err_chk Then

            ' Uses an empty-string fallback rather than 0 because the brand is text.
            bln_err_chk = NZ(dr_erroecheck("P4_BR_NAME"), "") = ""
            If bln_err_chk Then
                Error_Message_Lat = "No Brand name indicated"
                Fill_In_List(Error_Message_Lat, "P4_BR_NAME")
            End If

            bln_err_chk = NZ(dr_erroecheck("CNG_PUMPS"), 0) = 0
            If bln_err_chk Then
                Error_Message_Lat = "Outlet Sells GNV but no GNV Pumps indicated"
                Fill_In_List(Error_Message_Lat, "CNG_PUMPS")
            End If

            bln_err_chk = NZ(dr_erroecheck("GNV_Accesibilidad"), 0) = 0
            If bln_err_chk Then
                Error_Message_Lat = "Outlet sells GNV but no GNV accessibility  indicated"
                Fill_In_List(Error_Message_Lat, "GNV_Accesibilidad")
            End If

            bln_err_chk = NZ(dr_erroecheck("Disposicion_Islas_GNV"), 0) = 0
            If bln_err_chk Then
                Error_Message_Lat = "Outlet sells GNV but no Disposicion_Islas_GNV  indicated"
                Fill_In_List(Error_Message_Lat, "Disposicion_Islas_GNV")
            End If


            bln_err_chk = NZ(dr_erroecheck("CNG_NOZ"), 0) = 0
            If bln_err_chk Then
                Error_Message_Lat = "Outlet sells GNV but no nozzles indicated"
                Fill_In_List(Error_Message_Lat, "CNG_NOZ")
            End If

            ' A zero price can be reported here and again by the price checks further down, so one
            ' missing price may produce several CNG_PRICE entries.
            bln_err_chk = NZ(dr_erroecheck("CNG_PRICE"), 0) = 0
            If bln_err_chk Then
                Error_Message_Lat = "Outlet sells GNV but no prices indicated"
                Fill_In_List(Error_Message_Lat, "CNG_PRICE")
            End If

            ' The same condition is tested again inside the pumps-or-nozzles block, so a row with
            ' pumps but no positions gets two CNG_CANOPY_SFP messages.
            bln_err_chk = NZ(dr_erroecheck("CNG_CANOPY_SFP"), 0) = 0 And NZ(dr_erroecheck("CNG_NO_CANOPY_SFP"), 0) = 0
            If bln_err_chk Then
                Error_Message_Lat = "Outlet sells GNV but no SFPs indicated"
                Fill_In_List(Error_Message_Lat, "CNG_CANOPY_SFP")
            End If

            bln_err_chk = NZ(dr_erroecheck("CNG_PRICE"), 0) = 0 And (NZ(dr_erroecheck("CNG_CANOPY_SFP"), 0) > 0 Or NZ(dr_erroecheck("CNG_NO_CANOPY_SFP"), 0) > 0)
            If bln_err_chk Then
                Error_Message_Lat = "Outlet has GNV fueling positions but no prices indicated"
                Fill_In_List(Error_Message_Lat, "CNG_PRICE")
            End If

            ' The unary plus leaves the nozzle count unchanged. For example, 3 canopy plus 2
            ' no-canopy positions against 4 nozzles gives 5 > 4 and is flagged.
            bln_err_chk = NZ(dr_erroecheck("CNG_CANOPY_SFP"), 0) + NZ(dr_erroecheck("CNG_NO_CANOPY_SFP"), 0) > +NZ(dr_erroecheck("CNG_NOZ"), 0)
            If bln_err_chk Then
                Error_Message_Lat = "The Sum of all GNV fueling positions is > than the total number of nozzles"
                Fill_In_List(Error_Message_Lat, "CNG_CANOPY_SFP")
            End If

            ' Entered when pumps or nozzles is positive. The two zero checks inside can therefore
            ' fire only when the other count holds the value.
            bln_err_chk = NZ(dr_erroecheck("CNG_PUMPS"), 0) > 0 Or NZ(dr_erroecheck("CNG_NOZ"), 0) > 0
            If bln_err_chk Then
                bln_err_chk = NZ(dr_erroecheck("CNG_NOZ"), 0) = 0
                If bln_err_chk Then
                    Error_Message_Lat = "Outlet has GNV attendant pumps but no nozzles indicated"
                    Fill_In_List(Error_Message_Lat, "CNG_NOZ")
                End If

                bln_err_chk = NZ(dr_erroecheck("CNG_PUMPS"), 0) = 0
                If bln_err_chk Then
                    Error_Message_Lat = "Outlet has GNV nozzles but no pumps indicated"
                    Fill_In_List(Error_Message_Lat, "CNG_PUMPS")
                End If

                ' For example, 3 pumps with 2 nozzles is flagged, while equal counts pass.
                bln_err_chk = NZ(dr_erroecheck("CNG_PUMPS"), 0) > NZ(dr_erroecheck("CNG_NOZ"), 0)
                If bln_err_chk Then
                    Error_Message_Lat = "Outlet has more GNV attendant pumps than nozzles"
                    Fill_In_List(Error_Message_Lat, "CNG_PUMPS")
                End If

                bln_err_chk = NZ(dr_erroecheck("CNG_CANOPY_SFP"), 0) = 0 And NZ(dr_erroecheck("CNG_NO_CANOPY_SFP"), 0) = 0
                If bln_err_chk Then
                    Error_Message_Lat = "Outlet sells GNV but no simultaneous fueling positions are indicated"
                    Fill_In_List(Error_Message_Lat, "CNG_CANOPY_SFP")
                End If

                bln_err_chk = NZ(dr_erroecheck("CNG_PRICE"), 0) = 0
                If bln_err_chk Then
                    Error_Message_Lat = "Outlet sells attendant GNV but no prices indicated"
                    Fill_In_List(Error_Message_Lat, "CNG_PRICE")
                End If

                ' Allows up to four nozzles per pump without multi-hose dispensers. With 2 pumps,
                ' 9 nozzles exceeds 8 and is flagged, while 8 passes.
                bln_err_chk = NZ(dr_erroecheck("CNG_NOZ"), 0) > 4 * NZ(dr_erroecheck("CNG_PUMPS"), 0) _
                            And NZ(dr_erroecheck("MULTI_HOSE_MPD"), 0) = 0
                If bln_err_chk Then
                    Error_Message_Lat = "Outlet does not have Multi Hose MPD and number of GNV attendant nozzles is too large"
                    Fill_In_List(Error_Message_Lat, "CNG_PUMPS")

                End If

                ' Sets a tighter limit of two nozzles per pump when pumps are only mechanical and
                ' not multi-hose. With 2 pumps, 5 nozzles is flagged, and 9 would also trip the
                ' four-per-pump check above.
                bln_err_chk = NZ(dr_erroecheck("CNG_NOZ"), 0) > 2 * NZ(dr_erroecheck("CNG_PUMPS"), 0) _
                            And NZ(dr_erroecheck("MECHANICAL_PUMPS"), 0) = 1 _
                            And NZ(dr_erroecheck("ELECTRONIC_PUMPS"), 0) = 0 _
                            And NZ(dr_erroecheck("MULTI_HOSE_MPD"), 0) = 0

                If bln_err_chk Then
                    Error_Message_Lat = "Outlet has mechanical pumps and the number of GNV attendant nozzles is too large"
                    Fill_In_List(Error_Message_Lat, "MECHANICAL_PUMPS")
                End If

                ' Repeats the position-versus-nozzle comparison made before this block, so a row
                ' reaching here with too many positions gets both messages.
                bln_err_chk = NZ(dr_erroecheck("CNG_CANOPY_SFP"), 0) + NZ(dr_erroecheck("CNG_NO_CANOPY_SFP"), 0) > NZ(dr_erroecheck("CNG_NOZ"), 0)
                If bln_err_chk Then
                    Error_Message_Lat = "The Sum of attendant GNV fueling positions is > than the number of attendant nozzles"
                    Fill_In_List(Error_Message_Lat, "CNG_CANOPY_SFP")
                End If

                ' For example, 3 pumps allow 6 positions, so 4 canopy plus 3 no-canopy gives 7 and
                ' is flagged.
                bln_err_chk = NZ(dr_erroecheck("CNG_CANOPY_SFP"), 0) + NZ(dr_erroecheck("CNG_NO_CANOPY_SFP"), 0) > 2 * NZ(dr_erroecheck("CNG_PUMPS"), 0)
                If bln_err_chk Then
                    Error_Message_Lat = "Outlet has more than two GNV attendant fueling positions per pump"
                    Fill_In_List(Error_Message_Lat, "CNG_CANOPY_SFP")
                End If

                ' Only a CNG_PRICE_POST of exactly 1 counts as a posted price.
                bln_err_chk = NZ(dr_erroecheck("CNG_PRICE"), 0) = 0 And NZ(dr_erroecheck("CNG_PRICE_POST"), 0) = 1
                If bln_err_chk Then
                    Error_Message_Lat = "Outlet has GNV attendant Grade 1 price posted but no price indicated"
                    Fill_In_List(Error_Message_Lat, "CNG_PRICE")
                End If

            End If


            ' for both self and att service - no pumps or nozzles
            bln_err_chk = (NZ(dr_erroecheck("CNG_CANOPY_SFP"), 0) > 0 Or NZ(dr_erroecheck("CNG_NO_CANOPY_SFP"), 0) > 0 Or NZ(dr_erroecheck("CNG_PRICE"), 0) > 0) _
                          And (NZ(dr_erroecheck("CNG_PUMPS"), 0) = 0 And NZ(dr_erroecheck("CNG_NOZ"), 0) = 0)

            ' Covers the case the pumps-or-nozzles block skips: positions or a price present while
            ' both pumps and nozzles are zero.
            If bln_err_chk Then
                Error_Message_Lat = "Outlet is missing GNV attendant pumps and nozzles"
                Fill_In_List(Error_Message_Lat, "CNG_PUMPS")
            End If



        End If
        ' end of P4 true

        ' for p4 false

        bln_err_chk = NZ(dr_erroecheck("P4_OFFR_ANS"), 0) = 0
        ' Runs whatever the volume is. With the flag at 0, any pump, nozzle, position, price or
        ' posted-price value is reported under P4_VOL. This is in addition to the flag warning
        ' given earlier when volume is also positive.
        If bln_err_chk Then
            bln_err_chk = NZ(dr_erroecheck("CNG_PUMPS"), 0) > 0 Or NZ(dr_erroecheck("CNG_NOZ"), 0) > 0 Or NZ(dr_erroecheck("CNG_CANOPY_SFP"), 0) > 0 Or
                NZ(dr_erroecheck("CNG_NO_CANOPY_SFP"), 0) > 0 Or NZ(dr_erroecheck("CNG_PRICE"), 0) > 0 Or NZ(dr_erroecheck("CNG_PRICE_POST"), 0) = 1

            If bln_err_chk Then
                Error_Message_Lat = "One or more GNV items available but no survey volume indicated"
                Fill_In_List(Error_Message_Lat, "P4_VOL")
            End If
        End If

    End Sub

End Module

' Checks one outlet record held in a DataRow against field-consistency rules, and reports each
' rule it breaks by calling Fill_In_List with a message and the column name to blame. The two
' flags passed in are copied to module-level ModelGNV1 and ModelTC, and the shared error text and
' index are reset before any rule runs. General identity, location and street rules apply to every
' row. Operating details and the per-product routines run only when TYPE_OF_OPERATION is between 1
' and 4. Any exception is shown in a message box and ends the remaining checks for that row.
Partial Module QCONTROL
    ' GLOBAL VAR
    Public Sub LogicChecks_LatOld(ByVal dr_erroecheck As DataRow, modeGNV As Boolean, modelTC1 As Boolean) ' Error in Forecourt_Layout, Bypass_Lanes, Payment_Location, Address1_Description, Type_Location
        ' The flags are stored before the Try block so they are set before any rule runs. The GNV
        ' layout rule and the GNV and C-store routine calls further down read these module fields.
        ModelTC = modelTC1
        ModelGNV1 = modeGNV

        Try
            ' Clears the shared error text and index for this row, so results from an earlier row
            ' are not mixed into this one.
            ListOfErrors_Lat = ""
            Error_Message_Lat = ""
            Error_Index_Lat = 0
            ' Each failed rule writes its text into Error_Message_Lat and then passes it to
            ' Fill_In_List with a column name. The variable only ever holds the latest message.
            If NZ(dr_erroecheck("OUTL_ID"), 0) = 0 Then
                Error_Message_Lat = "Outlet ID number missing"
                Fill_In_List(Error_Message_Lat, "OUTL_ID")
            End If

            If NZ(dr_erroecheck("ADDRESS_PRIMARY"), "") = "" Then
                Error_Message_Lat = "No Primary street indicated"
                Fill_In_List(Error_Message_Lat, "ADDRESS_PRIMARY")
            End If

            ' A missing or zero TYPE_LOCATION is flagged here, and the two hypermarket rules below
            ' still run. With TYPE_LOCATION 0, a nonzero HYPERMARKET_TYPE trips the second of
            ' them.
            If NZ(dr_erroecheck("TYPE_LOCATION"), 0) = 0 Then
                Error_Message_Lat = "No type location indicated "
                Fill_In_List(Error_Message_Lat, "TYPE_LOCATION")
            End If

            ' Together with the next rule, HYPERMARKET_TYPE must be set exactly when TYPE_LOCATION
            ' is 5. For example, location 5 with type 0 fails here, and location 3 with type 2
            ' fails below. Both report against HYPERMARKET_TYPE.
            If NZ(dr_erroecheck("TYPE_LOCATION"), 0) = 5 And NZ(dr_erroecheck("HYPERMARKET_TYPE"), 0) = 0 Then
                Error_Message_Lat = "Outlet is a Hypermarket but no hypermarket type selected"
                Fill_In_List(Error_Message_Lat, "HYPERMARKET_TYPE")
            End If

            If NZ(dr_erroecheck("TYPE_LOCATION"), 0) <> 5 And NZ(dr_erroecheck("HYPERMARKET_TYPE"), 0) > 0 Then
                Error_Message_Lat = "Outlet is not a Hypermarket but hypermarket type selected"
                Fill_In_List(Error_Message_Lat, "HYPERMARKET_TYPE")
            End If

            If NZ(dr_erroecheck("SITE_LOCATION"), -1) = -1 Then ' Missing vs 5= not applicable
                Error_Message_Lat = "No Site location indicated "
                Fill_In_List(Error_Message_Lat, "SITE_LOCATION")
            End If

            If NZ(dr_erroecheck("ADDRESS1_THRU_LANES"), 0) = 0 Then
                Error_Message_Lat = "No number of thru lanes indicated for primary street"
                Fill_In_List(Error_Message_Lat, "ADDRESS1_THRU_LANES")
            End If

            If NZ(dr_erroecheck("TYPE_OF_OPERATION"), 0) = 0 Then
                Error_Message_Lat = "No type operation selected"
                Fill_In_List(Error_Message_Lat, "TYPE_OF_OPERATION")
            End If

            ' Site locations 2 and 4 require a secondary street and its thru lanes. The near/far
            ' corner is required only when the primary street has ADDRESS1_NEAR_TRAFFIC_CONTROL
            ' set to 1.
            If NZ(dr_erroecheck("SITE_LOCATION"), 0) = 2 Or NZ(dr_erroecheck("SITE_LOCATION"), 0) = 4 Then
                If NZ(dr_erroecheck("ADDRESS_SECONDARY"), "") = "" Then
                    Error_Message_Lat = "No secondary street indicated and site location requires secondary"
                    Fill_In_List(Error_Message_Lat, "ADDRESS_SECONDARY")
                End If

                If NZ(dr_erroecheck("ADDRESS2_THRU_LANES"), 0) = 0 Then
                    Error_Message_Lat = "No number of thru lanes indicated for secondary street"
                    Fill_In_List(Error_Message_Lat, "ADDRESS2_THRU_LANES")
                End If

                If NZ(dr_erroecheck("ADDRESS1_NEAR_TRAFFIC_CONTROL"), 0) = 1 And NZ(dr_erroecheck("NEAR_FAR_CORNER"), 0) = 0 Then
                    Error_Message_Lat = "No Near/Far corner indicated on primary street"
                    Fill_In_List(Error_Message_Lat, "NEAR_FAR_CORNER")
                End If
            End If

            ' For site location 5, a secondary street is optional. Once one is entered, its lanes
            ' and the corner rule are checked exactly as for locations 2 and 4.
            If NZ(dr_erroecheck("SITE_LOCATION"), 0) = 5 Then
                If NZ(dr_erroecheck("ADDRESS_SECONDARY"), "") <> "" Then
                    If NZ(dr_erroecheck("ADDRESS2_THRU_LANES"), 0) = 0 Then
                        Error_Message_Lat = "No number of thru lanes indicated for secondary street"
                        Fill_In_List(Error_Message_Lat, "ADDRESS2_THRU_LANES")
                    End If
                    If NZ(dr_erroecheck("ADDRESS1_NEAR_TRAFFIC_CONTROL"), 0) = 1 And NZ(dr_erroecheck("NEAR_FAR_CORNER"), 0) = 0 Then
                        Error_Message_Lat = "No Near/Far corner indicated on primary street"
                        Fill_In_List(Error_Message_Lat, "NEAR_FAR_CORNER")
                    End If
                End If
            End If

            ' An inside site (1) must carry no secondary-street data at all. Each populated field
            ' is reported separately, so a row with a secondary street and 3 lanes gets two
            ' entries.
            If NZ(dr_erroecheck("SITE_LOCATION"), -1) = 1 Then    '' INSIDE
                If NZ(dr_erroecheck("ADDRESS_SECONDARY"), "") <> "" Then
                    Error_Message_Lat = "Secondary street indicated and site location does not require secondary"
                    Fill_In_List(Error_Message_Lat, "ADDRESS_SECONDARY")
                End If

                If NZ(dr_erroecheck("ADDRESS2_THRU_LANES"), 0) > 0 Then
                    Error_Message_Lat = "No number of thru lanes required for secondary street"
                    Fill_In_List(Error_Message_Lat, "ADDRESS2_THRU_LANES")
                End If

                If NZ(dr_erroecheck("ADDRESS2_NEAR_TRAFFIC_CONTROL"), 0) = 1 Then
                    Error_Message_Lat = "Inside location should not have a traffic control on secondary"
                    Fill_In_List(Error_Message_Lat, "ADDRESS2_NEAR_TRAFFIC_CONTROL")
                End If

                If NZ(dr_erroecheck("NEAR_FAR_CORNER"), 0) > 0 Then
                    Error_Message_Lat = "Inside location does not need Near/Far corner"
                    Fill_In_List(Error_Message_Lat, "NEAR_FAR_CORNER")
                End If

                If NZ(dr_erroecheck("ADDRESS2_BARRIER"), 0) > 0 Then
                    Error_Message_Lat = "Inside location should not have a barrier on secondary"
                    Fill_In_List(Error_Message_Lat, "ADDRESS2_BARRIER")
                End If

                If NZ(dr_erroecheck("ACCESS_TO_3RD_STREET"), 0) = 1 Then
                    Error_Message_Lat = "Inside location should not have access to a third street"
                    Fill_In_List(Error_Message_Lat, "ACCESS_TO_3RD_STREET")
                End If

                If NZ(dr_erroecheck("ACCESS_2_PRIMARY_ST"), 0) = 1 Then
                    Error_Message_Lat = "Inside location should not have access to two primary streets"
                    Fill_In_List(Error_Message_Lat, "ACCESS_2_PRIMARY_ST")
                End If

            End If

            ' This pay-at-the-pump rule sits outside every branch, so it runs whatever the
            ' operation type.
            If NZ(dr_erroecheck("PMT_CRED_CARD_ACCEPTOR"), 0) = 1 And NZ(dr_erroecheck("CREDIT_CARD_BANK"), 0) = 0 Then
                Error_Message_Lat = "Pay at the pump location is selected but Credit card option is not"
                Fill_In_List(Error_Message_Lat, "CREDIT_CARD_BANK")
            End If

            ' A TYPE_OF_OPERATION of 5 or more is treated as closed or under construction, and any
            ' positive volume or sales figure fails. For example, operation 6 with WSH_VOL 100 is
            ' flagged.
            If NZ(dr_erroecheck("TYPE_OF_OPERATION"), -1) >= 5 Then
                If NZ(dr_erroecheck("P1_VOL"), 0) > 0 Or NZ(dr_erroecheck("P2_VOL"), 0) > 0 Or NZ(dr_erroecheck("P3_VOL"), 0) > 0 Or _
                NZ(dr_erroecheck("QSR_SALES"), 0) > 0 Or NZ(dr_erroecheck("WSH_VOL"), 0) > 0 Or NZ(dr_erroecheck("OIL_CHANGE_VOL"), 0) > 0 Then
                    Error_Message_Lat = "Outlet is closed or under construction but volume indicated"
                ' The column passed is P1_VOL whichever volume triggered the rule, so a
                ' car-wash-only volume is still reported against gasoline.
                Fill_In_List(Error_Message_Lat, "P1_VOL")
                End If
            End If

            ' Operation types 1 to 4 count as open. Zero or missing fails neither this test nor
            ' the closed test, so such rows get only the missing-operation error from earlier.
            If NZ(dr_erroecheck("TYPE_OF_OPERATION"), -1) > 0 And NZ(dr_erroecheck("TYPE_OF_OPERATION"), -1) < 5 Then
                If NZ(dr_erroecheck("LOTDEPTH"), 0) = 0 Then
                    Error_Message_Lat = "Outlet is open but no lot size depth indicated"
                    Fill_In_List(Error_Message_Lat, "LOTDEPTH")
                End If

                If NZ(dr_erroecheck("LOTFRONT"), 0) = 0 Then
                    Error_Message_Lat = "Outlet is open but no lot size front indicated"
                    Fill_In_List(Error_Message_Lat, "LOTFRONT")
                End If

                If NZ(dr_erroecheck("VISIBILITY_RATING"), 0) = 0 Then
                    Error_Message_Lat = "Outlet is open but no visibility rating indicated"
                    Fill_In_List(Error_Message_Lat, "VISIBILITY_RATING")
                End If

                ' An appearance rating is demanded only when the outlet offers product 1
                ' (P1_OFFR_ANS = 1).
                If NZ(dr_erroecheck("APPEARANCE_RATING"), 0) = 0 And NZ(dr_erroecheck("P1_OFFR_ANS"), 0) = 1 Then
                    Error_Message_Lat = "Outlet is open but no appearance rating indicated"
                    Fill_In_List(Error_Message_Lat, "APPEARANCE_RATING")
                End If

                ' Records with Version1 of 5 or less describe pumps as three separate counts, and
                ' any nonzero count passes. Later versions use the single TYPE_OF_PUMP field.
                If Version1 <= 5 Then
                    If NZ(dr_erroecheck("ELECTRONIC_PUMPS"), 0) = 0 And NZ(dr_erroecheck("MECHANICAL_PUMPS"), 0) = 0 And _
                    NZ(dr_erroecheck("MULTI_HOSE_MPD"), 0) = 0 Then
                        Error_Message_Lat = "Outlet is open but no type of pumps indicated"
                        Fill_In_List(Error_Message_Lat, "ELECTRONIC_PUMPS")
                    End If
                Else
                    If NZ(dr_erroecheck("TYPE_OF_PUMP"), 0) = 0 Then
                        Error_Message_Lat = "Outlet is open but no type of pumps indicated"
                        Fill_In_List(Error_Message_Lat, "TYPE_OF_PUMP")
                    End If
                End If

                ' A fuel forecourt layout is required only once gasoline volume is positive. A
                ' zero P1_VOL skips this rule, and the offer/volume rule below covers that case.
                If NZ(dr_erroecheck("P1_VOL"), 0) > 0 And NZ(dr_erroecheck("FORECOURT_LAYOUT"), 0) = 0 Then
                    Error_Message_Lat = "Outlet does not have a FUEL forecourt layout indicated"
                    Fill_In_List(Error_Message_Lat, "FORECOURT_LAYOUT")
                End If

                ' The GNV layout rule is skipped entirely unless the GNV model flag was passed as
                ' True.
                If ModelGNV1 = True Then
                    If NZ(dr_erroecheck("P4_VOL"), 0) > 0 And NZ(dr_erroecheck("Disposicion_Islas_GNV"), 0) = 0 Then
                        Error_Message_Lat = "Outlet does not have a GNV forecourt layout indicated"
                        Fill_In_List(Error_Message_Lat, "Disposicion_Islas_GNV")
                    End If
                End If

                If NZ(dr_erroecheck("HOURS_OPEN_MON_FRI"), 0) = 0 Then
                    Error_Message_Lat = "Outlet is open but no Mon-Fri hours indicated"
                    Fill_In_List(Error_Message_Lat, "HOURS_OPEN_MON_FRI")
                End If

                If NZ(dr_erroecheck("PAYMENT_LOCATION"), 0) = 0 Then
                    Error_Message_Lat = "Outlet is open but no payment location indicated"
                    Fill_In_List(Error_Message_Lat, "PAYMENT_LOCATION")
                End If

                If NZ(dr_erroecheck("PMT_CRED_CARD_ACCEPTOR"), 0) = 1 And NZ(dr_erroecheck("CREDIT_CARD_BANK"), 0) = 0 Then
                    Error_Message_Lat = "Outlet has pay at the pump option but no credit cards accepted "
                    Fill_In_List(Error_Message_Lat, "CREDIT_CARD_BANK")
                End If

                ' FORECOURT_LAYOUT 3 or 4 is the layout the message calls a starting gate, and any
                ' bypass lanes with it are reported. Other layouts allow bypass lanes.
                If NZ(dr_erroecheck("BYPASS_LANES"), 0) > 0 And (NZ(dr_erroecheck("FORECOURT_LAYOUT"), 0) = 3 Or NZ(dr_erroecheck("FORECOURT_LAYOUT"), 0) = 4) Then
                    Error_Message_Lat = "Outlet has a starting gate layout. No bypass lanes are necessary."
                    Fill_In_List(Error_Message_Lat, "BYPASS_LANES")
                End If

                ' Each product offered (OFFR_ANS = 1) must have a nonzero volume. For example,
                ' P2_OFFR_ANS 1 with P2_VOL 0 reports against P2_VOL.
                If NZ(dr_erroecheck("P1_VOL"), 0) = 0 And NZ(dr_erroecheck("P1_OFFR_ANS"), 0) = 1 Then
                    Error_Message_Lat = "Outlet is open but no Gasoline volume indicated"
                    Fill_In_List(Error_Message_Lat, "P1_VOL")
                End If

                If NZ(dr_erroecheck("P2_VOL"), 0) = 0 And NZ(dr_erroecheck("P2_OFFR_ANS"), 0) = 1 Then
                    Error_Message_Lat = "Outlet is open but no DSL volume indicated"
                    Fill_In_List(Error_Message_Lat, "P2_VOL")
                End If

                If NZ(dr_erroecheck("P3_VOL"), 0) = 0 And NZ(dr_erroecheck("P3_OFFR_ANS"), 0) = 1 Then
                    Error_Message_Lat = "Outlet is open but no C-STORE volume indicated"
                    Fill_In_List(Error_Message_Lat, "P3_VOL")
                End If

                ' The GNV volume rule is not gated on the GNV model flag, unlike the layout rule
                ' and the GNV routine call.
                If NZ(dr_erroecheck("P4_VOL"), 0) = 0 And NZ(dr_erroecheck("P4_OFFR_ANS"), 0) = 1 Then
                    Error_Message_Lat = "Outlet is open but no GNV volume indicated"
                    Fill_In_List(Error_Message_Lat, "P4_VOL")
                End If

                ' Arithmetic binds before the comparisons and And, so the attended pump counts are
                ' summed first. For example, 2 attended gasoline pumps and nothing else gives 2 >
                ' 0, and with HOURS_ATTD_NOT_OFRD = 24 the record is flagged.
                If NZ(dr_erroecheck("GAS_ATTD_PUMPS"), 0) + NZ(dr_erroecheck("DSL_ATTD_PUMPS"), 0) + _
                NZ(dr_erroecheck("CNG_PUMPS"), 0) > 0 And _
                NZ(dr_erroecheck("HOURS_ATTD_NOT_OFRD"), 0) = 24 Then
                    Error_Message_Lat = "Outlet offers attendant fuel but has no attendant hours open"
                    Fill_In_List(Error_Message_Lat, "HOURS_ATTD_NOT_OFRD")
                End If

                ' The per-product routines get the same row and run only for open outlets, after
                ' all general rules. Gasoline, diesel and traffic always run here; GNV and C-store
                ' depend on the model flags.
                Gasoline_Error_Checks(dr_erroecheck)
              
               
                Diesel_Error_Checks(dr_erroecheck)

                If ModelGNV1 = True Then
                    GNV_Product_Error_Checks(dr_erroecheck)
                End If

                ' The C-store routine runs only when the TC model flag passed in was True.
                If ModelTC = True Then
                    CStore_Error_Checks(dr_erroecheck)
                End If

                Traffic_Error_Checks(dr_erroecheck)
               
            
            End If

        Catch ex As Exception
            ' A failure anywhere in the checks, including inside the product routines, shows only
            ' the exception text. Rules after the failing point are not run for this row.
            MsgBox(ex.Message)
        End Try
    End Sub
End Module

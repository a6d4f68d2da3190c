' Checks one retail outlet's survey data against data-quality rules and collects a message and a
' field name for each rule that fires. There are two paths. The table-driven overloads of
' LogicChecks_Japan run each rule's formula as a DataTable.Select filter. LogicChecks_JapanOld
' copies a DataRow into the private fields through InitGlobalVars, then runs the hard-coded
' eD_/eG_/wD_/wG_ rule functions. Every entry point resets the shared error state first, and each
' hit goes through Fill_In_List. Raw values pass through NZ1 and NVL, so DBNull, empty and zero
' all become Nothing, which the late-bound comparisons then treat as 0 or "".
Imports BraviVel.BD
Public Module QCONTROL_JP

    Public ListOfErrors_JP As String
    ''' <summary>
    ''' Holds the message of the last rule that fired. An entry recorded from a caught exception
    ''' does not change it.
    ''' </summary>
    Public Error_Message_JP As String
    ''' <summary>
    ''' Fill_In_List writes the message to column 1 and the field name to column 2, and leaves
    ''' column 0 empty. Rows 0 to 50 give room for 51 entries, and writing a 52nd throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Errorlist_JP(50, 2) As String
    ''' <summary>
    ''' Holds the next free row of Errorlist_JP, so after a run it equals the number of entries. The
    ''' entries of that run occupy rows 0 to Error_Index_JP - 1.
    ''' </summary>
    Public Error_Index_JP As Integer = 0

    ''' <summary>
    ''' Hold the current outlet's values for the rule functions below. They are Object, so every
    ''' comparison and + on them is late-bound. Only InitGlobalVars assigns them from a row, so it
    ''' must run before any rule function reads them.
    ''' </summary>
    Private P2_OFFR_ANS, _
            LOT_FRONT_RANGE_LK, _
            LOT_DEPTH_RANGE_LK, _
            STREET_TYPE_LK, _
            EX_TYPE_BUSINESS_ABBR_TEXT, _
            ACC_RATE, _
            VIS_RATE, _
            BUILDING_APPEARANCE_RATE, _
            CLNT_OUTL_ID, _
            LICENSE_RICE, _
            FF_FRIED_CHICKEN, _
            FF_NOODLES, _
            FF_OTHER, _
            FF_HOTCHEF, _
            LUXURY_GOODS_OFFR, _
            MISC_GOODS_OFFR, _
            EX_COMPANY_OUTLET, _
            ADDRESS, _
            P1_VOL, _
            P2_VOL, _
            P1_OFFR_ANS, _
            P3_VOL, _
            OPERATION_TYPE, _
            TAC_TYPE, _
            STRAT_LK, _
            CLEANNESS_RATE, _
            CLNT_OUTL_ANS, _
            P4_VOL, _
            P5_VOL, _
            TYPE_BUSINESS_LK, _
            CLERK_SERVICE_RATE, _
            SEAWEEDS_OFFR, _
            BREAD_OFFR, _
            BREAD_PRODUCTS_RATE, _
            GONDOLA_SIZE_BREAD, _
            MEAT_OFFR, _
            FROZEN_OFFR, _
            PRODUCE_OFFR, _
            DELI_OFFR, _
            P3_OFFR_ANS, _
            P4_OFFR_ANS, _
            P5_OFFR_ANS, _
            PRICE_CARD_DISPLAY_RATE, _
            APPARATUS_UTENSIL_RATE, _
            P1_BR_NAME, _
            P2_BR_NAME, _
            P3_BR_NAME, _
            P4_BR_NAME, _
            P5_BR_NAME, _
            MON_FRI_HOURS, _
            SRVY_DATE, _
            SAT_HOURS, _
            P1_O_OVRD, _
            LATY_NUM, _
            LONX_NUM, _
            NEW_ALTER_CLOSE_LK, _
            OUTL_ID, _
            SUBURB, _
            OUTL_NAME, _
            P1_A_OVRD, _
            P2_OVRD_A_SCR, _
            SHUKEI_CODE, _
            P5_OVRD_A_SCR, _
            P1_OVRD_B_SCR_B1_NUM, _
            P2_OVRD_B_SCR_B1_NUM, _
            NEATNESS_OF_ITEM_DISPLAY_RATE, _
            REGION_CODE, _
            EX_BRAND_CODE, _
            SEC_TRAF_LK, _
            LOCATION_CORNER, _
            LICENSE_TOBACCO, _
            LICENSE_LIQUOR, _
            GONDOLA_SIZE_BENTO, _
            GONDOLA_SIZE_FRESH_MEAT, _
            GONDOLA_SIZE_ROOM_TEMP_LIQUORS, _
            MULTIMEDIA_STATION_OFFR, _
            UTILITY_PMT_OFFR, _
            ATM_OFFR, _
            FF_ODEN, _
            FF_HAMBURGER, _
            PRICE_HAPPO_SHU, _
            PRICE_RICE, _
            PRICE_EGG, _
            PRICE_MILK, _
            PRICE_BREAD, _
            OUT_OF_STOCK_RATING, _
            INSIDE_PROMO_MERCH_RATE, _
            GONDOLA_SIZE_PRODUCE, _
            GONDOLA_SIZE_FRESH_FISH, _
            GONDOLA_SIZE_DAIRY, _
            LOCATION_T_INT, _
            LOCATION_INSIDE_OTHER, _
            LOCATION_SHOPPING, _
            LOCATION_RESIDENTIAL, _
            PRI_TRAF_LK, _
            SUN_HOURS, _
            DAY_CLOSED_PER_WEEK, _
            SALES_AREA_SIZE, _
            REGULAR_REGISTER_CNT, _
            EXPRESS_REGISTER_CNT, _
            FREEZER_DOOR_CNT, _
            REFRIGERATOR_DOOR_CNT, _
            OPEN_CASE_WIDTH, _
            GONDOLA_SIZE_DELI, _
            GONDOLA_SIZE_COOKED_NOODLES, _
            PROX_SUBWAY_RAIL_RATE, _
            PROXIMITY_SCHOOLS_RATE, _
            PROXIMITY_MAJOR_PARKING_RATE, _
            PROXIMITY_OTHER_RATE, _
            DEDICATED_PARKING_CNT, _
            CURB_PARKING_RATE, _
            PARKING_ACCESS_FRONT_CODE, _
            PARKING_ACCESS_SIDE_CODE, _
            DATE_OPENED, _
            DATE_REHAB, _
            DATE_CLOSED, _
            SALES_LAST_YEAR, _
            SALES_TWO_YEARS_AGO, _
            COMMENT_TXT, _
            SWEETS_OFFR, _
            BEVERAGES_OFFR, _
            SPICES_OFFR, _
            DAIRY_OFFR, _
            EX_TERRITORY, _
            EX_CARDTYPE, _
            EX_SUBURB_CODE, _
            EX_TYPE_BUSINESS_NAME_TEXT, _
            EX_OLD_CHAINCODE, _
            EX_ORIG_OUTLET, _
            EX_SHUKEI_NAME_TXT, _
            EX_REGION_NAME_TXT, _
            EX_KANJI_BRAND, _
            FRONT_STREET_LANE_CNT, _
            SIDE_STREET_LANE_CNT, _
            PARKING_ENTRANCES_CNT, _
            PARKING_CONVENIENCE_RATE, _
            MAILBOX_OFFR, _
            FF_MUSHI_MANJU, _
            T_MPSI_DIV, _
            SHIOBOSHI_OFFR, _
            BENTO_OFFR, _
            RAW_NOODLES_OFFR, _
            ICECREAM_OFFR, _
            LIQUOR_OFFR, _
            ISL_GRP_NUM As Object

    ''' <summary>
    ''' Returns Def when S compares equal to Nothing and S otherwise. Under late binding Nothing
    ''' takes the other operand's default value, so an empty string also maps to Def.
    ''' </summary>
    Function Isnothing(S, Def)
        Isnothing = S
        If S = Nothing Then
            Isnothing = Def
        End If
    End Function

    ''' <summary>
    ''' Copies the named columns of rsO into the module fields as stored, DBNull included.
    ''' Conversion happens later, in NVL. Indexing by name means a row without one of these columns
    ''' makes the DataRow indexer throw before the remaining fields are set.
    ''' </summary>
    Sub InitGlobalVars(ByVal rsO As DataRow)
        LOT_FRONT_RANGE_LK = rsO("LOT_FRONT_RANGE_LK")
        LOT_DEPTH_RANGE_LK = rsO("LOT_DEPTH_RANGE_LK")
        STREET_TYPE_LK = rsO("STREET_TYPE_LK")
        EX_TYPE_BUSINESS_ABBR_TEXT = rsO("EX_TYPE_BUSINESS_ABBR_TEXT")
        ACC_RATE = rsO("ACC_RATE")
        VIS_RATE = rsO("VIS_RATE")
        BUILDING_APPEARANCE_RATE = rsO("BUILDING_APPEARANCE_RATE")
        LICENSE_RICE = rsO("LICENSE_RICE")
        FF_FRIED_CHICKEN = rsO("FF_FRIED_CHICKEN")
        FF_NOODLES = rsO("FF_NOODLES")
        FF_OTHER = rsO("FF_OTHER")
        FF_HOTCHEF = rsO("FF_HOTCHEF")
        LUXURY_GOODS_OFFR = rsO("LUXURY_GOODS_OFFR")
        MISC_GOODS_OFFR = rsO("MISC_GOODS_OFFR")
        ADDRESS = rsO("ADDRESS")
        P1_VOL = rsO("P1_VOL")
        P1_OFFR_ANS = rsO("P1_OFFR_ANS")
        ' The row column TYPE_OF_OPERATION lands in OPERATION_TYPE, which is the name the rule
        ' functions test.
        OPERATION_TYPE = rsO("TYPE_OF_OPERATION")
        TAC_TYPE = rsO("TAC_TYPE")
        CLEANNESS_RATE = rsO("CLEANNESS_RATE")
        TYPE_BUSINESS_LK = rsO("TYPE_BUSINESS_LK")
        CLERK_SERVICE_RATE = rsO("CLERK_SERVICE_RATE")
        SEAWEEDS_OFFR = rsO("SEAWEEDS_OFFR")
        BREAD_OFFR = rsO("BREAD_OFFR")
        BREAD_PRODUCTS_RATE = rsO("BREAD_PRODUCTS_RATE")
        GONDOLA_SIZE_BREAD = rsO("GONDOLA_SIZE_BREAD")
        MEAT_OFFR = rsO("MEAT_OFFR")
        FROZEN_OFFR = rsO("FROZEN_OFFR")
        PRODUCE_OFFR = rsO("PRODUCE_OFFR")
        DELI_OFFR = rsO("DELI_OFFR")
        PRICE_CARD_DISPLAY_RATE = rsO("PRICE_CARD_DISPLAY_RATE")
        APPARATUS_UTENSIL_RATE = rsO("APPARATUS_UTENSIL_RATE")
        P1_BR_NAME = rsO("P1_BR_NAME")
        MON_FRI_HOURS = rsO("MON_FRI_HOURS")
        SRVY_DATE = rsO("SRVY_DATE")
        SAT_HOURS = rsO("SAT_HOURS")
        LATY_NUM = rsO("LATY_NUM")
        LONX_NUM = rsO("LONX_NUM")
        OUTL_ID = rsO("OUTL_ID")
        SUBURB = rsO("SUBURB")
        OUTL_NAME = rsO("OUTL_NAME")
        P1_A_OVRD = rsO("P1_A_OVRD")
        P1_OVRD_B_SCR_B1_NUM = rsO("P1_OVRD_B_SCR_B1_NUM")
        P1_O_OVRD = rsO("P1_O_OVRD")
        SHUKEI_CODE = rsO("SHUKEI_CODE")
        NEATNESS_OF_ITEM_DISPLAY_RATE = rsO("NEATNESS_OF_ITEM_DISPLAY_RATE")
        REGION_CODE = rsO("REGION_CODE")
        EX_BRAND_CODE = rsO("EX_BRAND_CODE")
        SEC_TRAF_LK = rsO("SEC_TRAF_LK")
        LOCATION_CORNER = rsO("LOCATION_CORNER")
        LICENSE_TOBACCO = rsO("LICENSE_TOBACCO")
        LICENSE_LIQUOR = rsO("LICENSE_LIQUOR")
        GONDOLA_SIZE_BENTO = rsO("GONDOLA_SIZE_BENTO")
        GONDOLA_SIZE_FRESH_MEAT = rsO("GONDOLA_SIZE_FRESH_MEAT")
        GONDOLA_SIZE_ROOM_TEMP_LIQUORS = rsO("GONDOLA_SIZE_ROOM_TEMP_LIQUORS")
        MULTIMEDIA_STATION_OFFR = rsO("MULTIMEDIA_STATION_OFFR")
        UTILITY_PMT_OFFR = rsO("UTILITY_PMT_OFFR")
        ATM_OFFR = rsO("ATM_OFFR")
        FF_ODEN = rsO("FF_ODEN")
        FF_HAMBURGER = rsO("FF_HAMBURGER")
        PRICE_HAPPO_SHU = rsO("PRICE_HAPPO_SHU")
        PRICE_RICE = rsO("PRICE_RICE")
        PRICE_EGG = rsO("PRICE_EGG")
        PRICE_MILK = rsO("PRICE_MILK")
        PRICE_BREAD = rsO("PRICE_BREAD")
        OUT_OF_STOCK_RATING = rsO("OUT_OF_STOCK_RATING")
        INSIDE_PROMO_MERCH_RATE = rsO("INSIDE_PROMO_MERCH_RATE")
        GONDOLA_SIZE_PRODUCE = rsO("GONDOLA_SIZE_PRODUCE")
        GONDOLA_SIZE_FRESH_FISH = rsO("GONDOLA_SIZE_FRESH_FISH")
        GONDOLA_SIZE_DAIRY = rsO("GONDOLA_SIZE_DAIRY")
        LOCATION_T_INT = rsO("LOCATION_T_INT")
        LOCATION_INSIDE_OTHER = rsO("LOCATION_INSIDE_OTHER")
        LOCATION_SHOPPING = rsO("LOCATION_SHOPPING")
        LOCATION_RESIDENTIAL = rsO("LOCATION_RESIDENTIAL")
        PRI_TRAF_LK = rsO("PRI_TRAF_LK")
        SUN_HOURS = rsO("SUN_HOURS")
        DAY_CLOSED_PER_WEEK = rsO("DAY_CLOSED_PER_WEEK")
        SALES_AREA_SIZE = rsO("SALES_AREA_SIZE")
        REGULAR_REGISTER_CNT = rsO("REGULAR_REGISTER_CNT")
        EXPRESS_REGISTER_CNT = rsO("EXPRESS_REGISTER_CNT")
        FREEZER_DOOR_CNT = rsO("FREEZER_DOOR_CNT")
        REFRIGERATOR_DOOR_CNT = rsO("REFRIGERATOR_DOOR_CNT")
        OPEN_CASE_WIDTH = rsO("OPEN_CASE_WIDTH")
        GONDOLA_SIZE_DELI = rsO("GONDOLA_SIZE_DELI")
        GONDOLA_SIZE_COOKED_NOODLES = rsO("GONDOLA_SIZE_COOKED_NOODLES")
        PROX_SUBWAY_RAIL_RATE = rsO("PROX_SUBWAY_RAIL_RATE")
        PROXIMITY_SCHOOLS_RATE = rsO("PROXIMITY_SCHOOLS_RATE")
        PROXIMITY_MAJOR_PARKING_RATE = rsO("PROXIMITY_MAJOR_PARKING_RATE")
        PROXIMITY_OTHER_RATE = rsO("PROXIMITY_OTHER_RATE")
        DEDICATED_PARKING_CNT = rsO("DEDICATED_PARKING_CNT")
        CURB_PARKING_RATE = rsO("CURB_PARKING_RATE")
        PARKING_ACCESS_FRONT_CODE = rsO("PARKING_ACCESS_FRONT_CODE")
        PARKING_ACCESS_SIDE_CODE = rsO("PARKING_ACCESS_SIDE_CODE")
        DATE_OPENED = rsO("DATE_OPENED")
        DATE_REHAB = rsO("DATE_REHAB")
        DATE_CLOSED = rsO("DATE_CLOSED")
        SALES_LAST_YEAR = rsO("SALES_LAST_YEAR")
        SALES_TWO_YEARS_AGO = rsO("SALES_TWO_YEARS_AGO")
        COMMENT_TXT = rsO("COMMENT_TXT")
        SWEETS_OFFR = rsO("SWEETS_OFFR")
        BEVERAGES_OFFR = rsO("BEVERAGES_OFFR")
        SPICES_OFFR = rsO("SPICES_OFFR")
        DAIRY_OFFR = rsO("DAIRY_OFFR")
        EX_KANJI_BRAND = rsO("EX_KANJI_BRAND")
        FRONT_STREET_LANE_CNT = rsO("FRONT_STREET_LANE_CNT")
        SIDE_STREET_LANE_CNT = rsO("SIDE_STREET_LANE_CNT")
        PARKING_ENTRANCES_CNT = rsO("PARKING_ENTRANCES_CNT")
        PARKING_CONVENIENCE_RATE = rsO("PARKING_CONVENIENCE_RATE")
        MAILBOX_OFFR = rsO("MAILBOX_OFFR")
        FF_MUSHI_MANJU = rsO("FF_MUSHI_MANJU")
        BENTO_OFFR = rsO("BENTO_OFFR")
        RAW_NOODLES_OFFR = rsO("RAW_NOODLES_OFFR")
        ICECREAM_OFFR = rsO("ICECREAM_OFFR")
        LIQUOR_OFFR = rsO("LIQUOR_OFFR")

    End Sub

    ''' <summary>
    ''' Appends one entry at Error_Index_JP and then advances the index. Nothing checks the bound,
    ''' so overflowing the 51 rows surfaces here as an exception in the caller.
    ''' </summary>
    Sub Fill_In_List(ByVal Error_Stng As String, ByVal Variable As String)
        Errorlist_JP(Error_Index_JP, 1) = Error_Stng
        Errorlist_JP(Error_Index_JP, 2) = Variable
        Error_Index_JP = Error_Index_JP + 1
    End Sub

    ''' <summary>
    ''' Normalises a raw value to a string: DBNull gives Def, a value equal to Nothing gives "", and
    ''' anything else gives its ToString. For example, DBNull with Def "" gives "", Integer 0 gives
    ''' "" (0 = Nothing holds late-bound), and 12 gives "12".
    ''' </summary>
    Function NZ1(ByVal S As Object, ByVal Def As Object) As Object
        ' DBNull is tested before the late-bound = Nothing comparison, so that comparison never
        ' receives DBNull.
        If IsDBNull(S) Then
            NZ1 = Def
        Else
            If S = Nothing Then
                NZ1 = ""
            Else
                NZ1 = S.ToString()
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing when NZ1 yields "" (DBNull, Nothing, empty string or numeric zero) and the
    ''' value's string otherwise. Rule code compares the result with numbers: Nothing acts as 0 and
    ''' "" in those comparisons, and a string such as "25" is converted to a number. So NVL(25) &gt;
    ''' 24 is True, and NVL(DBNull) &lt; 1 is True.
    ''' </summary>
    Function NVL(ByVal vVal) As Object
        If NZ1(vVal, "") = "" Then
            NVL = Nothing
        Else
            ' Whitespace-only text is not "" and is returned as is. wG_R4_MAND and eD_R64
            ' therefore Trim the result.
            NVL = vVal.ToString()
        End If
    End Function

    ''' <summary>
    ''' Runs every stored rule against the whole of dtOUTL. A rule fires when its formula matches at
    ''' least one row, whichever outlet that row belongs to.
    ''' </summary>
    Sub LogicChecks_Japan(ByVal dtOUTL As DataTable)

        ' A formula that cannot be evaluated is listed with its error text, and the remaining
        ' rules are still checked. Any other exception, such as a full error list, is swallowed:
        ' entries recorded before it stay, and the remaining rules are skipped.
        Try
            ListOfErrors_JP = ""
            Error_Message_JP = ""
            Error_Index_JP = 0
            Dim dtERRLOG As DataTable
            ' Keeps rules whose producto is 0 plus those whose product appears in PRODS with
            ' Modeled = 1.
            dtERRLOG = queryDataTable("select * from LOGIC_ERROR where(producto = 0) or Producto in (select REF_PROD from PRODS where Modeled=1)")
            Dim drSRVYZ1 As DataRow
            Dim I As Integer = 0
            Dim Paso As Boolean
            Dim FX As String

            For j = 0 To dtERRLOG.Rows.Count - 1
                I = I + 1
                Paso = False
                FX = dtERRLOG.Rows(j).Item("Formula").ToString()
                ' DataTable.Select expressions quote string literals with single quotes, so double
                ' quotes stored in a formula are converted before filtering.
                FX = FX.Replace("""", "'")
                Dim cNds() As DataRow
                Try
                    cNds = dtOUTL.Select(FX)
                    ' The loop only detects whether any row matched; the matched rows themselves
                    ' are not used.
                    For Each drSRVYZ1 In cNds

                        Paso = True
                    Next
                Catch ex As Exception
                    Fill_In_List(ex.Message, dtERRLOG.Rows(j).Item(8).ToString())
                End Try
                If Paso Then
                    ' Reads rule columns by position: column 7 supplies the message and column 8
                    ' the field name. Reordering LOGIC_ERROR's columns would change both silently.
                    Error_Message_JP = dtERRLOG.Rows(j).Item(7).ToString()
                    Dim var As String = dtERRLOG.Rows(j).Item(8).ToString()
                    Fill_In_List(Error_Message_JP, var)
                End If

            Next

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' The rule engine above for one outlet, with the rules given by the caller: a rule records an
    ''' entry when its formula matches the row of dtOUTL whose OUTL_ID is OutletID.
    ''' </summary>
    Sub LogicChecks_Japan(ByVal OutletID As Object, ByVal dtLogicError As DataTable, ByVal dtOUTL As DataTable)
        ' A formula that cannot be evaluated is recorded through the Catch with column 8. Any
        ' exception from Fill_In_List, such as a full list, reaches the outer Catch and ends the
        ' run with earlier entries kept.
        Try
            ListOfErrors_JP = ""
            Error_Message_JP = ""
            Error_Index_JP = 0
            For j = 0 To dtLogicError.Rows.Count - 1
                Dim FX As String = dtLogicError.Rows(j).Item("Formula").ToString().Replace("""", "'")
                Try
                    ' The formula is wrapped in parentheses because And binds tighter than Or. For
                    ' OutletID 7 and formula "A=1 Or B=2" the filter is "OUTL_ID=7 And (A=1 Or
                    ' B=2)". Without the parentheses it would read "(OUTL_ID=7 And A=1) Or B=2"
                    ' and match other outlets. OutletID is concatenated unquoted, so it must
                    ' render as a numeric literal.
                    If dtOUTL.Select("OUTL_ID=" & OutletID & " And (" & FX & ")").Length > 0 Then
                        Error_Message_JP = dtLogicError.Rows(j).Item(7).ToString()
                        Fill_In_List(Error_Message_JP, dtLogicError.Rows(j).Item(8).ToString())
                    End If
                Catch ex As Exception
                    Fill_In_List(ex.Message, dtLogicError.Rows(j).Item(8).ToString())
                End Try
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Hard-coded variant. It resets the shared state, loads the row into the module fields, then
    ''' appends one entry per failing check in the fixed order below. Its 46 checks fit within the
    ''' 51 rows, so the list cannot overflow. It has no exception handler, so a conversion failure
    ''' inside a late-bound comparison propagates to the caller.
    ''' </summary>
    Sub LogicChecks_JapanOld(ByVal dr_erroecheck As DataRow)

        ListOfErrors_JP = ""
        Error_Message_JP = ""
        Error_Index_JP = 0
        ' Must precede the rule functions, which read only the module fields and never
        ' dr_erroecheck.
        InitGlobalVars(dr_erroecheck)

        ' NVL returns Nothing for a missing, empty or zero id, and Nothing = "" is True, so any of
        ' those cases records this entry.
        If NVL(dr_erroecheck("OUTL_ID")) = "" Then
            Error_Message_JP = "Outlet number missing"
            Fill_In_List(Error_Message_JP, "EDS_ID")
        End If

        If NVL(dr_erroecheck("LOT_FRONT_RANGE_LK")) = "" Then
            Error_Message_JP = " Outlet does not have Lot Size - Front"
            Fill_In_List(Error_Message_JP, "LOT_FRONT_RANGE_LK")
        End If

        ' Fires when LOCATION_INSIDE_OTHER is exactly 1 and SEC_TRAF_LK is positive. A missing
        ' SEC_TRAF_LK becomes Nothing, which compares as 0 and does not fire.
        If NVL(dr_erroecheck("LOCATION_INSIDE_OTHER")) = 1 And (NVL(dr_erroecheck("SEC_TRAF_LK")) > 0) Then
            Error_Message_JP = " Outlet has 1 Directional Location with Secondary Traffic count (LOCATION_INSIDE_OTHER,SEC_TRAF_LK)"
            Fill_In_List(Error_Message_JP, "SEC_TRAF_LK")
        End If

        If NZ(dr_erroecheck("TYPE_OF_OPERATION"), 0) = 0 Then
            Error_Message_JP = "Outlet has no Type Operation"
            Fill_In_List(Error_Message_JP, "TYPE_OF_OPERATION")
        End If

        ' A missing or zero depth gives Nothing, and Nothing = 0 is True.
        If NVL(dr_erroecheck("LOT_DEPTH_RANGE_LK")) = 0 Then
            Error_Message_JP = "Outlet does not have Lot Size - Depth"
            Fill_In_List(Error_Message_JP, "LOT_DEPTH_RANGE_LK")
        End If

        If NVL(LONX_NUM) = 0 Or NVL(LATY_NUM) = 0 Then
            Error_Message_JP = "Outlet has no Latitude or Longitude"
            Fill_In_List(Error_Message_JP, "LOT_DEPTH_RANGE_LK")
        End If

        ' Fires when none of the five location flags holds a value. Each term is Nothing or a
        ' string, so + on two strings joins them rather than adding. The test still fails as soon
        ' as any flag holds a nonzero value such as "1".
        If (NVL(LOCATION_CORNER) + NVL(LOCATION_INSIDE_OTHER) + NVL(LOCATION_RESIDENTIAL) + NVL(LOCATION_SHOPPING) + NVL(LOCATION_T_INT)) < 1 Then
            Error_Message_JP = "Outlet has no Location identified (LOCATION_CORNER,LOCATION_INSIDE_OTHER,LOCATION_RESIDENTIAL,LOCATION_SHOPPING,LOCATION_T_INT)"
            Fill_In_List(Error_Message_JP, "LOCATION_INSIDE_OTHER")
        End If

        ' The rule functions return Boolean, and True converts to -1 when compared with 0, so each
        ' "<> 0" test is True exactly when the rule holds.
        If wD_R61_MAND() <> 0 Then
            Error_Message_JP = "Outlet is Closed or Under Construction"
            Fill_In_List(Error_Message_JP, "TYPE_OF_OPERATION")
        End If

        ' A type-6 operation is excluded here and reported by the previous check instead.
        If eD_R89_MAND() <> 0 Then
            Error_Message_JP = "Outlet has zero CVS Volume, but Type Operation does not indicate Closed or Under Construction"
            Fill_In_List(Error_Message_JP, "P1_VOL")
        End If

        If eG_R1_MAND() <> 0 Then
            Error_Message_JP = "Outlet has no Outlet ID"
            Fill_In_List(Error_Message_JP, "OUTL_ID")
        End If

        If wG_R4_MAND() <> 0 Then
            Error_Message_JP = "Outlet has no Address"
            Fill_In_List(Error_Message_JP, "ADDRESS")
        End If

        If wD_R79() <> 0 Then
            Error_Message_JP = "Outlet has Area Score Override greater than 200"
            Fill_In_List(Error_Message_JP, "P1_A_OVRD")
        End If

        If wD_R80() <> 0 Then
            Error_Message_JP = "Outlet has Brand Concept Override less than .7 or greater than 2.0"
            Fill_In_List(Error_Message_JP, "P1_OVRD_B_SCR_B1_NUM")
        End If

        If wD_R82() <> 0 Then
            Error_Message_JP = "Outlet has Operations Score Override greater than 200"
            Fill_In_List(Error_Message_JP, "P1_O_OVRD")
        End If

        If eD_R40() <> 0 Then
            Error_Message_JP = "Outlet has Monday - Friday Hours Open out of range (Valid range is 1 - 24)"
            Fill_In_List(Error_Message_JP, "MON_FRI_HOURS")
        End If

        If eD_R41() <> 0 Then
            Error_Message_JP = "Outlet has Saturday Hours Open out of range (Valid range is 0 - 24)"
            Fill_In_List(Error_Message_JP, "SAT_HOURS")
        End If

        If eD_R42() <> 0 Then
            Error_Message_JP = "Outlet has Sunday Hours Open out of range (Valid range is 0 - 24)"
            Fill_In_List(Error_Message_JP, "SUN_HOURS")
        End If

        If eD_R44() <> 0 Then
            Error_Message_JP = "Outlet has Number of Regular Registers out of range (Valid range is 0-99)"
            Fill_In_List(Error_Message_JP, "REGULAR_REGISTER_CNT")
        End If

        If eD_R45() <> 0 Then
            Error_Message_JP = "Outlet has Sales Area out of range (Valid range is 0 - 99999)"
            Fill_In_List(Error_Message_JP, "SALES_AREA_SIZE")
        End If

        If eD_R46() <> 0 Then
            Error_Message_JP = "Outlet has Number of Cooler Doors out of range (Valid range is 0 - 99)"
            Fill_In_List(Error_Message_JP, "REFRIGERATOR_DOOR_CNT")
        End If

        If eD_R47() <> 0 Then
            Error_Message_JP = "Outlet has Number of Express Registers out of range (Valid range is 0 - 99)"
            Fill_In_List(Error_Message_JP, "EXPRESS_REGISTER_CNT")
        End If

        If eD_R48() <> 0 Then
            Error_Message_JP = "Outlet has Number of Dedicated Parking Spaces out of range (Valid range is 0 - 999)"
            Fill_In_List(Error_Message_JP, "DEDICATED_PARKING_CNT")
        End If

        If eD_R49() <> 0 Then
            Error_Message_JP = "Outlet has Open Case Width out of range (Valid range is 0 - 99)"
            Fill_In_List(Error_Message_JP, "OPEN_CASE_WIDTH")
        End If

        If eD_R50() <> 0 Then
            Error_Message_JP = "Outlet has Number of Freezer Doors out of range (Valid range is 0 - 99)"
            Fill_In_List(Error_Message_JP, "FREEZER_DOOR_CNT")
        End If

        If eD_R51() <> 0 Then
            Error_Message_JP = "Outlet has Egg Price out of range (Valid range is 0 - 999)"
            Fill_In_List(Error_Message_JP, "PRICE_EGG")
        End If

        If eD_R52() <> 0 Then
            Error_Message_JP = "Outlet has Milk Price out of range (Valid range is 0 - 999)"
            Fill_In_List(Error_Message_JP, "PRICE_MILK")
        End If

        If eD_R53() <> 0 Then
            Error_Message_JP = "Outlet has Bread Price out of range (Valid range is 0 - 999)"
            Fill_In_List(Error_Message_JP, "PRICE_BREAD")
        End If

        ' Together with eD_R40 at the earlier check, an open outlet with all hours at 0 gets two
        ' entries.
        If eD_R67() <> 0 Then
            Error_Message_JP = "Outlet is not Closed or Under Construction, but Manned Hours are zero (0)"
            Fill_In_List(Error_Message_JP, "MON_FRI_HOURS")
        End If

        If eD_R72() <> 0 Then
            Error_Message_JP = "Outlet has CVS Volume with no Type Business"
            Fill_In_List(Error_Message_JP, "TYPE_BUSINESS_LK")
        End If

        If wD_R12() <> 0 Then
            Error_Message_JP = "Outlet has one but not both of the following:  Frozen Food Product Offered, Freezer Doors"
            Fill_In_List(Error_Message_JP, "FROZEN_OFFR")
        End If

        If wD_R16() <> 0 Then
            Error_Message_JP = "Outlet has no Registers"
            Fill_In_List(Error_Message_JP, "REGULAR_REGISTER_CNT")
        End If

        If wD_R18() <> 0 Then
            Error_Message_JP = "Outlet has no Egg Price"
            Fill_In_List(Error_Message_JP, "PRICE_EGG")
        End If

        If wD_R21() <> 0 Then
            Error_Message_JP = "Outlet has no Products Offered (SWEETS_OFFR,BEVERAGES_OFFR,SPICES_OFFR,DAIRY_OFFR,SEAWEEDS_OFFR,BREAD_OFFR,MEAT_OFFR,FROZEN_OFFR,PRODUCE_OFFR,SHIOBOSHI_OFFR,DELI_OFFR)"
            Fill_In_List(Error_Message_JP, "SWEETS_OFFR")
        End If

        If wD_R23() <> 0 Then
            Error_Message_JP = "Outlet does not have a rating for Accessibility"
            Fill_In_List(Error_Message_JP, "ACC_RATE")
        End If

        If wD_R24() <> 0 Then
            Error_Message_JP = "Outlet does not have a rating for Building Appearance"
            Fill_In_List(Error_Message_JP, "BUILDING_APPEARANCE_RATE")
        End If

        If wD_R25() <> 0 Then
            Error_Message_JP = "Outlet does not have a rating for Visibility"
            Fill_In_List(Error_Message_JP, "VIS_RATE")
        End If

        If wD_R26() <> 0 Then
            Error_Message_JP = "Outlet does not have a rating for Cleanness"
            Fill_In_List(Error_Message_JP, "CLEANNESS_RATE")
        End If

        If wD_R27() <> 0 Then
            Error_Message_JP = "Outlet has no Selling Space"
            Fill_In_List(Error_Message_JP, "SALES_AREA_SIZE")
        End If

        If wD_R29() <> 0 Then
            Error_Message_JP = "Outlet does not have a rating for Apparatus / Utensils"
            Fill_In_List(Error_Message_JP, "APPARATUS_UTENSIL_RATE")
        End If

        If wD_R30() <> 0 Then
            Error_Message_JP = "Outlet has no Dedicated Parking Spaces"
            Fill_In_List(Error_Message_JP, "DEDICATED_PARKING_CNT")
        End If

        If wD_R31() <> 0 Then
            Error_Message_JP = "Outlet does not have a rating for Neatness of Item Display"
            Fill_In_List(Error_Message_JP, "NEATNESS_OF_ITEM_DISPLAY_RATE")
        End If

        If wD_R32() <> 0 Then
            Error_Message_JP = "Outlet does not have a rating for Out of Stock"
            Fill_In_List(Error_Message_JP, "OUT_OF_STOCK_RATING")
        End If

        If wD_R33() <> 0 Then
            Error_Message_JP = "Outlet does not have a rating for Inside Promotion / Merchandising"
            Fill_In_List(Error_Message_JP, "INSIDE_PROMO_MERCH_RATE")
        End If

        If wD_R34() <> 0 Then
            Error_Message_JP = "Outlet does not have a rating for Price Card Display"
            Fill_In_List(Error_Message_JP, "PRICE_CARD_DISPLAY_RATE")
        End If

        ' Which fields are compared depends on Version1; see wD_R8.
        If wD_R8() <> 0 Then
            Error_Message_JP = "Outlet has one but not both of the following:  Bread Product Offered, Bread Price"
            Fill_In_List(Error_Message_JP, "BREAD_PRODUCTS_RATE")
        End If

        If wD_R81() <> 0 Then
            Error_Message_JP = "Outlet has Hours Open greater than 24"
            Fill_In_List(Error_Message_JP, "MON_FRI_HOURS")
        End If

    End Sub

    ''' <summary>
    ''' Valid Monday–Friday hours are 1 to 24. A missing value acts as 0 and is flagged, whereas the
    ''' Saturday and Sunday rules accept 0.
    ''' </summary>
    Function eD_R40()
        eD_R40 = (NVL(MON_FRI_HOURS) > 24 Or NVL(MON_FRI_HOURS) < 1)
    End Function

    ''' <summary>
    ''' Accepts 0 to 24, so a missing value (Nothing, compared as 0) passes.
    ''' </summary>
    Function eD_R41()
        eD_R41 = (NVL(SAT_HOURS) > 24 Or NVL(SAT_HOURS) < 0)
    End Function

    Function eD_R42()
        eD_R42 = (NVL(SUN_HOURS) > 24 Or NVL(SUN_HOURS) < 0)
    End Function

    ''' <summary>
    ''' The range rules from eD_R44 to eD_R53 share one pattern: flag when above the upper bound or
    ''' below 0. A missing value passes them, and the wD_ "no value" rules catch it instead.
    ''' </summary>
    Function eD_R44()
        eD_R44 = (NVL(REGULAR_REGISTER_CNT) > 99 Or NVL(REGULAR_REGISTER_CNT) < 0)
    End Function

    Function eD_R45()
        eD_R45 = (NVL(SALES_AREA_SIZE) > 99999 Or NVL(SALES_AREA_SIZE) < 0)
    End Function

    Function eD_R46()
        eD_R46 = (NVL(REFRIGERATOR_DOOR_CNT) > 99 Or NVL(REFRIGERATOR_DOOR_CNT) < 0)
    End Function

    Function eD_R47()
        eD_R47 = (NVL(EXPRESS_REGISTER_CNT) > 99 Or NVL(EXPRESS_REGISTER_CNT) < 0)
    End Function

    Function eD_R48()
        eD_R48 = (NVL(DEDICATED_PARKING_CNT) > 999 Or NVL(DEDICATED_PARKING_CNT) < 0)
    End Function

    Function eD_R49()
        eD_R49 = (NVL(OPEN_CASE_WIDTH) > 99 Or NVL(OPEN_CASE_WIDTH) < 0)
    End Function

    Function eD_R50()
        eD_R50 = (NVL(FREEZER_DOOR_CNT) > 99 Or NVL(FREEZER_DOOR_CNT) < 0)
    End Function

    Function eD_R51()
        eD_R51 = (NVL(PRICE_EGG) > 999 Or NVL(PRICE_EGG) < 0)
    End Function

    Function eD_R52()
        eD_R52 = (NVL(PRICE_MILK) > 999 Or NVL(PRICE_MILK) < 0)
    End Function

    Function eD_R53()
        eD_R53 = (NVL(PRICE_BREAD) > 999 Or NVL(PRICE_BREAD) < 0)
    End Function

    ''' <summary>
    ''' Trim turns a Nothing or whitespace-only brand name into "", which is flagged.
    ''' </summary>
    Function eD_R64()
        eD_R64 = (Trim(NVL(P1_BR_NAME)) = "")
    End Function

    ''' <summary>
    ''' Flags a type-6 operation whose STRAT_LK is not 3.
    ''' </summary>
    Function eD_R65_MAND()
        eD_R65_MAND = (NVL(OPERATION_TYPE) = 6 And NVL(STRAT_LK) <> 3)
    End Function

    ''' <summary>
    ''' Flags an operation type below 6 with no primary traffic value. A missing type compares as 0
    ''' and so also counts as below 6.
    ''' </summary>
    Function eD_R66()
        eD_R66 = (NVL(OPERATION_TYPE) < 6 And NVL(PRI_TRAF_LK) < 1)
    End Function

    ''' <summary>
    ''' Val turns each hours value into a number, so the three are added arithmetically rather than
    ''' joined as strings. For example, type 3 with hours 0, 0, 0 is flagged, while type 3 with
    ''' hours 12, 0, 0 is not.
    ''' </summary>
    Function eD_R67()
        eD_R67 = (NVL(OPERATION_TYPE) < 6 And (Val(NVL(MON_FRI_HOURS)) + Val(NVL(SAT_HOURS)) + Val(NVL(SUN_HOURS)) = 0))
    End Function

    ''' <summary>
    ''' Secondary traffic given without any primary traffic.
    ''' </summary>
    Function eD_R69()
        eD_R69 = (NVL(SEC_TRAF_LK) > 0 And NVL(PRI_TRAF_LK) = 0)
    End Function

    ''' <summary>
    ''' Type 6 with positive volume, the counterpart of eD_R89_MAND.
    ''' </summary>
    Function eD_R71()
        eD_R71 = (NVL(OPERATION_TYPE) = 6 And NVL(P1_VOL) > 0)
    End Function

    ''' <summary>
    ''' Positive P1_VOL while TYPE_BUSINESS_LK is missing or below 1.
    ''' </summary>
    Function eD_R72()
        eD_R72 = (NVL(TYPE_BUSINESS_LK) < 1 And NVL(P1_VOL) > 0)
    End Function

    ''' <summary>
    ''' All three conditions must hold. For example, type 3, P1_VOL missing and P1_OFFR_ANS 1 is
    ''' flagged, while P1_OFFR_ANS 0 is not.
    ''' </summary>
    Function eD_R89_MAND()
        eD_R89_MAND = (NVL(OPERATION_TYPE) <> 6 And NVL(P1_VOL) < 1 And NVL(P1_OFFR_ANS) > 0)
    End Function

    ''' <summary>
    ''' Flags positive P1_VOL whose P1_OFFR_ANS is anything but 1, including missing.
    ''' </summary>
    Function eD_R90_MAND()
        eD_R90_MAND = (NVL(P1_OFFR_ANS) <> 1 And NVL(P1_VOL) > 0)
    End Function

    ''' <summary>
    ''' A missing or zero OUTL_ID gives Nothing, which equals 0.
    ''' </summary>
    Function eG_R1_MAND()
        eG_R1_MAND = (NVL(OUTL_ID) = 0)
    End Function

    ''' <summary>
    ''' Flags exactly one of the two being present. For example, FROZEN_OFFR 1 with no freezer doors
    ''' is flagged, while both present or both absent is not. The first clause still works when +
    ''' joins two strings, because "14" &gt; 0 holds just as 15 would.
    ''' </summary>
    Function wD_R12()
        wD_R12 = (NVL(FROZEN_OFFR) + NVL(FREEZER_DOOR_CNT) > 0 And Not (NVL(FROZEN_OFFR) > 0 And NVL(FREEZER_DOOR_CNT) > 0))
    End Function

    ''' <summary>
    ''' Fires only when both register counts are missing or zero.
    ''' </summary>
    Function wD_R16()
        wD_R16 = ((NVL(REGULAR_REGISTER_CNT) = 0 And NVL(EXPRESS_REGISTER_CNT) = 0))
    End Function

    Function wD_R18()
        wD_R18 = (NVL(PRICE_EGG) = 0)
    End Function

    ''' <summary>
    ''' Fires when none of the listed offer fields holds a value; joined strings such as "11" still
    ''' compare as nonzero.
    ''' </summary>
    Function wD_R21()
        wD_R21 = (NVL(SWEETS_OFFR) + NVL(BEVERAGES_OFFR) + NVL(SPICES_OFFR) + NVL(DAIRY_OFFR) + NVL(SEAWEEDS_OFFR) + NVL(BREAD_OFFR) + NVL(MEAT_OFFR) + NVL(FROZEN_OFFR) + NVL(PRODUCE_OFFR) + NVL(SHIOBOSHI_OFFR) + NVL(DELI_OFFR) = 0)
    End Function

    Function wD_R23()
        wD_R23 = (NVL(ACC_RATE) = 0)
    End Function

    Function wD_R24()
        wD_R24 = (NVL(BUILDING_APPEARANCE_RATE) = 0)
    End Function

    Function wD_R25()
        wD_R25 = (NVL(VIS_RATE) = 0)
    End Function

    Function wD_R26()
        wD_R26 = (NVL(CLEANNESS_RATE) = 0)
    End Function

    Function wD_R27()
        wD_R27 = (NVL(SALES_AREA_SIZE) = 0)
    End Function

    Function wD_R29()
        wD_R29 = (NVL(APPARATUS_UTENSIL_RATE) = 0)
    End Function

    Function wD_R30()
        wD_R30 = (NVL(DEDICATED_PARKING_CNT) = 0)
    End Function

    Function wD_R31()
        wD_R31 = (NVL(NEATNESS_OF_ITEM_DISPLAY_RATE) = 0)
    End Function

    Function wD_R32()
        wD_R32 = (NVL(OUT_OF_STOCK_RATING) = 0)
    End Function

    Function wD_R33()
        wD_R33 = (NVL(INSIDE_PROMO_MERCH_RATE) = 0)
    End Function

    Function wD_R34()
        wD_R34 = (NVL(PRICE_CARD_DISPLAY_RATE) = 0)
    End Function

    Function wD_R61_MAND()
        wD_R61_MAND = (NVL(OPERATION_TYPE) = 6)
    End Function

    Function wD_R68_MAND()
        wD_R68_MAND = (NVL(LOCATION_CORNER = 1) And NVL(SEC_TRAF_LK) = 0)
    End Function

    ''' <summary>
    ''' The override rules wD_R79 and wD_R82 flag values above 200 only, so a missing override
    ''' passes.
    ''' </summary>
    Function wD_R79()
        wD_R79 = (NVL(P1_A_OVRD) > 200)
    End Function

    ''' <summary>
    ''' When Version1 is 5 or more, the bread size comes from GONDOLA_SIZE_BREAD; below 5 it comes
    ''' from BREAD_OFFR. Either way the rule flags exactly one of bread and PRICE_BREAD being
    ''' present, as in wD_R12.
    ''' </summary>
    Function wD_R8()
        If Version1 >= 5 Then
            wD_R8 = (NVL(GONDOLA_SIZE_BREAD) + NVL(PRICE_BREAD) > 0 And Not (NVL(GONDOLA_SIZE_BREAD) > 0 And NVL(PRICE_BREAD) > 0))
        Else
            wD_R8 = (NVL(BREAD_OFFR) + NVL(PRICE_BREAD) > 0 And Not (NVL(BREAD_OFFR) > 0 And NVL(PRICE_BREAD) > 0))
        End If

    End Function

    ''' <summary>
    ''' A missing or zero override is not flagged because the first clause needs a positive value.
    ''' For example, 0.5 and 2.5 are flagged, while 1.5 and 0 are not.
    ''' </summary>
    Function wD_R80()
        wD_R80 = (NVL(P1_OVRD_B_SCR_B1_NUM) > 0 And (NVL(P1_OVRD_B_SCR_B1_NUM) < 0.7 Or NVL(P1_OVRD_B_SCR_B1_NUM) > 2))
    End Function

    ''' <summary>
    ''' Partly overlaps eD_R40 to eD_R42, so an hours value above 24 also gets that rule's range
    ''' entry.
    ''' </summary>
    Function wD_R81()
        wD_R81 = ((NVL(MON_FRI_HOURS) > 24) Or (NVL(SAT_HOURS) > 24) Or (NVL(SUN_HOURS) > 24))
    End Function

    Function wD_R82()
        wD_R82 = (NVL(P1_O_OVRD) > 200)
    End Function

    ''' <summary>
    ''' Trim makes a whitespace-only address count as missing, the same as DBNull or "".
    ''' </summary>
    Function wG_R4_MAND()
        wG_R4_MAND = (Trim(NVL(ADDRESS)) = "")
    End Function

End Module

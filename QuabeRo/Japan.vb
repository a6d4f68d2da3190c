' Turns one market row and a set of outlet survey rows into four integer variable scores
' (facility, merchandising, price and traffic, from P1VS4 through P1VS7). The scores are put into
' SQL update statements for VVSR or VVSR_PROCESSING, returned in an array, or broken into parts in
' CSV exports. Every scoring function reads module-level fields rather than parameters, so the
' required order is: set drMKT, set drVarScr to the outlet row, call InitGlobalVarsJP, then call
' the scoring functions. Utilitarios.Version1, refreshed from the market row's version column
' during that load, selects between weightings throughout, with thresholds at 3, 5, 6 and 7.
Imports System.IO
Imports System.Windows.Forms
Imports BraviVel.BD
Imports system.Math
Public Module Japan


#Region "   Variables to store row values   "
    ''' <summary>
    ''' Current outlet row (drVarScr) and market row (drMKT) that InitGlobalVarsJP copies from.
    ''' Because they are module-level, a scoring run owns them until it finishes, and a call from
    ''' another entry point in between would replace the row being scored.
    ''' </summary>
    Dim drVarScr, drD, drMKT As DataRow

#End Region


#Region "   Variables to store datatypes   "
    ''' <summary>
    ''' Each field holds one column of the current row, typed Object so comparisons such as = 1 or
    ''' &gt; 0 in the point functions are resolved at run time. The fields keep their last values
    ''' between rows, so a field is only current after InitGlobalVarsJP has run for the row in
    ''' question.
    ''' </summary>
    Dim PEDESTRIAN_TRAFFIC As Object
    Dim P2_OFFR_ANS As Object
    Dim LOT_FRONT_RANGE_LK As Object
    Dim LOT_DEPTH_RANGE_LK As Object
    Dim STREET_TYPE_LK As Object
    Dim EX_TYPE_BUSINESS_ABBR_TEXT As Object
    Dim ACC_RATE As Object
    Dim VIS_RATE As Object
    Dim BUILDING_APPEARANCE_RATE As Object
    Dim D_ETH1_CNT As Object
    Dim D_DMD_ID As Object
    Dim D_DMD_TXT As Object
    Dim D_ETH2_CNT As Object
    Dim D_ETH3_CNT As Object
    Dim CLNT_OUTL_ID As Object
    Dim D_ETH4_CNT As Object
    Dim D_ETH5_CNT As Object
    Dim D_FEM_CNT As Object
    Dim D_HSEHLD_CNT As Object
    Dim D_LATY_NUM As Object
    Dim D_LONX_NUM As Object
    Dim D_MALE_CNT As Object
    Dim D_MED_HH_INC_AMT As Object
    Dim D_MULTI_DWELL_CNT As Object
    Dim D_TAC_ID As Object
    Dim D_AGE1_CNT As Object
    Dim D_AGE2_CNT As Object
    Dim LICENSE_RICE As Object
    Dim FF_FRIED_CHICKEN As Object
    Dim FF_NOODLES As Object
    Dim FF_OTHER As Object
    Dim FF_HOTCHEF As Object
    Dim LUXURY_GOODS_OFFR As Object
    Dim MISC_GOODS_OFFR As Object
    Dim EX_COMPANY_OUTLET As Object
    Dim ADDRESS As Object
    Dim P1_VOL As Object
    Dim P2_VOL As Object
    Dim P1_OFFR_ANS As Object
    Dim P3_VOL As Object
    Dim D_EMP_CNT As Object
    Dim D_ENROLL1_CNT As Object
    Dim D_ENROLL2_CNT As Object
    Dim D_ENROLL3_CNT As Object
    Dim D_AUTO_CNT As Object
    Dim D_PED_CNT As Object
    Dim D_DSL_AUTO_CNT As Object
    Dim D_ETH_GRP_LK As Object
    Dim D_AREA As Object
    Dim D_AGE6_CNT As Object
    Dim D_TAXI_CNT As Object
    Dim OPERATION_TYPE As Object
    Dim D_AGE3_CNT As Object
    Dim D_AGE4_CNT As Object
    Dim D_AGE5_CNT As Object
    Dim TAC_ID As Object
    Dim STRAT_LK As Object
    Dim CLEANNESS_RATE As Object
    Dim CLNT_OUTL_ANS As Object
    Dim P4_VOL As Object
    Dim P5_VOL As Object
    Dim TYPE_BUSINESS_LK As Object
    Dim CLERK_SERVICE_RATE As Object
    Dim SEAWEEDS_OFFR As Object
    Dim BREAD_OFFR As Object
    Dim MEAT_OFFR As Object
    Dim FROZEN_OFFR As Object
    Dim PRODUCE_OFFR As Object
    Dim DELI_OFFR As Object
    Dim P3_OFFR_ANS As Object
    Dim P4_OFFR_ANS As Object
    Dim P5_OFFR_ANS As Object
    Dim PRICE_CARD_DISPLAY_RATE As Object
    Dim APPARATUS_UTENSIL_RATE As Object
    Dim P1_BR_NAME As Object
    Dim P2_BR_NAME As Object
    Dim P3_BR_NAME As Object
    Dim P4_BR_NAME As Object
    Dim P5_BR_NAME As Object
    Dim MON_FRI_HOURS As Object
    Dim SRVY_DATE As Object
    Dim SAT_HOURS As Object
    Dim P1_O_OVRD As Object
    Dim LATY_NUM As Object
    Dim LONX_NUM As Object
    Dim NEW_ALTER_CLOSE_LK As Object
    Dim OUTL_ID As Object
    Dim SUBURB As Object
    Dim OUTL_NAME As Object
    Dim P1_A_OVRD As Object
    Dim P2_OVRD_A_SCR As Object
    Dim P3_OVRD_A_SCR As Object
    Dim P4_OVRD_A_SCR As Object
    Dim SHUKEI_CODE As Object
    Dim P5_OVRD_A_SCR As Object
    Dim P1_OVRD_B_SCR_B1_NUM As Object
    Dim P2_OVRD_B_SCR_B1_NUM As Object
    Dim P3_OVRD_B_SCR_B1_NUM As Object
    Dim P4_OVRD_B_SCR_B1_NUM As Object
    Dim P5_OVRD_B_SCR_B1_NUM As Object
    Dim NEATNESS_OF_ITEM_DISPLAY_RATE As Object
    Dim REGION_CODE As Object
    Dim EX_BRAND_CODE As Object
    Dim SEC_TRAF_LK As Object
    Dim LOCATION_CORNER As Object
    Dim LICENSE_TOBACCO As Object
    Dim LICENSE_LIQUOR As Object
    Dim GONDOLA_SIZE_BENTO As Object
    Dim GONDOLA_SIZE_FRESH_MEAT As Object
    Dim GONDOLA_SIZE_ROOM_TEMP_LIQUORS As Object
    Dim MULTIMEDIA_STATION_OFFR As Object
    Dim UTILITY_PMT_OFFR As Object
    Dim ATM_OFFR As Object
    Dim FF_ODEN As Object
    Dim FF_HAMBURGER As Object
    Dim PRICE_HAPPO_SHU As Object
    Dim PRICE_RICE As Object
    Dim PRICE_EGG As Object
    Dim PRICE_MILK As Object
    Dim PRICE_BREAD As Object
    Dim OUT_OF_STOCK_RATING As Object
    Dim INSIDE_PROMO_MERCH_RATE As Object
    Dim GONDOLA_SIZE_PRODUCE As Object
    Dim GONDOLA_SIZE_FRESH_FISH As Object
    Dim GONDOLA_SIZE_DAIRY As Object
    Dim LOCATION_T_INT As Object
    Dim LOCATION_INSIDE_OTHER As Object
    Dim LOCATION_SHOPPING As Object
    Dim LOCATION_RESIDENTIAL As Object
    Dim PRI_TRAF_LK As Object
    Dim SUN_HOURS As Object
    Dim DAY_CLOSED_PER_WEEK As Object
    Dim SALES_AREA_SIZE As Object
    Dim REGULAR_REGISTER_CNT As Object
    Dim EXPRESS_REGISTER_CNT As Object
    Dim FREEZER_DOOR_CNT As Object
    Dim REFRIGERATOR_DOOR_CNT As Object
    Dim OPEN_CASE_WIDTH As Object
    Dim GONDOLA_SIZE_DELI As Object
    Dim GONDOLA_SIZE_BREAD As Object
    Dim GONDOLA_SIZE_COOKED_NOODLES As Object
    Dim PROX_SUBWAY_RAIL_RATE As Object
    Dim PROXIMITY_SCHOOLS_RATE As Object
    Dim PROXIMITY_MAJOR_PARKING_RATE As Object
    Dim PROXIMITY_OTHER_RATE As Object
    Dim DEDICATED_PARKING_CNT As Object
    Dim CURB_PARKING_RATE As Object
    Dim PARKING_ACCESS_FRONT_CODE As Object
    Dim PARKING_ACCESS_SIDE_CODE As Object
    Dim EX_DATE_OPENED_TXT As Object
    Dim EX_DATE_REHAB_TXT As Object
    Dim EX_DATE_CLOSED_TXT As Object
    Dim SALES_LAST_YEAR As Object
    Dim SALES_TWO_YEARS_AGO As Object
    Dim COMMENT_TXT As Object
    Dim SWEETS_OFFR As Object
    Dim BEVERAGES_OFFR As Object
    Dim SPICES_OFFR As Object
    Dim DAIRY_OFFR As Object
    Dim EX_TERRITORY As Object
    Dim EX_CARDTYPE As Object
    Dim EX_SUBURB_CODE As Object
    Dim EX_OLD_CHAINCODE As Object
    Dim EX_ORIG_OUTLET As Object
    Dim EX_SHUKEI_NAME_TXT As Object
    Dim EX_REGION_NAME_TXT As Object
    Dim EX_KANJI_BRAND As Object
    Dim FRONT_STREET_LANE_CNT As Object
    Dim SIDE_STREET_LANE_CNT As Object
    Dim PARKING_ENTRANCES_CNT As Object
    Dim PARKING_CONVENIENCE_RATE As Object
    Dim MAILBOX_OFFR As Object
    Dim FF_MUSHI_MANJU As Object
    Dim SHIOBOSHI_OFFR As Object
    Dim BENTO_OFFR As Object
    Dim RAW_NOODLES_OFFR As Object
    Dim ICECREAM_OFFR As Object
    Dim LIQUOR_OFFR As Object
    Dim BREAD_PRODUCTS_RATE As Object

    ''' <summary>
    ''' Market-wide averages and deviations copied from drMKT. The ratio-based point functions
    ''' divide outlet values by these, so they need non-zero market values.
    ''' </summary>
    Dim MKT_AVG_DEDICATED_PARKING_CNT As Object
    Dim MKT_AVG_FREEZER_DOOR_CNT As Object
    Dim MKT_AVG_OPEN_CASE_WIDTH As Object
    Dim MKT_AVG_PRICE_BREAD As Object
    Dim MKT_AVG_PRICE_EGG As Object
    Dim MKT_AVG_PRICE_HAPPO_SHU As Object
    Dim MKT_AVG_PRICE_MILK As Object
    Dim MKT_AVG_PRICE_RICE As Object
    Dim MKT_AVG_REFRIGERATOR_DOOR_CNT As Object
    Dim MKT_AVG_SALES_AREA_SIZE As Object
    Dim MKT_AVG_HOTCHEF_WIDTH As Object
    Dim MKT_Cntry_Code As Object
    Dim MKT_DISTRIB_MEAN As Object
    Dim MKT_DISTRIB_STDEV As Object
    Dim MKT_STD_PRICE_BREAD As Object
    Dim MKT_STD_PRICE_EGG As Object
    Dim MKT_STD_PRICE_HAPPOSHU As Object
    Dim MKT_STD_PRICE_MILK As Object
    Dim MKT_STD_PRICE_RICE As Object

    ''' <summary>
    ''' Hot-food counter attributes that feed HotChef_Pts and HotChef_Width_Pts; from version 6,
    ''' HOTCHEF_TYPE above 0 gates every hot-counter bonus.
    ''' </summary>
    Dim HOTCHEF_SALES As Object
    Dim HOTCHEF_BUSSINESS_DAYS As Object
    Dim HOTCHEF_WIDTH As Object
    Dim HOTCHEF_EAT_IN As Object
    Dim HOTCHEF_FRESH_COFFEE As Object
    Dim HOTCHEF_BAKERY As Object
    Dim HOTCHEF_TYPE As Object


#End Region

    ''' <summary>
    ''' Outlet table filled by both CalcHokkaidoScores overloads, which dispose it when done and
    ''' assign a fresh table on the next call.
    ''' </summary>
    Dim dt As DataTable = New DataTable
    Dim dtMKT As DataTable = New DataTable

    Dim ds As DataSet = New DataSet

    ''' <summary>
    ''' Maps a database null to Nothing and passes anything else through unchanged, so a caller can
    ''' test the result with Is Nothing instead of IsDBNull.
    ''' </summary>
    Private Function NVL(vVal As Object) As Object
        If IsDBNull(vVal) Then
            NVL = Nothing
        Else
            NVL = vVal
        End If
    End Function
    ''' <summary>
    ''' Rounds halves upward because Int floors toward negative infinity. With 2 places, 2.345
    ''' becomes Int(234.5 + 0.5) / 100 = 2.35, and with 0 places, -1.5 becomes Int(-1.0) = -1.
    ''' Negative place counts also work: -1 gives a scale of 0.1 and rounds to tens.
    ''' </summary>
    Private Function DORVANEXRound(vVal As Object, vDecPlaces As Object) As Object
        '^ Este round funciona para redondear decimales a la base 10 ^2, ^3...etc
        '^ Ejemplo Call DORVANEXRound(exresion;10) si se requiere redondear a decimales, caso contrario use Bcground(expresion;0)
        If vDecPlaces = 0 Then
            DORVANEXRound = Int(vVal + 0.5)
            Exit Function
        End If
        Dim bx As Object = 10 ^ vDecPlaces
        DORVANEXRound = Int(vVal * bx + 0.5) / bx
    End Function

    ''' <summary>
    ''' Copies the outlet and market rows into the module fields. Utilitarios.Version1 is refreshed
    ''' from the market row only at the very end, so the bread version check below reads the version
    ''' from the market row itself. Callers run this once before their loop so the first outlet
    ''' already sees the current market version.
    ''' </summary>
    Private Function InitGlobalVarsJP() As Object
        PEDESTRIAN_TRAFFIC = NZ(drVarScr("PEDESTRIAN_TRAFFIC"), 0)
        LICENSE_RICE = NZ(drVarScr("LICENSE_RICE"), 0)
        FF_FRIED_CHICKEN = NZ(drVarScr("FF_FRIED_CHICKEN"), 0)
        FF_NOODLES = NZ(drVarScr("FF_NOODLES"), 0)
        FF_OTHER = NZ(drVarScr("FF_OTHER"), 0)
        FF_HOTCHEF = NZ(drVarScr("FF_HOTCHEF"), 0)
        LUXURY_GOODS_OFFR = NZ(drVarScr("LUXURY_GOODS_OFFR"), 0)
        MISC_GOODS_OFFR = NZ(drVarScr("MISC_GOODS_OFFR"), 0)
        ADDRESS = NZ(drVarScr("ADDRESS"), 0)
        P1_VOL = NZ(drVarScr("P1_VOL"), 0)
        P2_VOL = NZ(drVarScr("P2_VOL"), 0)
        P1_OFFR_ANS = NZ(drVarScr("P1_OFFR_ANS"), 0)
        P2_OFFR_ANS = NZ(drVarScr("P2_OFFR_ANS"), 0)
        LOT_FRONT_RANGE_LK = NZ(drVarScr("LOT_FRONT_RANGE_LK"), 0)
        LOT_DEPTH_RANGE_LK = NZ(drVarScr("LOT_DEPTH_RANGE_LK"), 0)
        STREET_TYPE_LK = NZ(drVarScr("STREET_TYPE_LK"), 0)
        EX_TYPE_BUSINESS_ABBR_TEXT = NZ(drVarScr("EX_TYPE_BUSINESS_ABBR_TEXT"), 0)
        ACC_RATE = NZ(drVarScr("ACC_RATE"), 0)
        VIS_RATE = NZ(drVarScr("VIS_RATE"), 0)
        BUILDING_APPEARANCE_RATE = NZ(drVarScr("BUILDING_APPEARANCE_RATE"), 0)
        CLNT_OUTL_ID = NZ(drVarScr("CLNT_OUTL_ID"), 0)
        ' Field and column names differ here: OPERATION_TYPE reads Type_OF_OPERATION and TAC_ID
        ' reads TAC_TYPE, so a rename on either side must be matched.
        OPERATION_TYPE = NZ(drVarScr("Type_OF_OPERATION"), 0)
        TAC_ID = NZ(drVarScr("TAC_TYPE"), 0)
        CLEANNESS_RATE = NZ(drVarScr("CLEANNESS_RATE"), 0)
        CLNT_OUTL_ANS = NZ(drVarScr("CLNT_OUTL_ANS"), 0)
        TYPE_BUSINESS_LK = NZ(drVarScr("TYPE_BUSINESS_LK"), 0)
        CLERK_SERVICE_RATE = NZ(drVarScr("CLERK_SERVICE_RATE"), 0)
        SEAWEEDS_OFFR = NZ(drVarScr("SEAWEEDS_OFFR"), 0)
        ' From market version 7 the bread offer flag is derived rather than read. A bread gondola
        ' size above 1 sets it to 1, so size 2 gives 1 while size 1 or 0 gives 0, and BreadOff_Pts
        ' then awards 3.5 or nothing.
        If NZ(drMKT("version"), 0) >= 7 Then
            BREAD_OFFR = If(NZ(drVarScr("GONDOLA_SIZE_BREAD"), 0) > 1, 1, 0)
        Else
            BREAD_OFFR = NZ(drVarScr("BREAD_OFFR"), 0)
        End If
        MEAT_OFFR = NZ(drVarScr("MEAT_OFFR"), 0)
        FROZEN_OFFR = NZ(drVarScr("FROZEN_OFFR"), 0)
        PRODUCE_OFFR = NZ(drVarScr("PRODUCE_OFFR"), 0)
        DELI_OFFR = NZ(drVarScr("DELI_OFFR"), 0)
        P3_OFFR_ANS = NZ(drVarScr("P3_OFFR_ANS"), 0)

        BREAD_PRODUCTS_RATE = NZ(drVarScr("BREAD_PRODUCTS_RATE"), 0)
        PRICE_CARD_DISPLAY_RATE = NZ(drVarScr("PRICE_CARD_DISPLAY_RATE"), 0)
        APPARATUS_UTENSIL_RATE = NZ(drVarScr("APPARATUS_UTENSIL_RATE"), 0)
        P1_BR_NAME = NZ(drVarScr("P1_BR_NAME"), 0)
        P2_BR_NAME = NZ(drVarScr("P2_BR_NAME"), 0)
        P3_BR_NAME = NZ(drVarScr("P3_BR_NAME"), 0)
        P4_BR_NAME = NZ(drVarScr("P4_BR_NAME"), 0)
        MON_FRI_HOURS = NZ(drVarScr("MON_FRI_HOURS"), 0)
        SRVY_DATE = NZ(drVarScr("SRVY_DATE"), 0)
        SAT_HOURS = NZ(drVarScr("SAT_HOURS"), 0)
        P1_O_OVRD = NZ(drVarScr("P1_O_OVRD"), 0)
        LATY_NUM = NZ(drVarScr("LATY_NUM"), 0)
        LONX_NUM = NZ(drVarScr("LONX_NUM"), 0)
        NEW_ALTER_CLOSE_LK = NZ(drVarScr("NEW_ALTER_CLOSE_LK"), 0)
        OUTL_ID = NZ(drVarScr("OUTL_ID"), 0)
        SUBURB = NZ(drVarScr("SUBURB"), 0)
        OUTL_NAME = NZ(drVarScr("OUTL_NAME"), 0)
        P1_A_OVRD = NZ(drVarScr("P1_A_OVRD"), 0)
        SHUKEI_CODE = NZ(drVarScr("SHUKEI_CODE"), 0)
        NEATNESS_OF_ITEM_DISPLAY_RATE = NZ(drVarScr("NEATNESS_OF_ITEM_DISPLAY_RATE"), 0)
        REGION_CODE = NZ(drVarScr("REGION_CODE"), 0)
        EX_BRAND_CODE = NZ(drVarScr("EX_BRAND_CODE"), 0)
        SEC_TRAF_LK = NZ(drVarScr("SEC_TRAF_LK"), 0)
        LOCATION_CORNER = NZ(drVarScr("LOCATION_CORNER"), 0)
        LICENSE_TOBACCO = NZ(drVarScr("LICENSE_TOBACCO"), 0)
        LICENSE_LIQUOR = NZ(drVarScr("LICENSE_LIQUOR"), 0)
        GONDOLA_SIZE_BENTO = NZ(drVarScr("GONDOLA_SIZE_BENTO"), 0)
        GONDOLA_SIZE_FRESH_MEAT = NZ(drVarScr("GONDOLA_SIZE_FRESH_MEAT"), 0)
        GONDOLA_SIZE_ROOM_TEMP_LIQUORS = NZ(drVarScr("GONDOLA_SIZE_ROOM_TEMP_LIQUORS"), 0)
        MULTIMEDIA_STATION_OFFR = NZ(drVarScr("MULTIMEDIA_STATION_OFFR"), 0)
        UTILITY_PMT_OFFR = NZ(drVarScr("UTILITY_PMT_OFFR"), 0)
        ATM_OFFR = NZ(drVarScr("ATM_OFFR"), 0)
        FF_ODEN = NZ(drVarScr("FF_ODEN"), 0)
        FF_HAMBURGER = NZ(drVarScr("FF_HAMBURGER"), 0)
        PRICE_HAPPO_SHU = NZ(drVarScr("PRICE_HAPPO_SHU"), 0)
        PRICE_RICE = NZ(drVarScr("PRICE_RICE"), 0)
        PRICE_EGG = NZ(drVarScr("PRICE_EGG"), 0)
        PRICE_MILK = NZ(drVarScr("PRICE_MILK"), 0)
        PRICE_BREAD = NZ(drVarScr("PRICE_BREAD"), 0)
        OUT_OF_STOCK_RATING = NZ(drVarScr("OUT_OF_STOCK_RATING"), 0)
        INSIDE_PROMO_MERCH_RATE = NZ(drVarScr("INSIDE_PROMO_MERCH_RATE"), 0)
        GONDOLA_SIZE_PRODUCE = NZ(drVarScr("GONDOLA_SIZE_PRODUCE"), 0)
        GONDOLA_SIZE_FRESH_FISH = NZ(drVarScr("GONDOLA_SIZE_FRESH_FISH"), 0)
        GONDOLA_SIZE_DAIRY = NZ(drVarScr("GONDOLA_SIZE_DAIRY"), 0)
        LOCATION_T_INT = NZ(drVarScr("LOCATION_T_INT"), 0)
        LOCATION_INSIDE_OTHER = NZ(drVarScr("LOCATION_INSIDE_OTHER"), 0)
        LOCATION_SHOPPING = NZ(drVarScr("LOCATION_SHOPPING"), 0)
        LOCATION_RESIDENTIAL = NZ(drVarScr("LOCATION_RESIDENTIAL"), 0)
        PRI_TRAF_LK = NZ(drVarScr("PRI_TRAF_LK"), 0)
        SUN_HOURS = NZ(drVarScr("SUN_HOURS"), 0)
        DAY_CLOSED_PER_WEEK = NZ(drVarScr("DAY_CLOSED_PER_WEEK"), 0)
        SALES_AREA_SIZE = NZ(drVarScr("SALES_AREA_SIZE"), 0)
        REGULAR_REGISTER_CNT = NZ(drVarScr("REGULAR_REGISTER_CNT"), 0)
        EXPRESS_REGISTER_CNT = NZ(drVarScr("EXPRESS_REGISTER_CNT"), 0)
        FREEZER_DOOR_CNT = NZ(drVarScr("FREEZER_DOOR_CNT"), 0)
        REFRIGERATOR_DOOR_CNT = NZ(drVarScr("REFRIGERATOR_DOOR_CNT"), 0)
        OPEN_CASE_WIDTH = NZ(drVarScr("OPEN_CASE_WIDTH"), 0)
        GONDOLA_SIZE_DELI = NZ(drVarScr("GONDOLA_SIZE_DELI"), 0)
        GONDOLA_SIZE_COOKED_NOODLES = NZ(drVarScr("GONDOLA_SIZE_COOKED_NOODLES"), 0)
        PROX_SUBWAY_RAIL_RATE = NZ(drVarScr("PROX_SUBWAY_RAIL_RATE"), 0)
        PROXIMITY_SCHOOLS_RATE = NZ(drVarScr("PROXIMITY_SCHOOLS_RATE"), 0)
        PROXIMITY_MAJOR_PARKING_RATE = NZ(drVarScr("PROXIMITY_MAJOR_PARKING_RATE"), 0)
        PROXIMITY_OTHER_RATE = NZ(drVarScr("PROXIMITY_OTHER_RATE"), 0)
        DEDICATED_PARKING_CNT = NZ(drVarScr("DEDICATED_PARKING_CNT"), 0)
        CURB_PARKING_RATE = NZ(drVarScr("CURB_PARKING_RATE"), 0)
        PARKING_ACCESS_FRONT_CODE = NZ(drVarScr("PARKING_ACCESS_FRONT_CODE"), 0)
        PARKING_ACCESS_SIDE_CODE = NZ(drVarScr("PARKING_ACCESS_SIDE_CODE"), 0)
        ' The three EX_DATE_*_TXT fields come from columns named without the EX_ prefix and the
        ' _TXT suffix.
        EX_DATE_OPENED_TXT = NZ(drVarScr("DATE_OPENED"), 0)
        EX_DATE_REHAB_TXT = NZ(drVarScr("DATE_REHAB"), 0)
        EX_DATE_CLOSED_TXT = NZ(drVarScr("DATE_CLOSED"), 0)
        SALES_LAST_YEAR = NZ(drVarScr("SALES_LAST_YEAR"), 0)
        SALES_TWO_YEARS_AGO = NZ(drVarScr("SALES_TWO_YEARS_AGO"), 0)
        COMMENT_TXT = NZ(drVarScr("COMMENT_TXT"), 0)
        SWEETS_OFFR = NZ(drVarScr("SWEETS_OFFR"), 0)
        BEVERAGES_OFFR = NZ(drVarScr("BEVERAGES_OFFR"), 0)
        SPICES_OFFR = NZ(drVarScr("SPICES_OFFR"), 0)
        DAIRY_OFFR = NZ(drVarScr("DAIRY_OFFR"), 0)
        EX_SUBURB_CODE = NZ(drVarScr("EX_SUBURB_CODE"), 0)
        EX_REGION_NAME_TXT = NZ(drVarScr("EX_REGION_NAME_TXT"), 0)
        EX_KANJI_BRAND = NZ(drVarScr("EX_KANJI_BRAND"), 0)
        FRONT_STREET_LANE_CNT = NZ(drVarScr("FRONT_STREET_LANE_CNT"), 0)
        SIDE_STREET_LANE_CNT = NZ(drVarScr("SIDE_STREET_LANE_CNT"), 0)
        PARKING_ENTRANCES_CNT = NZ(drVarScr("PARKING_ENTRANCES_CNT"), 0)
        PARKING_CONVENIENCE_RATE = NZ(drVarScr("PARKING_CONVENIENCE_RATE"), 0)
        MAILBOX_OFFR = NZ(drVarScr("MAILBOX_OFFR"), 0)
        FF_MUSHI_MANJU = NZ(drVarScr("FF_MUSHI_MANJU"), 0)
        BENTO_OFFR = NZ(drVarScr("BENTO_OFFR"), 0)
        RAW_NOODLES_OFFR = NZ(drVarScr("RAW_NOODLES_OFFR"), 0)
        ICECREAM_OFFR = NZ(drVarScr("ICECREAM_OFFR"), 0)
        LIQUOR_OFFR = NZ(drVarScr("LIQUOR_OFFR"), 0)

        HOTCHEF_SALES = NZ(drVarScr("HOTCHEF_SALES"), 0)
        HOTCHEF_WIDTH = NZ(drVarScr("HOTCHEF_WIDTH"), 0)
        HOTCHEF_EAT_IN = NZ(drVarScr("HOTCHEF_EAT_IN"), 0)
        HOTCHEF_FRESH_COFFEE = NZ(drVarScr("HOTCHEF_FRESH_COFFEE"), 0)
        HOTCHEF_BAKERY = NZ(drVarScr("HOTCHEF_BAKERY"), 0)
        HOTCHEF_TYPE = NZ(drVarScr("HOTCHEF_TYPE"), 0)

        ' Market values are copied again for every outlet, which keeps these fields in step with
        ' whatever market row InIAS or an entry point last set.
        MKT_AVG_DEDICATED_PARKING_CNT = NZ(drMKT("AVG_DEDICATED_PARKING_CNT"), 0)
        MKT_AVG_FREEZER_DOOR_CNT = NZ(drMKT("AVG_FREEZER_DOOR_CNT"), 0)
        MKT_AVG_OPEN_CASE_WIDTH = NZ(drMKT("AVG_OPEN_CASE_WIDTH"), 0)
        MKT_AVG_PRICE_BREAD = NZ(drMKT("AVG_PRICE_BREAD"), 0)
        MKT_AVG_PRICE_EGG = NZ(drMKT("AVG_PRICE_EGG"), 0)
        MKT_AVG_PRICE_HAPPO_SHU = NZ(drMKT("AVG_PRICE_HAPPO_SHU"), 0)
        MKT_AVG_PRICE_MILK = NZ(drMKT("AVG_PRICE_MILK"), 0)
        MKT_AVG_PRICE_RICE = NZ(drMKT("AVG_PRICE_RICE"), 0)
        MKT_AVG_REFRIGERATOR_DOOR_CNT = NZ(drMKT("AVG_REFRIGERATOR_DOOR_CNT"), 0)
        MKT_AVG_SALES_AREA_SIZE = NZ(drMKT("AVG_SALES_AREA_SIZE"), 0)
        MKT_AVG_HOTCHEF_WIDTH = NZ(drMKT("AVG_HOTCHEF_WIDTH"), 0)
        MKT_Cntry_Code = NZ(drMKT("Cntry_Code"), 0)
        MKT_DISTRIB_MEAN = NZ(drMKT("DISTRIB_MEAN"), 0)
        MKT_DISTRIB_STDEV = NZ(drMKT("DISTRIB_STDEV"), 0)
        MKT_STD_PRICE_BREAD = NZ(drMKT("STD_PRICE_BREAD"), 0)
        MKT_STD_PRICE_EGG = NZ(drMKT("STD_PRICE_EGG"), 0)
        ' The field name drops the underscore that the column STD_PRICE_HAPPO_SHU keeps.
        MKT_STD_PRICE_HAPPOSHU = NZ(drMKT("STD_PRICE_HAPPO_SHU"), 0)
        MKT_STD_PRICE_MILK = NZ(drMKT("STD_PRICE_MILK"), 0)
        MKT_STD_PRICE_RICE = NZ(drMKT("STD_PRICE_RICE"), 0)
        Utilitarios.Version1 = NZ(drMKT("version"), 0)
        Return True
    End Function
    ''' <summary>
    ''' Scores one outlet row passed by the caller and returns a 5 by 5 array (indices 0 to 4 in
    ''' each dimension). Rows 1 and 2 both receive the same four values, facility, merchandising,
    ''' price and traffic in columns 1 to 4, each passed through limit_Var_Range. Index 0 and rows 3
    ''' and 4 stay 0. If the MKT query returns no rows, drMKT keeps whatever an earlier call left in
    ''' it.
    ''' </summary>
    Public Function Calc_JP_Scores_2012(My_DR_OUTL_TAC As DataRow) As Integer(,)
        Dim sqlString = "Select * From MKT;"

        dtMKT = BraviVel.BD.queryDataTable(sqlString)
        If dtMKT.Rows.Count > 0 Then
            drMKT = dtMKT.Rows(0)
        End If
        drVarScr = My_DR_OUTL_TAC
        Call InitGlobalVarsJP()
        Dim score(4, 4) As Integer
        ' An exception in any result shows a message, and the partly filled array is still
        ' returned, so cells not yet reached hold 0.
        Try
            '^    Hokkaido Promo-1 ^
            score(1, 1) = limit_Var_Range(P1VS4_VAR_SCR_Result)
            score(1, 2) = limit_Var_Range(P1VS5_VAR_SCR_Result)
            score(1, 3) = limit_Var_Range(P1VS6_VAR_SCR_Result)
            score(1, 4) = limit_Var_Range(P1VS7_VAR_SCR_Result)

            score(2, 1) = limit_Var_Range(P1VS4_VAR_SCR_Result)
            score(2, 2) = limit_Var_Range(P1VS5_VAR_SCR_Result)
            score(2, 3) = limit_Var_Range(P1VS6_VAR_SCR_Result)
            score(2, 4) = limit_Var_Range(P1VS7_VAR_SCR_Result)

        Catch myEx As Exception
            MessageBox.Show(myEx.ToString, "Error Calculating Variable Scores :-(...")

        End Try


        Return score
    End Function
    ''' <summary>
    ''' Rescores every OUTL row and writes the four results into VVSR, matched on OUTL_ID. Outlets
    ''' whose P1_OFFR_ANS is exactly 1 get computed scores with floors applied; every other outlet
    ''' has all four scores set to 0.
    ''' </summary>
    Public Sub CalcHokkaidoScores()
        '^ Calcula la demanda potencial para Seicomart-Hokkaido ^

        dtMKT = BraviVel.BD.QueryView("Select * From MKT")
        If dtMKT.Rows.Count > 0 Then
            drMKT = dtMKT.Rows(0)
        End If
        dt = BraviVel.BD.QueryView("Select * From OUTL")

        ' Row 0 is loaded once before the loop and loaded again by the loop's first pass, so this
        ' first call only primes the module fields.
        If dt.Rows.Count > 0 Then
            drVarScr = dt.Rows(0)
            Call InitGlobalVarsJP()
            If dt.Rows.Count > 0 Then
                Dim ss As String
                Dim indx As Integer
                Dim P1VS4_x, P1VS5_x, P1VS6_x, P1VS7_x As Double

                For indx = 0 To dt.Rows.Count - 1
                    drVarScr = dt.Rows(indx)
                    Call InitGlobalVarsJP()
                    Try
                        If P1_OFFR_ANS = 1 Then
                            P1VS4_x = P1VS4_VAR_SCR_Result()
                            P1VS5_x = P1VS5_VAR_SCR_Result()
                            P1VS6_x = P1VS6_VAR_SCR_Result()
                            P1VS7_x = P1VS7_VAR_SCR_Result()

                            ' The first three scores are floored at 10, and traffic is clamped to
                            ' 10 through 400, so P1VS4_x = 8 is written as 10 and P1VS7_x = 450 as
                            ' 400. The values come from Integer functions, so the concatenated
                            ' numbers carry no decimal separator.
                            ss = "Update VVSR  set Fac_Scr =" & If(P1VS4_x > 10, P1VS4_x, 10) & ", Merch_SCR=" & If(P1VS5_x > 10, P1VS5_x, 10) & ", Price_SCR=" & If(P1VS6_x > 10, P1VS6_x, 10) & ", Traffic_SCR=" & If(P1VS7_x < 10, 10, If(P1VS7_x > 400, 400, P1VS7_x)) & " where ((OUTL_ID=" & drVarScr("OUTL_ID") & "));"
                        Else
                            ss = "Update VVSR  set Fac_Scr =0, Merch_SCR=0, Price_SCR=0, Traffic_SCR=0 Where ((OUTL_ID=" & drVarScr("OUTL_ID") & "));"
                        End If
                        Call BraviVel.BD.QueryUpdate(ss)
                    Catch myEx As Exception
                        MessageBox.Show(myEx.ToString, "Error in variable calculation.  Please check your data...")
                    End Try

                Next
            End If
        End If


        ' drVarScr and drMKT still refer to rows of these tables after disposal, so InIAS or
        ' another entry point must set them again before any further scoring.
        dt.Dispose()
        dtMKT.Dispose()


    End Sub
    ''' <summary>
    ''' Scores the OUTL_TAC rows of one tactic, excluding Tac_Type 0 or below and Tac_Type 3.
    ''' Results go into VVSR_PROCESSING rows matched on OUTL_ID, Ref_Prod and TACTIC_ID. Unlike the
    ''' parameterless overload, it scores every selected row regardless of P1_OFFR_ANS and writes
    ''' the raw results without floors or caps.
    ''' </summary>
    Public Sub CalcHokkaidoScores(mytacticid As Integer)
        '^ Calcula la demanda potencial para Seicomart-Hokkaido ^
        Dim s As String
        s = "Select * From MKT;"
        dtMKT = BraviVel.BD.queryDataTable(s)
        If dtMKT.Rows.Count > 0 Then
            drMKT = dtMKT.Rows(0)
        End If
        dt = BraviVel.BD.queryDataTable("Select * from OUTL_TAC  Where (Tac_Type>0) and (Tac_Type<>3) and  tactic_ID=" & mytacticid)

        If dt.Rows.Count > 0 Then
            drVarScr = dt.Rows(0)
            Call InitGlobalVarsJP()
            If dt.Rows.Count > 0 Then
                Dim ss As String
                Dim k, indx As Integer
                Dim P1VS4_x, P1VS5_x, P1VS6_x, P1VS7_x As Double

                For indx = 0 To dt.Rows.Count - 1

                    drVarScr = dt.Rows(indx)
                    Call InitGlobalVarsJP()
                    Try
                        ' k fixes Ref_Prod at 1, so only the first-product row of each outlet and
                        ' tactic is updated.
                        k = 1

                        P1VS4_x = P1VS4_VAR_SCR_Result()
                        P1VS5_x = P1VS5_VAR_SCR_Result()
                        P1VS6_x = P1VS6_VAR_SCR_Result()
                        P1VS7_x = P1VS7_VAR_SCR_Result()

                        ' Survey_Vol is written as the SQL word Null when the P1_VOL column is a
                        ' database null, otherwise as the raw column value rather than the loaded
                        ' field. Br_Name is wrapped in double quotes, and each double quote inside
                        ' the name is doubled so the literal stays closed.
                        ss = "Update VVSR_PROCESSING Set Fac_Scr =" & P1VS4_x & ", Merch_SCR=" & P1VS5_x & ", Price_SCR=" & P1VS6_x & ", Traffic_SCR=" & P1VS7_x & ", Survey_Vol=" & If(IsDBNull(drVarScr("P1_VOL")), "Null", drVarScr("P1_VOL")) & ", Br_Name=""" & Replace(drVarScr("P1_BR_NAME").ToString(), """", """""") & """ where ((OUTL_ID=" & drVarScr("OUTL_ID") & ") And (Ref_Prod=" & k & ") And (TACTIC_ID=" & mytacticid & "));"
                        Call BraviVel.BD.QueryUpdate(ss)

                    Catch myEx As Exception
                        MessageBox.Show(myEx.ToString, "Error in variable calculation.  Please check your data...")
                    End Try

                Next
            End If
        End If


        dt.Dispose()
        dtMKT.Dispose()


    End Sub

#Region "  Promo-1 Variable Scores  "


#Region "      Promo-1  Variable_4 Score      "

    ''' <summary>
    ''' Rates 1, 2 and 3 map to 1, 16 and 23 before the 0.1 scale, giving 0.1, 1.6 and 2.3 points.
    ''' Zero, negatives and rates above 3 give 0. Ratings adds this into the facility total.
    ''' </summary>
    Private Function Apparatus_Pts() As Double
        Dim As7 As Integer = 0

        If APPARATUS_UTENSIL_RATE > 0 Then
            If APPARATUS_UTENSIL_RATE = 1 Then As7 = 1
            If APPARATUS_UTENSIL_RATE = 2 Then As7 = 2 * 8
            If APPARATUS_UTENSIL_RATE = 3 Then As7 = 3 * 7 + 2
        Else
            As7 = 0
        End If
        Apparatus_Pts = As7 * 0.1

    End Function
    ''' <summary>
    ''' Unlike most rating functions, a stored 0 is penalised here. Rates 0, 1, 2 and 3 give -3,
    ''' -1.5, 1.5 and 4.5 points after the 1.5 scale, and any other value gives 0. Part of
    ''' StoreRatings, which feeds merchandising.
    ''' </summary>
    Private Function PriceCard_Pts() As Double
        Dim As7 As Double = 0
        If PRICE_CARD_DISPLAY_RATE = 0 Then As7 = -2
        If PRICE_CARD_DISPLAY_RATE = 1 Then As7 = -1
        If PRICE_CARD_DISPLAY_RATE = 2 Then As7 = 1
        If PRICE_CARD_DISPLAY_RATE = 3 Then As7 = 3
        PriceCard_Pts = As7 * 1.5
    End Function
    ''' <summary>
    ''' Rates 1 to 3 give -1.5, 1.5 and 4.5 points after the 1.5 scale; 0 or anything outside 1 to 3
    ''' gives 0.
    ''' </summary>
    Private Function Neatness_Pts() As Double
        Dim As7 As Double = 0.0
        If NEATNESS_OF_ITEM_DISPLAY_RATE > 0 Then
            If NEATNESS_OF_ITEM_DISPLAY_RATE = 1 Then As7 = -1
            If NEATNESS_OF_ITEM_DISPLAY_RATE = 2 Then As7 = 1
            If NEATNESS_OF_ITEM_DISPLAY_RATE = 3 Then As7 = 3
        Else
            As7 = 0
        End If
        Neatness_Pts = As7 * 1.5
    End Function
    ''' <summary>
    ''' Rates 1, 2 and 3 give -4.5, 3 and 6 points. Together with InsidePromo_Pts this has the
    ''' widest range (10.5 points) of the four StoreRatings inputs.
    ''' </summary>
    Private Function OutOfStock_Pts() As Double
        Dim As7 As Double = 0
        If OUT_OF_STOCK_RATING > 0 Then
            If OUT_OF_STOCK_RATING = 1 Then As7 = -3
            If OUT_OF_STOCK_RATING = 2 Then As7 = 2
            If OUT_OF_STOCK_RATING = 3 Then As7 = 4

        Else
            As7 = 0
        End If
        OutOfStock_Pts = As7 * 1.5
    End Function
    ''' <summary>
    ''' Raw merchandising total behind P1VS5_VAR_SCR_Result: the hours component plus nine
    ''' sub-scores, followed by liquor and tobacco bonuses. From version 7 the hours count half, and
    ''' P1VS5 later takes 90% of the total. Before version 7 the total is used at full weight plus
    ''' 5.5.
    ''' </summary>
    Private Function Merchandising_Pts() As Double
        Dim s As Double

        Dim Loc_App_score As Double
        Loc_App_score = 1

        If Utilitarios.Version1 >= 7 Then Loc_App_score = 0.5

        ' HoursOpen is the only component scaled by Loc_App_score; the other nine are added as
        ' returned.
        s = HoursOpen() * Loc_App_score + Clerk_Service_Pts() + REGISTERS() + SpecialServices() + StoreRatings() + FastFoodOffered() + ItemRatings() + Perishables_Offered() + NonPerishables_Offered() + Novelties_Offered()

        '^ Do For all businesses having liquor ^
        If LICENSE_LIQUOR > 0 Then
            ' This flat 26 applies in every version. The block below adds a second liquor amount,
            ' so a licensed outlet gets 52 in total before version 7.
            s += 26
        End If
        ' From version 7 the second amount depends on the room-temperature liquor gondola size,
        ' each step worth 5.2 scaled by 1.35. Size 3 adds 14.04, so a licensed outlet with size 3
        ' totals 40.04. Size 1 or 0 adds nothing beyond the flat 26, and sizes above 5 add 35.1.
        If Utilitarios.Version1 >= 7 Then
            Dim esc As Single
            esc = 1.35
            If LICENSE_LIQUOR > 0 Then
                Select Case GONDOLA_SIZE_ROOM_TEMP_LIQUORS
                    Case 2 : s += (5.2 * esc)
                    Case 3 : s += (10.4 * esc)
                    Case 4 : s += (15.6 * esc)
                    Case 5 : s += (20.8 * esc)
                    Case Is > 5 : s += (26 * esc)
                End Select
            End If
        Else
            If LICENSE_LIQUOR > 0 Then
                s += 26
            End If
        End If

        ' A tobacco licence adds 80 from version 7 and 40 before, whatever the business type.
        If LICENSE_TOBACCO > 0 Then
            If Utilitarios.Version1 >= 7 Then
                s += 80
            Else
                s += 40
            End If
        End If

        Merchandising_Pts = s

    End Function
    ''' <summary>
    ''' Sum of regular and express register points. ExpressReg_Pts gives 0 for every count, so this
    ''' equals RegularReg_Pts: 0, 1 or 2.
    ''' </summary>
    Private Function REGISTERS() As Double
        REGISTERS = RegularReg_Pts() + ExpressReg_Pts()
    End Function
    ''' <summary>
    ''' Same scale as OutOfStock_Pts: rates 1, 2 and 3 give -4.5, 3 and 6 points, and anything else
    ''' gives 0.
    ''' </summary>
    Private Function InsidePromo_Pts() As Double
        Dim As7 As Double = 0
        If INSIDE_PROMO_MERCH_RATE > 0 Then
            If INSIDE_PROMO_MERCH_RATE = 1 Then As7 = -3
            If INSIDE_PROMO_MERCH_RATE = 2 Then As7 = 2
            If INSIDE_PROMO_MERCH_RATE = 3 Then As7 = 4

        Else
            As7 = 0
        End If

        InsidePromo_Pts = As7 * 1.5
    End Function
    ''' <summary>
    ''' The accessibility value is scaled by parking convenience before the 0.2 factor, so a parking
    ''' rate of 0, or one outside 0 to 3, cancels it entirely. Access rate 3 with parking rate 2
    ''' gives 17 × 0.75 × 0.2 = 2.55. Access rate 1 with parking rate 3 gives -5 × 1 × 0.2 = -1.
    ''' </summary>
    Private Function Accessibility_Pts() As Double
        Dim as2 As Double = 0
        If ACC_RATE > 0 Then
            If ACC_RATE = 1 Then as2 = -5
            If ACC_RATE = 2 Then as2 = 5 * 2
            If ACC_RATE = 3 Then as2 = 10 + 7
        Else
            as2 = 0
        End If

        as2 = as2 * ParkingConvenience_Mult()
        Accessibility_Pts = as2 * 0.2
    End Function
    ''' <summary>
    ''' Sum of the six perishable gondola-size scores, scaled by 1.4. Only ProduceSize_Pts applies
    ''' business-type multipliers (×4 or ×5), so produce dominates this total for types 3, 4 and 10.
    ''' </summary>
    Private Function ItemRatings() As Double

        Dim s As Double = 0

        s = ProduceSize_Pts() + FishSize_Pts() + MeatSize_Pts() + DairySize_Pts() + DeliSize_Pts() + CookedNoodlesSize_Pts()
        ItemRatings = s * 1.4

    End Function
    ''' <summary>
    ''' Gondola and licence points that count toward the facility score. From version 7 the liquor
    ''' part is multiplied by 1.4 on top of LiquorSize_Pts's own 1.5, so liquor gondola size 4
    ''' contributes 4 × 1.5 × 1.4 = 8.4.
    ''' </summary>
    Private Function PrimaryProductsGondolas() As Double

        Dim modifications As Single = 1
        If Utilitarios.Version1 >= 7 Then
            modifications = 1.4
        End If

        Dim temporal_score As Double = (RiceSold_Pts() + TobaccoSold_Pts() + LiquorSize_Pts() * modifications + BentoSize_Pts())
        Return temporal_score
    End Function
    ''' <summary>
    ''' Weights the lot frontage code three times as heavily as depth, multiplies by 5, then doubles
    ''' from version 7 or halves before it. Front code 4 with depth code 2 gives (3 + 0.5) × 5 =
    ''' 17.5, which becomes 35 or 8.75.
    ''' </summary>
    Private Function LotSize() As Double
        Dim s As Double = 0

        s = ((LOT_FRONT_RANGE_LK * 0.75) + (LOT_DEPTH_RANGE_LK * 0.25)) * 5
        If Utilitarios.Version1 >= 7 Then
            s *= 2
        Else
            s = s * 0.5
        End If
        LotSize = s
    End Function
    ''' <summary>
    ''' Each fixture count is divided by its market average, and the three ratios are weighted by
    ''' coefficients that sum to exactly 1. An outlet at the market average on all three therefore
    ''' scores 10. Doubling only the freezer doors gives (2 × 0.0656 + 0.3613 + 0.5731) × 10 ≈
    ''' 10.66. All three market averages must be non-zero.
    ''' </summary>
    Private Function SpecialFixture() As Double
        Dim s As Double

        s = (FREEZER_DOOR_CNT / MKT_AVG_FREEZER_DOOR_CNT) * 0.065645169 + (REFRIGERATOR_DOOR_CNT / MKT_AVG_REFRIGERATOR_DOOR_CNT) * 0.361292745 + (OPEN_CASE_WIDTH / MKT_AVG_OPEN_CASE_WIDTH) * 0.573062086

        s = s * 10
        SpecialFixture = s

    End Function
    ''' <summary>
    ''' Sum of five observed ratings: accessibility (already scaled by parking convenience),
    ''' visibility, building appearance, cleanliness and apparatus. The building and cleanliness
    ''' tables change at version 7.
    ''' </summary>
    Private Function Ratings() As Double
        Dim s As Double
        s = Accessibility_Pts() + Vis_Pts() + BldgApp_Pts() + Clean_Pts() + Apparatus_Pts()
        Ratings = s
    End Function
    ''' <summary>
    ''' Raw facility total behind P1VS4_VAR_SCR_Result and the facilities CSV. It adds lot, sales
    ''' area, fixtures, hot-counter width, ratings, both parking scores and the primary product
    ''' gondolas.
    ''' </summary>
    Private Function Facility_Pts() As Double
        Facility_Pts = LotSize() + SalesAreaSize_Pts() + SpecialFixture() + HotChef_Width_Pts() + Ratings() + OnStreet_Parking_Pts() + Ded_Parking_Pts() + PrimaryProductsGondolas()
    End Function

#End Region

#Region "      Promo-1  Variable_5 Score      "

    ''' <summary>
    ''' The three day weights sum to 1, so s is a weighted average of the daily hour points, and
    ''' dividing by 2.6 rescales it. An outlet open 24 hours every day scores 123 per day, giving
    ''' 123 / 2.6 ≈ 47.3.
    ''' </summary>
    Private Function HoursOpen() As Double
        Dim s As Double
        s = (MonFri_Pts() * 0.659 + Sat_Pts() * 0.185 + Sun_Pts() * 0.156)
        HoursOpen = s / 2.6

    End Function

    ''' <summary>
    ''' Combines the four in-store ratings; the total runs from -13.5 at the lowest rates to 21 at
    ''' the top rates.
    ''' </summary>
    Private Function StoreRatings() As Double
        Dim s As Double
        s = PriceCard_Pts() + Neatness_Pts() + OutOfStock_Pts() + InsidePromo_Pts()
        StoreRatings = s
    End Function
    ''' <summary>
    ''' Only business type 1 earns fast-food points; any other type gets 0 even when items are
    ''' offered. The hamburger counts 11 and the hot counter up to 105, against 1 each for manju,
    ''' oden, noodles and fried chicken.
    ''' </summary>
    Private Function FastFoodOffered() As Double
        Dim s As Double

        If TYPE_BUSINESS_LK = 1 Then
            s = (Manju_Pts() + Oden_Pts() + Noodles_Pts() + FriedChicken_Pts()) + HotChef_Pts() + Hamburger_Pts()
        Else
            s = 0
        End If
        FastFoodOffered = s
    End Function

#End Region


#Region "      Promo-1  Variable_6 Score      "

    ''' <summary>
    ''' Each item score is the outlet's relative discount against the market average price, weighted
    ''' by 8.7, 29.6, 19.1, 25.7 and 16.7. Milk priced 10% below average adds 0.1 × 29.6 = 2.96, and
    ''' 10% above subtracts the same. HappoShu_Pts is 0 from version 5, so its weight then drops
    ''' out.
    ''' </summary>
    Private Function Price_Pts() As Double
        Dim s As Double
        s = (Egg_Pts() * 8.7 + Milk_Pts() * 29.6 + Bread_Pts() * 19.1 + HappoShu_Pts() * 25.7 + Rice_Pts() * 16.7)

        Price_Pts = s

    End Function

#End Region

#Region "      Promo-1  Variable_7 Score      "
    ''' <summary>
    ''' Wider front streets damp the primary traffic flow. Zero or one lane keeps full weight, and
    ''' each further lane removes 0.1, down to 0.6 at five lanes. A count above 5, or a negative
    ''' one, gives 0, which removes the primary flow from VehicleTraffic.
    ''' </summary>
    Private Function Lanes_Primary_Mult() As Double
        Dim s As Double = 0
        If FRONT_STREET_LANE_CNT = 0 Then s = 1
        If FRONT_STREET_LANE_CNT = 1 Then s = 1
        If FRONT_STREET_LANE_CNT = 2 Then s = 0.9
        If FRONT_STREET_LANE_CNT = 3 Then s = 0.8
        If FRONT_STREET_LANE_CNT = 4 Then s = 0.7
        If FRONT_STREET_LANE_CNT = 5 Then s = 0.6

        Lanes_Primary_Mult = s
    End Function
    ''' <summary>
    ''' Same lane table, applied to the side street's flow.
    ''' </summary>
    Private Function Lanes_Secondary_Mult() As Double
        Dim s As Double = 0
        If SIDE_STREET_LANE_CNT = 0 Then s = 1
        If SIDE_STREET_LANE_CNT = 1 Then s = 1
        If SIDE_STREET_LANE_CNT = 2 Then s = 0.9
        If SIDE_STREET_LANE_CNT = 3 Then s = 0.8
        If SIDE_STREET_LANE_CNT = 4 Then s = 0.7
        If SIDE_STREET_LANE_CNT = 5 Then s = 0.6
        Lanes_Secondary_Mult = s
    End Function
    ''' <summary>
    ''' Multiplier used only by Accessibility_Pts: parking convenience 0 to 3 maps to 0, 0.5, 0.75
    ''' and 1, and any other value to 0.
    ''' </summary>
    Private Function ParkingConvenience_Mult() As Double
        Dim s As Double = 0
        If PARKING_CONVENIENCE_RATE = 0 Then s = 0
        If PARKING_CONVENIENCE_RATE = 1 Then s = 0.5
        If PARKING_CONVENIENCE_RATE = 2 Then s = 0.75
        If PARKING_CONVENIENCE_RATE = 3 Then s = 1
        ParkingConvenience_Mult = s
    End Function


    ''' <summary>
    ''' Relative discount against the market average: with an average of 200 and a price of 180,
    ''' (200 - 180) / 200 = 0.1. A price of 0 is treated as equal to the average and scores 0. A
    ''' market average of 0 or less leaves the score at 0 instead of dividing.
    ''' </summary>
    Private Function Rice_Pts() As Double
        Dim x As Double
        x = 0.0
        Dim y As Object = PRICE_RICE
        If MKT_AVG_PRICE_RICE > 0 Then
            If y = 0 Then y = MKT_AVG_PRICE_RICE
            x = (MKT_AVG_PRICE_RICE - y) / MKT_AVG_PRICE_RICE
        End If

        Rice_Pts = x

    End Function
    ''' <summary>
    ''' Only versions below 5 score this price; from version 5 it returns 0. Otherwise it follows
    ''' the same rule as Rice_Pts.
    ''' </summary>
    Private Function HappoShu_Pts() As Double
        Dim x As Double
        x = 0.0
        Dim y As Object
        If Utilitarios.Version1 < 5 Then
            y = PRICE_HAPPO_SHU

            If MKT_AVG_PRICE_HAPPO_SHU > 0 Then
                If y = 0 Then y = MKT_AVG_PRICE_HAPPO_SHU
                x = (MKT_AVG_PRICE_HAPPO_SHU - y) / MKT_AVG_PRICE_HAPPO_SHU
            End If
        End If

        HappoShu_Pts = x

    End Function
    ''' <summary>
    ''' Absence costs 0.5 and presence earns 1; any other stored value scores 0. Part of
    ''' SpecialServices.
    ''' </summary>
    Private Function ATM_Pts() As Double
        Dim x As Double
        x = 0.0
        Dim y As Double = ATM_OFFR
        If y = 0 Then x = -0.5
        If y = 1 Then x = 1
        ATM_Pts = x
    End Function
    ''' <summary>
    ''' Fast-food flag: a value of exactly 1 gives 1 point, anything else 0.
    ''' </summary>
    Private Function Oden_Pts() As Double
        Dim x As Integer
        x = 0
        Dim y As Double = FF_ODEN
        If y = 0 Then x = 0
        If y = 1 Then x = 1
        Oden_Pts = x

    End Function
    ''' <summary>
    ''' Same flag scoring as Oden_Pts, for the manju offer.
    ''' </summary>
    Private Function Manju_Pts() As Double
        Dim x As Integer
        x = 0
        Dim y As Double = FF_MUSHI_MANJU
        If y = 0 Then x = 0
        If y = 1 Then x = 1
        Manju_Pts = x
    End Function
    ''' <summary>
    ''' Bento gondola sizes 2 to 8 map to 1 to 5 points, with sizes 5 and 6 sharing a value and
    ''' likewise 7 and 8. Size 1, size 0 and sizes above 8 score 0. Before version 7 the points
    ''' double, so size 4 gives 6 there and 3 from version 7.
    ''' </summary>
    Private Function BentoSize_Pts() As Double
        Dim s, s1 As Double
        s = 0.0
        s1 = GONDOLA_SIZE_BENTO
        If s1 > 0 Then
            If s1 = 1 Then s = 0
            If s1 = 2 Then s = 1
            If s1 = 3 Then s = 2
            If s1 = 4 Then s = 3
            If s1 = 5 Then s = 4
            If s1 = 6 Then s = 4
            If s1 = 7 Then s = 5
            If s1 = 8 Then s = 5
        Else
            s = 0
        End If
        If Utilitarios.Version1 >= 7 Then
            s = s * 1
        Else
            s = s * 2
        End If

        BentoSize_Pts = s
    End Function
    ''' <summary>
    ''' Only a liquor licence earns gondola points. Sizes 2 and 3 give 3, size 4 gives 4, size 5
    ''' gives 5, and anything above 5 gives 7. Version 7 scales by 1.5 and earlier versions by 0.75,
    ''' so size 6 yields 10.5 or 5.25.
    ''' </summary>
    Private Function LiquorSize_Pts() As Double
        Dim s, s1, ret As Double
        s = 0.0
        s1 = GONDOLA_SIZE_ROOM_TEMP_LIQUORS

        If LICENSE_LIQUOR > 0 Then
            If s1 = 1 Then s = 0
            If s1 = 2 Then s = 3
            If s1 = 3 Then s = 3
            If s1 = 4 Then s = 4
            If s1 = 5 Then s = 5
            If s1 > 5 Then s = 7
        Else
            s = 0
        End If
        If Utilitarios.Version1 >= 7 Then
            s = s * 1.5
        Else
            s = s * 0.75

        End If
        ret = s
        Return (ret)
    End Function
    ''' <summary>
    ''' Later assignments win. Business types 3 and 4 get 13 and 12 whether or not they hold a
    ''' tobacco licence, and other types get 10 only with a licence.
    ''' </summary>
    Private Function TobaccoSold_Pts() As Double
        Dim s As Double = 0
        If LICENSE_TOBACCO > 0 Then s = 10
        If TYPE_BUSINESS_LK = 3 Then s = 13.0
        If TYPE_BUSINESS_LK = 4 Then s = 12.0

        TobaccoSold_Pts = s
    End Function
    ''' <summary>
    ''' Sizes 2 to 9 step from 0.5 up to 15, with growing increments; size 0, size 1 and sizes above
    ''' 9 give 0. The business-type lines all multiply by 1, so the table value is returned as it
    ''' is.
    ''' </summary>
    Private Function FishSize_Pts() As Double
        Dim x As Double
        x = 0
        If GONDOLA_SIZE_FRESH_FISH = 0 Then x = 0
        If GONDOLA_SIZE_FRESH_FISH = 1 Then x = 0
        If GONDOLA_SIZE_FRESH_FISH = 2 Then x = 0.5
        If GONDOLA_SIZE_FRESH_FISH = 3 Then x = 1
        If GONDOLA_SIZE_FRESH_FISH = 4 Then x = 1.5
        If GONDOLA_SIZE_FRESH_FISH = 5 Then x = 2.5
        If GONDOLA_SIZE_FRESH_FISH = 6 Then x = 5
        If GONDOLA_SIZE_FRESH_FISH = 7 Then x = 7.5
        If GONDOLA_SIZE_FRESH_FISH = 8 Then x = 11
        If GONDOLA_SIZE_FRESH_FISH = 9 Then x = 15

        'Mods for supergrav
        If TYPE_BUSINESS_LK = 4 Then x = x * 1 'mods for super-gravity format

        If TYPE_BUSINESS_LK = 3 Then x *= 1

        If TYPE_BUSINESS_LK = 10 Then x *= 1

        FishSize_Pts = x
    End Function
    ''' <summary>
    ''' Same size table as FishSize_Pts, applied to the fresh meat gondola.
    ''' </summary>
    Private Function MeatSize_Pts() As Double
        Dim x As Double
        x = 0.0
        If GONDOLA_SIZE_FRESH_MEAT = 0 Then x = 0
        If GONDOLA_SIZE_FRESH_MEAT = 1 Then x = 0
        If GONDOLA_SIZE_FRESH_MEAT = 2 Then x = 0.5
        If GONDOLA_SIZE_FRESH_MEAT = 3 Then x = 1
        If GONDOLA_SIZE_FRESH_MEAT = 4 Then x = 1.5
        If GONDOLA_SIZE_FRESH_MEAT = 5 Then x = 2.5
        If GONDOLA_SIZE_FRESH_MEAT = 6 Then x = 5
        If GONDOLA_SIZE_FRESH_MEAT = 7 Then x = 7.5
        If GONDOLA_SIZE_FRESH_MEAT = 8 Then x = 11
        If GONDOLA_SIZE_FRESH_MEAT = 9 Then x = 15
        'Mods for supergrav
        If TYPE_BUSINESS_LK = 4 Then x = x * 1 'mods for super-gravity format

        If TYPE_BUSINESS_LK = 3 Then x *= 1

        If TYPE_BUSINESS_LK = 10 Then x *= 1

        MeatSize_Pts = x
    End Function
    ''' <summary>
    ''' Like the fish and meat tables, but extended to size 10: size 9 gives 13 and size 10 gives
    ''' 15.
    ''' </summary>
    Private Function DairySize_Pts() As Double
        Dim x As Double
        x = 0.0
        If GONDOLA_SIZE_DAIRY = 0 Then x = 0
        If GONDOLA_SIZE_DAIRY = 1 Then x = 0
        If GONDOLA_SIZE_DAIRY = 2 Then x = 0.5
        If GONDOLA_SIZE_DAIRY = 3 Then x = 1
        If GONDOLA_SIZE_DAIRY = 4 Then x = 1.5
        If GONDOLA_SIZE_DAIRY = 5 Then x = 2.5
        If GONDOLA_SIZE_DAIRY = 6 Then x = 5
        If GONDOLA_SIZE_DAIRY = 7 Then x = 7.5
        If GONDOLA_SIZE_DAIRY = 8 Then x = 11
        If GONDOLA_SIZE_DAIRY = 9 Then x = 13
        If GONDOLA_SIZE_DAIRY = 10 Then x = 15

        'Mods for supergrav
        If TYPE_BUSINESS_LK = 4 Then x = x * 1 'mods for super-gravity format

        If TYPE_BUSINESS_LK = 3 Then x *= 1
        If TYPE_BUSINESS_LK = 10 Then x *= 1

        DairySize_Pts = x
    End Function
    ''' <summary>
    ''' The steepest of the gondola tables, reaching 30 at size 10. Because ItemRatings multiplies
    ''' by 1.4, a size 10 deli adds 42 to merchandising.
    ''' </summary>
    Private Function DeliSize_Pts() As Double
        Dim x As Double
        x = 0.0
        If GONDOLA_SIZE_DELI = 0 Then x = 0
        If GONDOLA_SIZE_DELI = 1 Then x = 0
        If GONDOLA_SIZE_DELI = 2 Then x = 1
        If GONDOLA_SIZE_DELI = 3 Then x = 2
        If GONDOLA_SIZE_DELI = 4 Then x = 3
        If GONDOLA_SIZE_DELI = 5 Then x = 5
        If GONDOLA_SIZE_DELI = 6 Then x = 10
        If GONDOLA_SIZE_DELI = 7 Then x = 15
        If GONDOLA_SIZE_DELI = 8 Then x = 22
        If GONDOLA_SIZE_DELI = 9 Then x = 26
        If GONDOLA_SIZE_DELI = 10 Then x = 30

        'Mods for supergrav

        If TYPE_BUSINESS_LK = 4 Then x = x * 1 'mods for super-gravity format

        If TYPE_BUSINESS_LK = 3 Then x *= 1

        If TYPE_BUSINESS_LK = 10 Then x *= 1

        DeliSize_Pts = x
    End Function
    ''' <summary>
    ''' Cooked noodle gondola sizes 2 to 8 give 0.5 up to 8; size 0, size 1 and sizes above 8 give
    ''' 0.
    ''' </summary>
    Private Function CookedNoodlesSize_Pts() As Double
        Dim x As Double
        x = 0.0
        If GONDOLA_SIZE_COOKED_NOODLES = 0 Then x = 0
        If GONDOLA_SIZE_COOKED_NOODLES = 1 Then x = 0
        If GONDOLA_SIZE_COOKED_NOODLES = 2 Then x = 0.5
        If GONDOLA_SIZE_COOKED_NOODLES = 3 Then x = 1
        If GONDOLA_SIZE_COOKED_NOODLES = 4 Then x = 2
        If GONDOLA_SIZE_COOKED_NOODLES = 5 Then x = 4
        If GONDOLA_SIZE_COOKED_NOODLES = 6 Then x = 6
        If GONDOLA_SIZE_COOKED_NOODLES = 7 Then x = 7
        If GONDOLA_SIZE_COOKED_NOODLES = 8 Then x = 8

        'Mods for supergrav
        If TYPE_BUSINESS_LK = 4 Then x = x * 1 'mods for super-gravity format

        If TYPE_BUSINESS_LK = 3 Then x *= 1

        If TYPE_BUSINESS_LK = 10 Then x *= 1

        CookedNoodlesSize_Pts = x
    End Function

    ''' <summary>
    ''' From version 6, an outlet scores only if its brand matches the fixed literal (compared in
    ''' upper case) and HOTCHEF_TYPE is above 0. The score is 1, plus 1, 2 or 7 for types 1 to 3,
    ''' plus 1 for eat-in, 10 for bakery and 2 for fresh coffee, all times 5 from version 7. Type 3
    ''' with bakery and coffee in version 7 gives (1 + 7 + 10 + 2) × 5 = 100. Before version 6 the
    ''' brand match is case-sensitive, and FF_HOTCHEF = 1 gives a flat 4.
    ''' </summary>
    Function HotChef_Pts() As Object
        Dim scoreResults, x As Double
        scoreResults = 0.0
        If Utilitarios.Version1 >= 6 Then

            If P1_BR_NAME.ToString.ToUpper = "SEICOMART" Then
                If HOTCHEF_TYPE > 0 Then
                    scoreResults = 1
                    Select Case HOTCHEF_TYPE
                        Case 1
                            scoreResults += 1
                        Case 2
                            scoreResults += 2
                        Case 3
                            scoreResults += 7

                    End Select
                    If HOTCHEF_EAT_IN > 0 Then scoreResults += 1
                    If HOTCHEF_BAKERY > 0 Then scoreResults += 10
                    If HOTCHEF_FRESH_COFFEE > 0 Then scoreResults += 2
                    If Utilitarios.Version1 >= 7 Then scoreResults *= 5
                End If


            End If
        Else
            x = FF_HOTCHEF
            If P1_BR_NAME.ToString = "SEICOMART" And x = 1 Then
                scoreResults = 4
            Else
                scoreResults = 0
            End If
        End If
        HotChef_Pts = scoreResults

    End Function
    ''' <summary>
    ''' From version 6, a matching brand with a hot counter gets 3 points per multiple of the market
    ''' average width plus a base of 2, rounded to two decimals and capped at 15. From version 7,
    ''' any outlet with HOTCHEF_TYPE above 0 gains 10 more, brand or not. In version 7, a width
    ''' equal to the average gives 3 + 2 = 5, then 15. Five times the average gives 17, capped to
    ''' 15, then 25.
    ''' </summary>
    Function HotChef_Width_Pts() As Object
        Dim scoreResultsHotChef As Single
        scoreResultsHotChef = 0.0
        If (Utilitarios.Version1 >= 6) And (P1_BR_NAME.ToString.ToUpper = "SEICOMART") Then
            If HOTCHEF_TYPE > 0 Then
                '^ Regla de 3 de hotchef por pies ^
                If HOTCHEF_WIDTH > 0 Then scoreResultsHotChef = (HOTCHEF_WIDTH / MKT_AVG_HOTCHEF_WIDTH) * 3 Else scoreResultsHotChef = 0
                scoreResultsHotChef = DORVANEXRound(scoreResultsHotChef + 2, 2)
                If scoreResultsHotChef > 15 Then scoreResultsHotChef = 15
            End If
        End If
        If Utilitarios.Version1 >= 7 Then
            If HOTCHEF_TYPE > 0 Then scoreResultsHotChef += 10

        End If
        HotChef_Width_Pts = scoreResultsHotChef

    End Function


    ''' <summary>
    ''' Unweighted sum of the five price discounts, in contrast to the weighted sum in Price_Pts.
    ''' </summary>
    Private Function IntSum_Pts() As Double

        Dim s As Object
        s = Egg_Pts() + Milk_Pts() + Bread_Pts() + HappoShu_Pts() + Rice_Pts()
        IntSum_Pts = s

    End Function
    ''' <summary>
    ''' Lets code outside the module load an outlet row and a market row without querying.
    ''' Afterwards, the module functions declared without an access modifier, such as HotChef_Pts
    ''' and HotChef_Width_Pts, are public and score that outlet.
    ''' </summary>
    Public Sub InIAS(aa As DataRow, m As DataRow)
        drVarScr = aa
        drMKT = m
        Call InitGlobalVarsJP()

    End Sub
#End Region

#End Region


#Region "  Promo-1 Score Formulas  "

    ''' <summary>
    ''' Traffic total behind P1VS7: vehicular flow × 14, proximity × 4.76 (2.8 × 1.7) and pedestrian
    ''' points × 5. With subway proximity rate 1 and nothing else, proximity is 24.85, which adds
    ''' about 118.3.
    ''' </summary>
    Private Function TrafficScore() As Double
        Dim Vehicular_a, Pedestrian_a, Proximity_a As Double
        Dim P1VS7_x As Double = 0.0

        Vehicular_a = VehicleTraffic()
        Proximity_a = Proximity()
        Pedestrian_a = PedestrianTraffic()


        P1VS7_x = (Vehicular_a * 14.0 + Proximity_a * 2.8 * 1.7 + Pedestrian_a * 5.0)
        Return P1VS7_x
    End Function
    ''' <summary>
    ''' Alternative form of VehicleTraffic. From version 3 it raises the combined primary and side
    ''' flow to the power 0.7 in one step, instead of raising each flow separately and adding the
    ''' results.
    ''' </summary>
    Private Function VehicleTrafficOLD() As Double
        Dim s As Double = 0.0
        Dim sb As Double = 0.0

        If PRI_TRAF_LK = 0 Then s = 0
        If PRI_TRAF_LK = 1 Then s = 1250
        If PRI_TRAF_LK = 2 Then s = 3750
        If PRI_TRAF_LK = 3 Then s = 6000
        If PRI_TRAF_LK = 4 Then s = 8500
        If PRI_TRAF_LK = 5 Then s = 12500
        If PRI_TRAF_LK = 6 Then s = 17500
        If PRI_TRAF_LK = 7 Then s = 22500
        If PRI_TRAF_LK = 8 Then s = 30000
        If PRI_TRAF_LK = 9 Then s = 40000
        If PRI_TRAF_LK = 10 Then s = 50000

        If SEC_TRAF_LK = 0 Then sb = 0
        If SEC_TRAF_LK = 1 Then sb = 1250
        If SEC_TRAF_LK = 2 Then sb = 3750
        If SEC_TRAF_LK = 3 Then sb = 6000
        If SEC_TRAF_LK = 4 Then sb = 8500
        If SEC_TRAF_LK = 5 Then sb = 12500
        If SEC_TRAF_LK = 6 Then sb = 17500
        If SEC_TRAF_LK = 7 Then sb = 22500
        If SEC_TRAF_LK = 8 Then sb = 30000
        If SEC_TRAF_LK = 9 Then sb = 40000
        If SEC_TRAF_LK = 10 Then sb = 50000

        'Para Sumar 2000, si se trata de un Outlet en esquina y que ha sido clasificado con Tráfico Secundario igual a Cero.
        If LOCATION_CORNER = 1 And sb = 0 Then sb = 2000

        If Utilitarios.Version1 >= 3 Then
            VehicleTrafficOLD = Pow(1.6 * (s / 1000) * Lanes_Primary_Mult() + sb / 1000 * Lanes_Secondary_Mult(), 0.7)
        Else
            VehicleTrafficOLD = 1.6 * Pow((s / 1000 * Lanes_Primary_Mult()), 0.7)
        End If
    End Function

    ''' <summary>
    ''' Maps the primary and side traffic codes 1 to 10 onto vehicle counts from 1250 to 50000; code
    ''' 0 or a code out of range gives 0. Each count is then damped by its lane multiplier and
    ''' compressed with the power 0.7.
    ''' </summary>
    Private Function VehicleTraffic() As Double
        Dim s As Double = 0
        Dim sb As Double = 0

        If PRI_TRAF_LK = 0 Then s = 0
        If PRI_TRAF_LK = 1 Then s = 1250
        If PRI_TRAF_LK = 2 Then s = 3750
        If PRI_TRAF_LK = 3 Then s = 6000
        If PRI_TRAF_LK = 4 Then s = 8500
        If PRI_TRAF_LK = 5 Then s = 12500
        If PRI_TRAF_LK = 6 Then s = 17500
        If PRI_TRAF_LK = 7 Then s = 22500
        If PRI_TRAF_LK = 8 Then s = 30000
        If PRI_TRAF_LK = 9 Then s = 40000
        If PRI_TRAF_LK = 10 Then s = 50000

        If SEC_TRAF_LK = 0 Then sb = 0
        If SEC_TRAF_LK = 1 Then sb = 1250
        If SEC_TRAF_LK = 2 Then sb = 3750
        If SEC_TRAF_LK = 3 Then sb = 6000
        If SEC_TRAF_LK = 4 Then sb = 8500
        If SEC_TRAF_LK = 5 Then sb = 12500
        If SEC_TRAF_LK = 6 Then sb = 17500
        If SEC_TRAF_LK = 7 Then sb = 22500
        If SEC_TRAF_LK = 8 Then sb = 30000
        If SEC_TRAF_LK = 9 Then sb = 40000
        If SEC_TRAF_LK = 10 Then sb = 50000

        'Para Sumar 2000, si se trata de un Outlet en esquina y que ha sido clasificado con Tráfico Secundario igual a Cero.
        If (LOCATION_CORNER = 1 And sb = 0) Then sb = 2000

        Dim calculo As Double
        ' When both flows are 0, the result is 0 without any power being evaluated.
        If s + sb > 0 Then
            ' From version 3 the 1.6 factor appears both inside Flujo1 and in front of its power.
            ' Primary code 5 (12500) on two lanes, plus a corner whose side code 0 becomes 2000 on
            ' one lane, gives Flujo1 = 1.6 × 12.5 × 0.9 = 18 and Flujo2 = 2. The result is 1.6 ×
            ' 18^0.7 + 2^0.7 ≈ 12.10 + 1.62 = 13.72, which TrafficScore multiplies by 14 to about
            ' 192.
            If Utilitarios.Version1 >= 3 Then
                Dim Flujo1 As Double = (1.6 * (s / 1000) * Lanes_Primary_Mult())
                Dim Flujo2 As Double = sb / 1000 * Lanes_Secondary_Mult()
                'El  Promedio de traffico no funciona en escalas logaritmicas. lo mejor es sumar
                calculo = (1.6 * (Flujo1) ^ 0.7 + (Flujo2) ^ 0.7)
            Else
                ' Before version 3 the side street is ignored.
                calculo = 1.6 * (s / 1000 * Lanes_Primary_Mult()) ^ 0.7
            End If
        Else
            calculo = 0
        End If

        VehicleTraffic = calculo

    End Function

    ''' <summary>
    ''' Dedicated parking points grow with the ratio to the market average. Version 7 uses
    ''' ratio^0.55 × 60, and earlier versions use ratio^0.5 × 30 - 5, so an outlet at the average
    ''' gets 60 or 25. The access pattern then scales the points: front 2 and side 2 give 1, front 2
    ''' and side 1 give 0.9, front 1 and side 2 give 0.7, and any other combination gives 0.
    ''' </summary>
    Private Function Ded_Parking_Pts() As Double
        Dim Var_Parking, Var_opc, Var_pr As Double

        If DEDICATED_PARKING_CNT > 0 Then
            If Utilitarios.Version1 >= 7 Then
                Var_Parking = ((DEDICATED_PARKING_CNT / MKT_AVG_DEDICATED_PARKING_CNT) ^ 0.55) * 60
            Else
                Var_Parking = ((DEDICATED_PARKING_CNT / MKT_AVG_DEDICATED_PARKING_CNT) ^ 0.5) * 30 - 5
            End If
        Else
            Var_Parking = 0
        End If
        If PARKING_ACCESS_FRONT_CODE = 2 And PARKING_ACCESS_SIDE_CODE = 2 Then
            Var_opc = 1

        ElseIf PARKING_ACCESS_FRONT_CODE = 2 And PARKING_ACCESS_SIDE_CODE = 1 Then
            Var_opc = 0.9

        ElseIf PARKING_ACCESS_FRONT_CODE = 1 And PARKING_ACCESS_SIDE_CODE = 2 Then
            Var_opc = 0.7
        Else
            Var_opc = 0

        End If
        Var_pr = Var_Parking * Var_opc

        ' Caps by business type: type 1 at 60 from version 7 or 30 before, types above 1 other
        ' than 3 and 10 at 50, and types 3 and 10 at 150; type 0 or below has no cap. Four times
        ' the average in version 7 gives 4^0.55 × 60 ≈ 128.6, which type 3 keeps whole and type 1
        ' has cut to 60.
        If TYPE_BUSINESS_LK = 1 Then
            If Utilitarios.Version1 >= 7 Then
                If Var_pr > 60 Then Var_pr = 60
            Else
                If Var_pr > 30 Then Var_pr = 30
            End If
        End If
        If TYPE_BUSINESS_LK > 1 And TYPE_BUSINESS_LK <> 3 And TYPE_BUSINESS_LK <> 10 Then
            If Var_pr > 50 Then Var_pr = 50
        End If
        If (TYPE_BUSINESS_LK = 3 Or TYPE_BUSINESS_LK = 10) And Var_pr > 150 Then Var_pr = 150


        Ded_Parking_Pts = Var_pr

    End Function
    ''' <summary>
    ''' Sales area relative to the market average, × 19 × 1.25, capped at 100. An outlet at the
    ''' average gets 23.75, and the cap is reached at about 4.2 times the average. Zero or negative
    ''' area scores 0.
    ''' </summary>
    Private Function SalesAreaSize_Pts() As Double
        Dim SalesAreaSize_var As Double
        If SALES_AREA_SIZE > 0 Then
            SalesAreaSize_var = (SALES_AREA_SIZE / MKT_AVG_SALES_AREA_SIZE) * 19
        Else
            SalesAreaSize_var = 0
        End If
        SalesAreaSize_var = SalesAreaSize_var * 1.25
        If SalesAreaSize_var > 100 Then SalesAreaSize_var = 100
        SalesAreaSize_Pts = SalesAreaSize_var
    End Function
    ''' <summary>
    ''' Same relative-discount rule as Rice_Pts, for eggs.
    ''' </summary>
    Private Function Egg_Pts() As Double
        Dim x As Double
        Dim y As Double
        x = 0.0
        y = PRICE_EGG
        If MKT_AVG_PRICE_EGG > 0 Then
            If y = 0 Then y = MKT_AVG_PRICE_EGG
            x = (MKT_AVG_PRICE_EGG - y) / MKT_AVG_PRICE_EGG
        End If
        Egg_Pts = x
    End Function
    ''' <summary>
    ''' Same relative-discount rule as Rice_Pts, for bread.
    ''' </summary>
    Private Function Bread_Pts() As Double
        Dim x As Double
        Dim y As Double
        x = 0.0
        y = PRICE_BREAD
        If MKT_AVG_PRICE_BREAD > 0 Then
            If y = 0 Then y = MKT_AVG_PRICE_BREAD
            x = (MKT_AVG_PRICE_BREAD - y) / MKT_AVG_PRICE_BREAD
        End If
        Bread_Pts = x
    End Function
    ''' <summary>
    ''' Same relative-discount rule as Rice_Pts, for milk.
    ''' </summary>
    Private Function Milk_Pts() As Double
        Dim x As Double
        Dim y As Double
        x = 0.0
        y = PRICE_MILK
        If MKT_AVG_PRICE_MILK > 0 Then
            If y = 0 Then y = MKT_AVG_PRICE_MILK
            x = (MKT_AVG_PRICE_MILK - y) / MKT_AVG_PRICE_MILK
        End If
        Milk_Pts = x
    End Function
    ''' <summary>
    ''' Hours up to 12 earn 3 each. Hours 13 to 18 earn 4.5 for each hour above 12, on top of 36,
    ''' and hours beyond 18 earn 10 each on top of 63. a1 is an Integer, so fractional results are
    ''' rounded with ties to even: 13 hours gives 40.5, stored as 40, and 15 hours gives 49.5,
    ''' stored as 50. A value strictly between 12 and 13, such as 12.5, matches none of the branches
    ''' and scores 0.
    ''' </summary>
    Private Function MonFri_Pts() As Double
        Dim a1 As Integer = 0
        Dim Mon_fri As Double = 0
        Mon_fri = MON_FRI_HOURS
        If Mon_fri > 0 Then
            If Mon_fri <= 12 Then a1 = Mon_fri * 3
            If Mon_fri >= 13 And Mon_fri <= 18 Then a1 = 4.5 * (Mon_fri - 12) + 36
            If Mon_fri > 18 Then a1 = 10 * (Mon_fri - 18) + 63
        Else
            a1 = 0
        End If

        ' A closed-day code from 1 to 5 removes a fifth of the weekday points, again rounded into
        ' the Integer, so 123 becomes 98.
        If (DAY_CLOSED_PER_WEEK > 0 And DAY_CLOSED_PER_WEEK <= 5) Then a1 = a1 * 4 / 5

        MonFri_Pts = a1

    End Function
    ''' <summary>
    ''' Same hour scale as MonFri_Pts, for Saturday; closed-day code 6 zeroes it.
    ''' </summary>
    Private Function Sat_Pts() As Double
        Dim a1 As Integer = 0
        Dim sat As Double = 0
        sat = SAT_HOURS
        If sat > 0 Then
            If sat <= 12 Then a1 = sat * 3
            If sat >= 13 And sat <= 18 Then a1 = 4.5 * (sat - 12) + 36
            If sat > 18 Then a1 = 10 * (sat - 18) + 63
        Else
            a1 = 0
        End If

        If DAY_CLOSED_PER_WEEK = 6 Then a1 = 0

        Sat_Pts = a1

    End Function
    ''' <summary>
    ''' Same hour scale, for Sunday; closed-day code 7 zeroes it.
    ''' </summary>
    Private Function Sun_Pts() As Double
        Dim a1 As Integer = 0
        Dim sun As Double = 0.0
        sun = SUN_HOURS
        If sun > 0 Then
            If sun <= 12 Then a1 = sun * 3
            If sun >= 13 And sun <= 18 Then a1 = 4.5 * (sun - 12) + 36
            If sun > 18 Then a1 = 10 * (sun - 18) + 63
        Else
            a1 = 0
        End If

        If DAY_CLOSED_PER_WEEK = 7 Then a1 = 0

        Sun_Pts = a1

    End Function
    ''' <summary>
    ''' From version 7, curb parking rates 0 to 3 give -2, 4, 6 and 8 for every business type.
    ''' Before version 7 the scale runs the other way and depends on type. Type 1 gets 3, 2 and 1,
    ''' and other types above 1 get 8, 6 and 4, for rates 1 to 3. Rate 0 and types below 1 score 0.
    ''' </summary>
    Private Function OnStreet_Parking_Pts() As Double

        Dim s As Double = 0
        If Utilitarios.Version1 >= 7 Then
            If CURB_PARKING_RATE = 0 Then s = -2
            If CURB_PARKING_RATE = 1 Then s = 4
            If CURB_PARKING_RATE = 2 Then s = 6
            If CURB_PARKING_RATE = 3 Then s = 8

        Else
            If TYPE_BUSINESS_LK = 1 Then

                '^ ON-STREET PARKING ^
                If CURB_PARKING_RATE > 0 Then
                    If CURB_PARKING_RATE = 0 Then s = -2
                    If CURB_PARKING_RATE = 1 Then s = 3
                    If CURB_PARKING_RATE = 2 Then s = 2
                    If CURB_PARKING_RATE = 3 Then s = 1
                End If
            Else

                If TYPE_BUSINESS_LK > 1 Then
                    If CURB_PARKING_RATE > 0 Then
                        If CURB_PARKING_RATE = 0 Then s = -2
                        If CURB_PARKING_RATE = 1 Then s = 8
                        If CURB_PARKING_RATE = 2 Then s = 6
                        If CURB_PARKING_RATE = 3 Then s = 4
                    End If
                End If
            End If
        End If
        OnStreet_Parking_Pts = s
    End Function
    ''' <summary>
    ''' Every listed count maps to 0, and so does any other count, so express registers never change
    ''' the score.
    ''' </summary>
    Private Function ExpressReg_Pts() As Double
        Dim as3 As Integer = 0

        If EXPRESS_REGISTER_CNT = 0 Then as3 = 0
        If EXPRESS_REGISTER_CNT = 1 Then as3 = 0
        If EXPRESS_REGISTER_CNT = 2 Then as3 = 0

        ExpressReg_Pts = as3
    End Function
    ''' <summary>
    ''' One register earns 1, and two or more earn 2; zero or a negative count earns 0. as7 is an
    ''' Integer, so a fractional count is rounded first.
    ''' </summary>
    Private Function RegularReg_Pts() As Double
        Dim as2 As Integer = 0
        Dim as7 As Integer = 0
        as7 = REGULAR_REGISTER_CNT
        '^ Changes in the rules for New Gimu Scores (SEPT-2010) ^
        If as7 = 0 Then as2 = 0
        If as7 = 1 Then as2 = 1
        If as7 >= 2 Then as2 = 2

        RegularReg_Pts = as2
    End Function

    ''' <summary>
    ''' Clerk service rates 1 to 3 give -1, 2 and 4; 0 or anything else gives 0.
    ''' </summary>
    Private Function Clerk_Service_Pts() As Double
        Dim as1 As Integer = 0

        If CLERK_SERVICE_RATE = 1 Then as1 = -1
        If CLERK_SERVICE_RATE = 2 Then as1 = 2
        If CLERK_SERVICE_RATE = 3 Then as1 = 4

        Clerk_Service_Pts = as1

    End Function
    ''' <summary>
    ''' Absence costs 0.5, and presence earns 1.5.
    ''' </summary>
    Private Function Multimedia_Pts() As Double
        Dim s As Double = 0.0
        Dim Multimedia As Double = MULTIMEDIA_STATION_OFFR
        If Multimedia = 0 Then s = -0.5
        If Multimedia = 1 Then s = 1.5
        Multimedia_Pts = s

    End Function
    ''' <summary>
    ''' Absence costs 0.5, and presence earns 3. With ATM and multimedia, SpecialServices therefore
    ''' ranges from -1.5 to 5.5.
    ''' </summary>
    Private Function UtilityPmt_Pts() As Double
        Dim s As Double = 0.0
        Dim UtilityP As Double = UTILITY_PMT_OFFR
        If UtilityP = 0 Then s = -0.5
        If UtilityP = 1 Then s = 3
        UtilityPmt_Pts = s

    End Function
    ''' <summary>
    ''' A hamburger offer is worth 11, far more than the other fast-food flags.
    ''' </summary>
    Private Function Hamburger_Pts() As Double
        Dim x As Integer
        x = 0
        Dim y As Double = FF_HAMBURGER
        If y = 0 Then x = 0
        If y = 1 Then x = 11
        Hamburger_Pts = x
    End Function

    ''' <summary>
    ''' From version 5, the offer is inferred from a fresh meat gondola size above 0; earlier
    ''' versions use the stored MEAT_OFFR flag.
    ''' </summary>
    Private Function MeatOff_Pts() As Double
        If Utilitarios.Version1 >= 5 Then
            If GONDOLA_SIZE_FRESH_MEAT > 0 Then
                MeatOff_Pts = 1
            Else
                MeatOff_Pts = 0
            End If
        Else
            MeatOff_Pts = NZ(MEAT_OFFR, 0)
        End If
    End Function
    ''' <summary>
    ''' From version 5, the offer is inferred from a produce gondola size above 0; earlier versions
    ''' use the stored PRODUCE_OFFR flag.
    ''' </summary>
    Private Function ProduceOff_Pts() As Double
        If Utilitarios.Version1 >= 5 Then
            If GONDOLA_SIZE_PRODUCE > 0 Then
                ProduceOff_Pts = 1
            Else
                ProduceOff_Pts = 0
            End If
        Else
            ProduceOff_Pts = NZ(PRODUCE_OFFR, 0)
        End If
    End Function
    ''' <summary>
    ''' Deli adds nothing to the offer total; its weight comes through DeliSize_Pts in ItemRatings
    ''' instead.
    ''' </summary>
    Private Function DeliOff_Pts() As Double
        DeliOff_Pts = 0

    End Function
    ''' <summary>
    ''' From version 5, the offer is inferred from a dairy gondola size above 0; earlier versions
    ''' use the stored DAIRY_OFFR flag.
    ''' </summary>
    Private Function DairyOff_Pts() As Double
        If Utilitarios.Version1 >= 5 Then
            If GONDOLA_SIZE_DAIRY > 0 Then
                DairyOff_Pts = 1
            Else
                DairyOff_Pts = 0
            End If
        Else
            DairyOff_Pts = NZ(DAIRY_OFFR, 0)
        End If
    End Function
    ''' <summary>
    ''' Any positive bread flag earns 3.5. From version 7, InitGlobalVarsJP derived that flag from
    ''' the bread gondola size.
    ''' </summary>
    Private Function BreadOff_Pts() As Double
        Dim y As Object = BREAD_OFFR
        Dim x As Object = 0

        If y > 0 Then
            x = 3.5
        Else
            x = 0
        End If
        BreadOff_Pts = x
    End Function
    ''' <summary>
    ''' Frozen goods add 0.5 when the flag is exactly 1.
    ''' </summary>
    Private Function FrozenOff_Pts() As Double
        Dim y As Double = FROZEN_OFFR
        Dim x As Double = 0
        If y = 0 Then x = 0
        If y = 1 Then x = 0.5
        FrozenOff_Pts = x

    End Function
    ''' <summary>
    ''' Spices add 0.5 when the flag is exactly 1.
    ''' </summary>
    Private Function SpicesOff_Pts() As Double
        Dim s As Double = 0
        Dim Spices_Y As Double = SPICES_OFFR

        If Spices_Y = 0 Then s = 0
        If Spices_Y = 1 Then s = 0.5

        SpicesOff_Pts = s
    End Function
    ''' <summary>
    ''' Dried seaweed adds 0.5 when the flag is exactly 1.
    ''' </summary>
    Private Function DrySeaOff_Pts() As Double
        Dim ds_2 As Double = SEAWEEDS_OFFR
        Dim e2 As Double = 0
        If ds_2 = 0 Then e2 = 0
        If ds_2 = 1 Then e2 = 0.5

        DrySeaOff_Pts = e2
    End Function
    ''' <summary>
    ''' Sweets add 1 when the flag is exactly 1.
    ''' </summary>
    Private Function SweetsOff_Pts() As Double
        Dim s As Integer = 0
        Dim sweets_dpt As Double = SWEETS_OFFR
        If sweets_dpt = 0 Then s = 0
        If sweets_dpt = 1 Then s = 1
        SweetsOff_Pts = s
    End Function
    ''' <summary>
    ''' From version 7, a beverage offer is worth 22 × 1.6 = 35.2, stored in an Integer as 35;
    ''' earlier versions give 2.
    ''' </summary>
    Private Function BeverageOff_Pts() As Double
        'Bebidas recibe una ponderación para hacerlo realmente importante
        Dim bo_p2 As Integer = 0
        Dim beverage_fs As Integer = 0

        beverage_fs = BEVERAGES_OFFR

        If Utilitarios.Version1 >= 7 Then
            If beverage_fs = 1 Then bo_p2 = 22 * 1.6
        Else
            If beverage_fs = 1 Then bo_p2 = 2
        End If

        BeverageOff_Pts = bo_p2
    End Function
    ''' <summary>
    ''' With flags of 0 or 1, perishable offer points reach at most 7: meat, produce and dairy 1
    ''' each, bread 3.5, frozen 0.5 and deli 0.
    ''' </summary>
    Private Function Perishables_Offered() As Double
        Dim s As Double
        s = (MeatOff_Pts() + ProduceOff_Pts() + DeliOff_Pts() + DairyOff_Pts() + BreadOff_Pts() + FrozenOff_Pts())
        Perishables_Offered = s

    End Function
    Private Function NonPerishables_Offered() As Double

        Dim s As Double
        s = (SpicesOff_Pts() + DrySeaOff_Pts())
        NonPerishables_Offered = s
    End Function
    Private Function Novelties_Offered() As Double

        Dim s As Double
        s = (SweetsOff_Pts() + BeverageOff_Pts())
        Novelties_Offered = s
    End Function
    ''' <summary>
    ''' Sum of multimedia, utility payment and ATM points.
    ''' </summary>
    Private Function SpecialServices() As Double
        Dim s As Double
        s = Multimedia_Pts() + UtilityPmt_Pts() + ATM_Pts()
        SpecialServices = s
    End Function
    ''' <summary>
    ''' Proximity rates 1 to 3 give 35, 13 and 2, so a lower rate means more points; 0 or any other
    ''' value gives 0.
    ''' </summary>
    Private Function ProxToSub_Pts() As Double
        Dim s1 As Object = 0
        If PROX_SUBWAY_RAIL_RATE = 0 Then s1 = 0
        If PROX_SUBWAY_RAIL_RATE = 1 Then s1 = 35
        If PROX_SUBWAY_RAIL_RATE = 2 Then s1 = 13
        If PROX_SUBWAY_RAIL_RATE = 3 Then s1 = 2
        ProxToSub_Pts = s1
    End Function
    ''' <summary>
    ''' Same proximity table as ProxToSub_Pts, for major parking.
    ''' </summary>
    Private Function ProxToMajorPark_Pts() As Double
        Dim s1 As Double
        s1 = 0
        If PROXIMITY_MAJOR_PARKING_RATE = 0 Then s1 = 0
        If PROXIMITY_MAJOR_PARKING_RATE = 1 Then s1 = 35
        If PROXIMITY_MAJOR_PARKING_RATE = 2 Then s1 = 13
        If PROXIMITY_MAJOR_PARKING_RATE = 3 Then s1 = 2
        ProxToMajorPark_Pts = s1
    End Function
    ''' <summary>
    ''' Same proximity table as ProxToSub_Pts, for schools.
    ''' </summary>
    Private Function ProxToSchools_Pts() As Double
        Dim s1 As Double
        s1 = 0
        If PROXIMITY_SCHOOLS_RATE = 0 Then s1 = 0
        If PROXIMITY_SCHOOLS_RATE = 1 Then s1 = 35
        If PROXIMITY_SCHOOLS_RATE = 2 Then s1 = 13
        If PROXIMITY_SCHOOLS_RATE = 3 Then s1 = 2
        ProxToSchools_Pts = s1

    End Function
    ''' <summary>
    ''' Same proximity table as ProxToSub_Pts, for other attractions.
    ''' </summary>
    Private Function ProxToOther_Pts() As Double
        Dim s1 As Double
        s1 = 0
        If PROXIMITY_OTHER_RATE = 0 Then s1 = 0
        If PROXIMITY_OTHER_RATE = 1 Then s1 = 35
        If PROXIMITY_OTHER_RATE = 2 Then s1 = 13
        If PROXIMITY_OTHER_RATE = 3 Then s1 = 2
        ProxToOther_Pts = s1

    End Function
    ''' <summary>
    ''' The weights 0.71, 0.1 and 0.19 sum to 1, so the result stays between 0 and 35. Schools
    ''' proximity is not part of this sum.
    ''' </summary>
    Private Function Proximity() As Double
        Dim s As Double = 0
        s = ProxToSub_Pts() * 0.71 + ProxToMajorPark_Pts() * 0.1 + ProxToOther_Pts() * 0.19
        Proximity = s
    End Function
    ''' <summary>
    ''' From version 6, each pedestrian code maps to fixed points, with code 2 highest at 30 and
    ''' code 7 at 22; codes outside 0 to 9 give 0. Below version 6 nothing is assigned, and the
    ''' function returns 0.
    ''' </summary>
    Private Function PedestrianTraffic() As Double
        If Utilitarios.Version1 >= 6 Then
            Dim e1 As Double
            Select Case PEDESTRIAN_TRAFFIC
                Case 0
                    e1 = 0
                Case 1
                    e1 = 15
                Case 2
                    e1 = 30
                Case 3
                    e1 = 15
                Case 4
                    e1 = 15
                Case 5
                    e1 = 15
                Case 6
                    e1 = 15
                Case 7
                    e1 = 22
                Case 8
                    e1 = 15
                Case 9
                    e1 = 15
            End Select

            PedestrianTraffic = e1
        End If
    End Function
    ''' <summary>
    ''' Visibility rates 1 to 3 give 0.25, 3 and 4.75 points; anything else gives 0.
    ''' </summary>
    Private Function Vis_Pts() As Double
        Dim secondary_3 As Integer = 0

        If VIS_RATE > 0 Then
            If VIS_RATE = 1 Then secondary_3 = 1
            If VIS_RATE = 2 Then secondary_3 = 12
            If VIS_RATE = 3 Then secondary_3 = 19
        Else
            secondary_3 = 0
        End If

        Vis_Pts = secondary_3 * 0.25
    End Function
    ''' <summary>
    ''' From version 7, the poorest rating costs 0.75, and rates 2 and 3 give 1.65 and 2.55. Earlier
    ''' versions give 0.15, 2.55 and 3.45.
    ''' </summary>
    Private Function BldgApp_Pts() As Double
        Dim building_app6 As Integer = 0

        If BUILDING_APPEARANCE_RATE > 0 Then
            If Utilitarios.Version1 >= 7 Then
                If BUILDING_APPEARANCE_RATE = 1 Then building_app6 = -5
                If BUILDING_APPEARANCE_RATE = 2 Then building_app6 = 11
                If BUILDING_APPEARANCE_RATE = 3 Then building_app6 = 17
            Else
                If BUILDING_APPEARANCE_RATE = 1 Then building_app6 = 1
                If BUILDING_APPEARANCE_RATE = 2 Then building_app6 = 17
                If BUILDING_APPEARANCE_RATE = 3 Then building_app6 = 23
            End If
        Else
            building_app6 = 0
        End If

        BldgApp_Pts = building_app6 * 0.15
    End Function
    ''' <summary>
    ''' From version 7, cleanliness rates 1 to 3 give -1, 2.4 and 3.6. Earlier versions give 0.2,
    ''' 3.6 and 4.8.
    ''' </summary>
    Private Function Clean_Pts() As Double
        Dim y As Integer = 0

        If CLEANNESS_RATE > 0 Then
            If Utilitarios.Version1 >= 7 Then
                If CLEANNESS_RATE = 1 Then y = -5
                If CLEANNESS_RATE = 2 Then y = 12
                If CLEANNESS_RATE = 3 Then y = 18
            Else
                If CLEANNESS_RATE = 1 Then y = 1
                If CLEANNESS_RATE = 2 Then y = 18
                If CLEANNESS_RATE = 3 Then y = 24
            End If
        Else
            y = 0
        End If

        Clean_Pts = y * 0.2
    End Function
    ''' <summary>
    ''' Fast-food flag: a value of exactly 1 gives 1 point, anything else 0.
    ''' </summary>
    Private Function FriedChicken_Pts() As Double
        Dim x As Integer
        x = 0
        Dim y As Object
        y = FF_FRIED_CHICKEN
        If y = 0 Then x = 0
        If y = 1 Then x = 1
        FriedChicken_Pts = x
    End Function

    ''' <summary>
    ''' Fast-food flag: a value of exactly 1 gives 1 point, anything else 0.
    ''' </summary>
    Private Function Noodles_Pts() As Double
        Dim x As Integer
        x = 0
        Dim y As Object
        y = FF_NOODLES
        If y = 0 Then x = 0
        If y = 1 Then x = 1
        Noodles_Pts = x

    End Function

    ''' <summary>
    ''' A rice licence gives 1.5, but business type 1 gets 0.75 with or without a licence.
    ''' </summary>
    Private Function RiceSold_Pts() As Double
        Dim s As Double = 0
        If LICENSE_RICE > 0 Then s = 1.5

        If TYPE_BUSINESS_LK = 1 Then s = 0.75 * 1
        '^ Rice is not applied for convenience stores ^
        If TYPE_BUSINESS_LK = 7 Then s = 0

        RiceSold_Pts = s
    End Function
    ''' <summary>
    ''' Sizes 2 to 11 step from 1 up to 11. Business types 4 and 10 multiply by 4 and type 3 by 5,
    ''' so size 5 gives 5, 20 or 25, and ItemRatings scales that by 1.4 again.
    ''' </summary>
    Private Function ProduceSize_Pts() As Double
        Dim SizeP As Double = GONDOLA_SIZE_PRODUCE

        Dim x As Double = 0
        If SizeP = 0 Then x = 0
        If SizeP = 1 Then x = 0
        If SizeP = 2 Then x = 1
        If SizeP = 3 Then x = 2
        If SizeP = 4 Then x = 3.5
        If SizeP = 5 Then x = 5
        If SizeP = 6 Then x = 6.5
        If SizeP = 7 Then x = 8
        If SizeP = 8 Then x = 9
        If SizeP = 9 Then x = 10
        If SizeP = 10 Then x = 10.5
        If SizeP = 11 Then x = 11

        'Mods for supergrav
        If TYPE_BUSINESS_LK = 4 Then x = x * 4

        If TYPE_BUSINESS_LK = 3 Then x = x * 5
        If TYPE_BUSINESS_LK = 10 Then x = x * 4

        ProduceSize_Pts = x
    End Function

#End Region

#Region "  Final Facility_Pts Score Parts  "

    ''' <summary>
    ''' Adds 25.5 and floors with Int, so a facility total of 40.2 gives 65. Because Int floors
    ''' negatives downward, -30 gives -5.
    ''' </summary>
    Private Function P1VS4_VAR_SCR_Result() As Integer
        Return Int(Facility_Pts() + 25.5)
    End Function
    ''' <summary>
    ''' Version 7 takes 90% of the merchandising total and floors it, so 100 gives 90. Earlier
    ''' versions add 5.5 and floor it, so 100 gives 105.
    ''' </summary>
    Private Function P1VS5_VAR_SCR_Result() As Integer
        Dim exec5 As Integer
        If Utilitarios.Version1 >= 7 Then
            exec5 = Int(Merchandising_Pts() * 0.9)
        Else
            exec5 = Int(Merchandising_Pts() + 5.5)

        End If
        Return exec5
    End Function
    ''' <summary>
    ''' An outlet priced exactly at every market average has Price_Pts 0 and scores Int(38.97654 ×
    ''' 3.6184 + 0.5) = 141. Each point of Price_Pts moves the score by about 3.6.
    ''' </summary>
    Private Function P1VS6_VAR_SCR_Result() As Integer
        '^ Cambiado a 3.6184 para NORMALIZAR VARIABLE-PRICE ^
        P1VS6_VAR_SCR_Result = Int((Price_Pts() + 38.97654) * 3.6184 + 0.5)
    End Function
    ''' <summary>
    ''' Adds 10.5 and floors, so a traffic total of 192.15 gives 202.
    ''' </summary>
    Private Function P1VS7_VAR_SCR_Result() As Integer
        Dim p1vs7_3 As Integer
        p1vs7_3 = Int(TrafficScore() + 10.5)

        Return p1vs7_3

    End Function

#End Region

#Region "  Analysis Printing  "

    ''' <summary>
    ''' Writes one CSV line per OUTL row with the outlet id, brand, both hot-counter scores, the
    ''' merchandising total and the facility total. It then opens the file with the program the
    ''' system associates with it. The output path depends on the computer name, and FileMode.Create
    ''' replaces any existing file.
    ''' </summary>
    Sub Print_Seico_HotChef()
        Dim dtOutl As DataTable
        Dim fs As FileStream

        'Create the file.
        If My.Computer.Name = "ANALYST-PC" Then
            fs = New FileStream("C:\Sapporo_HotChef_Var.CSV", FileMode.Create, FileAccess.Write)
        Else
            fs = New FileStream("C:\DORVANEX_AREA\Markets 2015\Seicomart\Sapporo_HotChef_Var.CSV", FileMode.Create, FileAccess.Write)
        End If
        Dim strmWriter As New StreamWriter(fs, System.Text.Encoding.UTF8)

        Dim strLine As String = ""

        'Retrieve Market Info 
        dtMKT = BraviVel.BD.queryDataTable("Select * From MKT;")
        ' An empty MKT table stops the export after the writer is closed, leaving an empty file
        ' that is not opened.
        If dtMKT.Rows.Count > 0 Then
            drMKT = dtMKT.Rows(0)
        Else
            MsgBox("Market table is empty.  Execution terminates...")
            strmWriter.Close()
            Exit Sub
        End If

        'Get the Outlet information
        dtOutl = BraviVel.BD.queryDataTable("Select * from OUTL")

        ' The row 0 load before the header only primes the fields; each loop pass loads its own
        ' row before any function reads them.
        If dtOutl.Rows.Count > 0 Then
            drVarScr = dtOutl.Rows(0)
            Call InitGlobalVarsJP()


            strLine = "ID, Brand, HotChef_Pts, HotChef_Width_Pts, Merchandising_Pts, Facility_Pts"
            strmWriter.WriteLine(strLine)

            For i = 0 To dtOutl.Rows.Count - 1
                drVarScr = dtOutl.Rows(i)

                Call InitGlobalVarsJP()
                Try
                    strLine = OUTL_ID & "," & P1_BR_NAME & "," & HotChef_Pts() & "," & HotChef_Width_Pts() & "," & Merchandising_Pts() & "," & Facility_Pts()
                    strmWriter.WriteLine(strLine)
                Catch myEx As Exception
                    MessageBox.Show(myEx.ToString, "Error in variable calculation.  Please check your data...")
                End Try
            Next
        End If

        ' Closing the writer flushes its buffer and closes the file stream, so the file is
        ' complete before it is opened.
        strmWriter.Close()

        If My.Computer.Name = "ANALYST-PC" Then
            System.Diagnostics.Process.Start("C:\Sapporo_HotChef_Var.CSV")
        Else
            System.Diagnostics.Process.Start("C:\DORVANEX_AREA\Markets 2015\Seicomart\Sapporo_HotChef_Var.CSV")
        End If

    End Sub

    ''' <summary>
    ''' Same export pattern as Print_Seico_HotChef, with the facility breakdown: volume, each
    ''' Facility_Pts component in the order Facility_Pts adds them, and the total.
    ''' </summary>
    Sub Print_Seico_Facilities()
        Dim dtOutl As DataTable
        Dim fs As FileStream

        'Create the file.
        If My.Computer.Name = "ANALYST-PC" Then
            fs = New FileStream("C:\Sapporo_Fac_Var.CSV", FileMode.Create, FileAccess.Write)
        Else
            fs = New FileStream("C:\DORVANEX_AREA\Markets 2015\Seicomart\Sapporo_Fac_Var.CSV", FileMode.Create, FileAccess.Write)
        End If
        Dim strmWriter As New StreamWriter(fs, System.Text.Encoding.UTF8)

        Dim strLine As String = ""

        'Retrieve Market Info 
        dtMKT = BraviVel.BD.queryDataTable("Select * From MKT;")
        If dtMKT.Rows.Count > 0 Then
            drMKT = dtMKT.Rows(0)
        Else
            MsgBox("Market table is empty.  Execution terminates...")
            strmWriter.Close()
            Exit Sub
        End If

        'Get the Outlet information
        dtOutl = BraviVel.BD.queryDataTable("Select * from OUTL")

        If dtOutl.Rows.Count > 0 Then
            drVarScr = dtOutl.Rows(0)
            Call InitGlobalVarsJP()


            strLine = "ID, Brand, Volume, Lotsize, sales area, SpecialFixture, HotChef_Width_Pts, Ratings, OnStreet_Parking_Pts, Ded_Parking_Pts, PrimaryProductsGondolas,TOTAL"
            strmWriter.WriteLine(strLine)

            For i = 0 To dtOutl.Rows.Count - 1
                drVarScr = dtOutl.Rows(i)

                Call InitGlobalVarsJP()
                Try
                    strLine = OUTL_ID & "," & P1_BR_NAME & "," & P1_VOL & "," & LotSize() & "," & SalesAreaSize_Pts() & "," & SpecialFixture() & "," & HotChef_Width_Pts() & "," & Ratings() & "," & OnStreet_Parking_Pts() & "," & Ded_Parking_Pts() & "," & PrimaryProductsGondolas() & "," & Facility_Pts()
                    strmWriter.WriteLine(strLine)
                Catch myEx As Exception
                    MessageBox.Show(myEx.ToString, "Error in variable calculation.  Please check your data...")
                End Try
            Next
        End If

        strmWriter.Close()

        If My.Computer.Name = "ANALYST-PC" Then
            System.Diagnostics.Process.Start("C:\Sapporo_Fac_Var.CSV")
        Else
            System.Diagnostics.Process.Start("C:\DORVANEX_AREA\Markets 2015\Seicomart\Sapporo_Fac_Var.CSV")
        End If

    End Sub

    ''' <summary>
    ''' Same export pattern, restricted to business type 1 outlets as read directly from the
    ''' Type_Business_LK column. In every version the merchandising column adds 5.5 without
    ''' flooring, matching P1VS5_VAR_SCR_Result's pre-version-7 formula before Int.
    ''' </summary>
    Sub Print_Seico_Merch()
        Dim dtOutl As DataTable
        Dim fs As FileStream

        'Create the file.
        If My.Computer.Name = "ANALYST-PC" Then
            fs = New FileStream("C:\Sapporo_Merch_Var.CSV", FileMode.Create, FileAccess.Write)
        Else
            fs = New FileStream("C:\DORVANEX_AREA\Markets 2015\Seicomart\Sapporo_Merch_Var.CSV", FileMode.Create, FileAccess.Write)
        End If
        Dim strmWriter As New StreamWriter(fs, System.Text.Encoding.UTF8)

        Dim strLine As String = ""

        'Retrieve Market Info 
        dtMKT = BraviVel.BD.queryDataTable("Select * From MKT;")
        If dtMKT.Rows.Count > 0 Then
            drMKT = dtMKT.Rows(0)
        Else
            MsgBox("Market table is empty.  Execution terminates...")
            strmWriter.Close()
            Exit Sub
        End If

        'Get the Outlet information
        dtOutl = BraviVel.BD.queryDataTable("Select * from OUTL")

        If dtOutl.Rows.Count > 0 Then
            drVarScr = dtOutl.Rows(0)
            Call InitGlobalVarsJP()


            strLine = "ID, Brand, Volume, Merch_SCR, HoursOpen, Clerk_Service_Pts, REGISTERS, SpecialServices, StoreRatings, FastFoodOffered, ItemRatings, Perishables_Offered,NonPerishables_Offered,Novelties_Offered"
            strmWriter.WriteLine(strLine)

            For i = 0 To dtOutl.Rows.Count - 1
                drVarScr = dtOutl.Rows(i)

                Call InitGlobalVarsJP()
                If drVarScr("Type_Business_LK") = 1 Then
                    Try
                        strLine = OUTL_ID & "," & P1_BR_NAME & "," & P1_VOL & "," & Merchandising_Pts() + 5.5 & "," & HoursOpen() & "," & Clerk_Service_Pts() & "," & REGISTERS() & "," & SpecialServices() & "," & StoreRatings() & "," & FastFoodOffered() & "," & ItemRatings() & "," & Perishables_Offered() & "," & NonPerishables_Offered() & "," & Novelties_Offered()
                        strmWriter.WriteLine(strLine)
                    Catch myEx As Exception
                        MessageBox.Show(myEx.ToString, "Error in variable calculation.  Please check your data...")
                    End Try
                End If
            Next
        End If
        strmWriter.Close()

        If My.Computer.Name = "ANALYST-PC" Then
            System.Diagnostics.Process.Start("C:\Sapporo_Merch_Var.CSV")
        Else
            System.Diagnostics.Process.Start("C:\DORVANEX_AREA\Markets 2015\Seicomart\Sapporo_Merch_Var.CSV")
        End If
    End Sub

    ''' <summary>
    ''' Joins OUTL to VVSR, excluding business type 3 in the join, and keeps type 1 rows. It writes
    ''' natural logarithms of the survey volume, the stored DMD_SCR and Traffic_SCR values, and the
    ''' four recomputed results in the order P1VS4, P1VS5, P1VS6, P1VS7. Math.Log returns negative
    ''' infinity for 0 and NaN for a negative value, rather than throwing.
    ''' </summary>
    Sub Correlation_Analysis()
        Dim dtOutl As DataTable
        Dim fs As FileStream

        'Create the file.
        If My.Computer.Name = "ANALYST-PC" Then
            fs = New FileStream("C:\Sapporo_Correl_Var.CSV", FileMode.Create, FileAccess.Write)
        Else
            fs = New FileStream("C:\DORVANEX_AREA\Markets 2015\Seicomart\Sapporo_Correl_Var.CSV", FileMode.Create, FileAccess.Write)
        End If
        Dim strmWriter As New StreamWriter(fs, System.Text.Encoding.UTF8)

        Dim strLine As String = ""

        'Retrieve Market Info 
        dtMKT = BraviVel.BD.queryDataTable("Select * From MKT;")
        If dtMKT.Rows.Count > 0 Then
            drMKT = dtMKT.Rows(0)
        Else
            MsgBox("Market table is empty.  Execution terminates...")
            strmWriter.Close()
            Exit Sub
        End If
        'Get the Outlet information
        dtOutl = BraviVel.BD.queryDataTable("Select * from OUTL Inner Join VVSR on OUTL.OUTL_ID=VVSR.OUTL_ID and OUTL.Type_Business_LK<>3;")
        If dtOutl.Rows.Count > 0 Then
            drVarScr = dtOutl.Rows(0)
            Call InitGlobalVarsJP()


            strLine = "ID, Brand, Volume, Dmd_Scr, Traffic, Facility, Brand, Price, Merch"
            strmWriter.WriteLine(strLine)

            For i = 0 To dtOutl.Rows.Count - 1
                drVarScr = dtOutl.Rows(i)

                Call InitGlobalVarsJP()
                If drVarScr("Type_Business_LK") = 1 Then
                    Try
                        strLine = OUTL_ID & "," & P1_BR_NAME & "," & Math.Log(P1_VOL) & "," & Math.Log(drVarScr("DMD_SCR")) & "," & Math.Log(drVarScr("Traffic_SCR")) & "," & Math.Log(P1VS4_VAR_SCR_Result()) & "," & Math.Log(P1VS5_VAR_SCR_Result()) & "," & Math.Log(P1VS6_VAR_SCR_Result()) & "," & Math.Log(P1VS7_VAR_SCR_Result())
                        strmWriter.WriteLine(strLine)
                    Catch myEx As Exception
                        MessageBox.Show(myEx.ToString, "Error in variable calculation.  Please check your data...")
                    End Try
                End If
            Next
        End If
        strmWriter.Close()

        If My.Computer.Name = "ANALYST-PC" Then
            System.Diagnostics.Process.Start("C:\Sapporo_Correl_Var.CSV")
        Else
            System.Diagnostics.Process.Start("C:\DORVANEX_AREA\Markets 2015\Seicomart\Sapporo_Correl_Var.CSV")
        End If

    End Sub

#End Region
End Module

Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports MySql.Data.MySqlClient

Partial Module NA_VAR_SCRS

   ''' <summary>
   ''' Fields of a Module are shared, so there is exactly one copy of each for the whole process.
   ''' They can hold values for only one site and one market row at a time, and concurrent callers
   ''' would share them.
   ''' </summary>
   Private dt As New DataTable
   ''' <summary>
   ''' A market row comes from a table separate from the outlet row. InitGlobalVars therefore needs
   ''' both drVarScr and drMKT set; having only the outlet row is not enough.
   ''' </summary>
   Private dtMKT As New DataTable
   ''' <summary>
   ''' All three names are DataRow, because in VB a trailing As clause applies to every name in the
   ''' list. InitGlobalVars indexes drVarScr and drMKT by column name. If either is Nothing, that
   ''' indexing throws NullReferenceException, and a column name missing from the row's table throws
   ''' ArgumentException.
   ''' </summary>
   Private drVarScr, drD, drMKT As DataRow
   Private ds As New DataSet
   ''' <summary>
   ''' The site values are declared As Object so each can hold whatever a data column yields,
   ''' including Nothing after NVL. Late binding under Option Strict Off resolves their types at
   ''' use.
   ''' </summary>
   Private D_AUTO_CNT, D_PED_CNT, D_DSL_AUTO_CNT, ADDRESS, P1_VOL, P2_VOL, P1_OFFR_ANS, P3_VOL, OUTLLOC_CORNER_LK As Object
   ''' <summary>
   ''' The six fuel-position counts GAS_AT, GAS_SF and GAS_AM, each with C and NC, are added by
   ''' Merch_Tot_FPos. When all of them are Nothing the total is 0, so Merch_AttdPct takes its zero
   ''' branch and Merch_45_AttdPts gives 0 points.
   ''' </summary>
   Private GAS_SF_C_FPOS_CNT, GAS_SF_OCT1_PRC_POST_ANS, GAS_SF_OCT2_PRC_POST_ANS, GAS_SF_NC_FPOS_CNT, _
   GAS_AM_C_FPOS_CNT, GAS_AM_NC_FPOS_CNT, WSH_BRUSH_ANS, GAS_AM_OCT1_PRC_POST_ANS, D_EMP_CNT, D_ENROLL1_CNT, D_ENROLL2_CNT, D_ENROLL3_CNT, D_ETH_GRP_LK As Object
   ''' <summary>
   ''' The per-grade price amounts on this and later lines drive Merch_Oct1_Sold and
   ''' Merch_Oct2_Sold. A price left as Nothing compares equal to 0, so a grade with all three
   ''' prices missing is penalised as not sold.
   ''' </summary>
   Private GAS_AT_NC_FPOS_CNT, D_AREA, D_AGE6_CNT, GAS_AM_OCT3_PRC_POST_ANS, CST_FOUNTAIN_DRINK_SPG_CNT, GAS_SF_OCT3_PRC_AMT, GAS_SF_OCT2_PRC_AMT, D_TAXI_CNT, GAS_AM_OCT1_PRC_AMT As Object
   Private OPERATION_TYPE, COMP_CARD_ACCPT_ANS, BANK_CARD_ACCPT_ANS, D_AGE3_CNT, D_AGE4_CNT, D_AGE5_CNT, DSL_OBS_VOL, TAC_ID, STRAT_LK, CLNT_OUTL_ANS As Object
   ''' <summary>
   ''' PRE_PAY_ANS, POST_PAY_ANS and EXACT_CHG_AFT_HRS_ANS feed Merch_PrePayMult and
   ''' Merch_ExactChgMult. A Nothing answer never equals 1, so a missing answer leaves its
   ''' multiplier at 1.
   ''' </summary>
   Private P4_VOL, P5_VOL, P2_OFFR_ANS, BYPASS_LANE_CNT, GAS_AT_OCT1_PRC_AMT, GAS_SF_OCT3_PRC_POST_ANS, GAS_AT_OCT2_PRC_AMT, _
    GAS_AT_OCT3_PRC_AMT, GAS_AT_OCT3_PRC_POST_ANS, GAS_OCT4_TYPE_LK, GAS_OCT5_TYPE_LK, OTH_OIL_CARD_ACCPT_ANS, AVG_DFC_CREDIT_DIFF_NUM, CREDIT_CARD_PCT, PRE_PAY_ANS, POST_PAY_ANS, EXACT_CHG_AFT_HRS_ANS As Object
   ''' <summary>
   ''' ACC_RATE, VIS_RATE, APP_RATE and INTERSTATE_AWARE_RATE are compared with the integers 1 to 5.
   ''' A Nothing rate equals 0, so it falls to the final branch and scores 0.
   ''' </summary>
   Private GAS_AT_OCT2_PRC_POST_ANS, GAS_AT_OCT1_PRC_POST_ANS, OUTLLOC_LK, MULTI_HOSE_MPD_PUMP_ANS, MON_FRI_HRS, SUN_HRS, WSH_TOUCHLESS_ANS, WSH_DRYER_ANS, WSH_WAX_ANS, WSH_WF_PRC_AMT, WSH_WOF_PRC_AMT, LOT_FRONT_RANGE_LK, LOT_DEPTH_RANGE_LK, ACC_RATE, VIS_RATE, APP_RATE, INTERSTATE_AWARE_RATE As Object
   ''' <summary>
   ''' The WSH_ answers on this line are tested against 0 by the wash feature functions. Nothing
   ''' equals 0, so a missing answer earns that feature no points in fac_31_Wash.
   ''' </summary>
   Private ELECTRONIC_PUMP_ANS, SNGL_HOSE_MPD_PUMP_ANS, D_ETH1_CNT, D_DMD_ID, D_DMD_TXT, D_ETH2_CNT, D_ETH3_CNT, CLNT_OUTL_ID, D_ETH4_CNT, D_ETH5_CNT, D_FEM_CNT, D_HSEHLD_CNT, D_LATY_NUM, D_LONX_NUM, D_MALE_CNT, D_MED_HH_INC_AMT, _
   D_MULTI_DWELL_CNT, D_TAC_ID, GAS_AM_OCT2_PRC_POST_ANS, MECHANICAL_PUMP_ANS, D_AGE1_CNT, D_AGE2_CNT, GAS_AM_PUMP_CNT, GAS_AT_PUMP_CNT, GAS_SF_PUMP_CNT, WSH_WAREHOUSE_ANS, WSH_SHORT_CONVEYOR_ANS, WSH_LONG_CONVEYOR_ANS, WSH_SHORT_DRV_THRU_ANS, WSH_LONG_DRV_THRU_ANS, CST_NEWS_IN_STORE_ANS, CST_DELI_ANS, CST_BAKERY_ANS As Object
   ''' <summary>
   ''' BILL_ACPTR_ANS and DEBT_CARD_ACPTR_ANS are tested for exactly 1 in Merch_BillAcept and
   ''' Merch_DebitAccept. Any other value, Nothing included, gives a factor of 1.
   ''' </summary>
   Private CST_COFFEE_DISP_LK, CST_CAPPUCCINO_ANS, CST_HOT_COCOA_ANS, CST_COLD_BEER_ANS, CST_CIG_SELF_SERV_ANS, CST_INSIDE_APP_RATE, CST_COOL_DOOR_CNT, CST_CIG_PRICE_MP_RATE, CST_INSIDE_PROMO_RATE, QSR_INSIDE_SEAT_CNT, WSH_BLDG_TYPE_LK, WSH_IN_BAY_ANS, WSH_BAY_CNT, WSH_CLOTH_ANS, BILL_ACPTR_ANS, DEBT_CARD_ACPTR_ANS, SAT_HRS, CST_SELL_AREA_LK As Object
   ''' <summary>
   ''' PAY_AT_PUMP_ANS is read by Merch_CCardAccept and Merch_DebitAccept. A Nothing value equals 0,
   ''' so when debit acceptance is 1 it takes the 1.01 branch rather than the final 1.
   ''' </summary>
   Private CST_STORE_TYPE_LK, CST_BREAD_RACK_LK, CST_CAKE_RACK_LK, GAS_AM_OCT4_PRC_POST_ANS, GAS_AM_OCT5_PRC_AMT, GAS_AM_OCT5_PRC_POST_ANS, DSL_PRC_AMT, DSL_PRC_POST_ANS, AT_NOT_OFFR_HRS, CST_CHIP_RACK_LK, AM_AFT_HRS_ANS, LOTTO_TICKET_ANS, POSTAL_SERV_ANS, ATM_ANS, CHECK_CASH_ANS, MONEY_ORDER_ANS, PAYLOC_LK, PAY_AT_PUMP_ANS, REGISTER_CNT, WSH_FULL_SERV_ANS, WSH_HAND_HELD_ANS As Object
   ''' <summary>
   ''' ADDR2_TRAF_CNT and OUTLLOC_LK gate the remap in Traf_Adr2Barrier and the halving in
   ''' Traf_Adr2TrafCount. A missing count reads as 0, fails the &gt; 0 test, and both pass through
   ''' unchanged.
   ''' </summary>
   Private P3_OFFR_ANS, P4_OFFR_ANS, P5_OFFR_ANS, P1_BR_NAME, P2_BR_NAME, P3_BR_NAME, P4_BR_NAME, P5_BR_NAME, INTERSTATE_CONV_RATE, ADDR1_THRU_LANE_CNT, ADDR1_BARR_LK, ADDR1_TRAF_CNT, ADDR1_POSTED_SPEED_NUM, ADDR1_NR_TRAF_CTRL_ANS, ADDR2_BARR_LK, ADDR2_DED_TURN_LANE_ANS, ADDR2_TRAF_CNT, ADDR2_THRU_LANE_CNT, ADDR2_POSTED_SPEED_NUM, ADDR2_NR_TRAF_CTRL_ANS, ADDR1_DED_TURN_LANE_ANS, CST_DED_PARK_CNT, LOCTYP_LK, GAS_AT_C_FPOS_CNT, GAS_AM_OCT2_PRC_AMT, GAS_AM_OCT3_PRC_AMT As Object
   Private P1VS3_OVRD_VAR_SCR, P2VS3_OVRD_VAR_SCR, P3VS3_OVRD_VAR_SCR, P4VS3_OVRD_VAR_SCR, P5VS3_OVRD_VAR_SCR, LATY_NUM, LONX_NUM, OUTL_ID, SUBURB, OUTL_NAME, P1_OVRD_A_SCR, P2_OVRD_A_SCR, GAS_SF_OCT1_PRC_AMT As Object
   Private WSH_PAY_AT_PUMP_ANS, AUTO_PAY_TECH_ANS, SITE_DIRECTION, GAS_AT_NOZ_CNT, QOC_BAY_CNT, GAS_SF_NOZ_CNT, GAS_AM_NOZ_CNT, DSL_NC_FPOS_CNT, DSL_NOZ_CNT, ADDR2_ACC_3RD_ST_ANS, AUTO_REPAIR_BAY_CNT, DSL_PUMP_CNT, DSL_C_FPOS_CNT, P3_OVRD_A_SCR, P4_OVRD_A_SCR, P5_OVRD_A_SCR, P1_OVRD_B_SCR_B1_NUM, P2_OVRD_B_SCR_B1_NUM, P3_OVRD_B_SCR_B1_NUM, P4_OVRD_B_SCR_B1_NUM, P5_OVRD_B_SCR_B1_NUM As Object
   ''' <summary>
   ''' HYPTYP_CODE selects the single or twin table in fac_32_Access and fac_33_Visib. A Nothing
   ''' code equals 0, so a missing value is scored with the single-type table.
   ''' </summary>
   Private HYPTYP_CODE, QSR_PIZZA_ANS, QSR_HAMBURGER_ANS, QSR_CHICKEN_ANS, QSR_SANDWICH_ANS, QSR_MEXICAN_ANS, QSR_FISH_ANS, QSR_DONUTS_ANS, QSR_OTH_ANS, QSR_LUNCH_ANS, QSR_BREAKFAST_ANS, QSR_DINNER_ANS, QSR_CHAIN2_BR_NAME, QSR_CHAIN3_BR_NAME, PHONE_Num, GAS_AT_OCT1_Num, GAS_AT_OCT2_Num, GAS_AT_OCT3_Num, GAS_AT_OCT4_Num, GAS_AT_OCT5_Num, GAS_AT_OCT4_PRC_AMT, GAS_AT_OCT4_PRC_POST_ANS, GAS_AT_OCT5_PRC_AMT, GAS_AT_OCT5_PRC_POST_ANS, GAS_SF_OCT4_PRC_AMT, GAS_SF_OCT4_PRC_POST_ANS, GAS_SF_OCT5_PRC_AMT, GAS_SF_OCT5_PRC_POST_ANS, GAS_AM_OCT4_PRC_AMT, QSR_DRV_UP_ANS, FORECOURT_LAYOUT_LK, E_SERVICES_ANS, WSH_OBS_VOL As Object
   ''' <summary>
   ''' The MKT_ percentages are whole percents that the Merch_Pct functions multiply by 0.01.
   ''' MKT_Cntry_Code 2 or 4 switches Traf_SpeedLimit from 45 to 72.
   ''' </summary>
   Private MKT_Cntry_Code, MKT_Gallon_Gas_Base_Prc_Slope_AT_Hi_Num, MKT_Gallon_Gas_Base_Prc_Slope_AT_Low_Num, MKT_Gallon_Gas_Base_Prc_Slope_AT_Mid_Num, MKT_Gallon_Gas_Base_Prc_Slope_SF_Hi_Num, MKT_Gallon_Gas_Base_Prc_Slope_SF_Low_Num, MKT_Gallon_Gas_Base_Prc_Slope_SF_Mid_Num, MKT_Gas_AM_Pct, MKT_Gas_AT_Pct, MKT_Gas_Attd_Oct1_Int_Num, MKT_Gas_Attd_Oct2_Int_Num, MKT_Gas_Attd_Oct3_Int_Num, MKT_Gas_Auto_Oct1_Int_Num, MKT_Gas_Auto_Oct2_Int_Num, MKT_Gas_Auto_Oct3_Int_Num, MKT_Gas_Base_AM_Oct1_Prc_AMT, MKT_Gas_Base_AM_Oct2_Prc_AMT, MKT_Gas_Base_AM_Oct3_Prc_AMT, MKT_Gas_Base_AT_Oct1_Prc_AMT, MKT_Gas_Base_AT_Oct2_Prc_AMT, MKT_Gas_Base_AT_Oct3_Prc_AMT, MKT_Gas_Base_Prc_Slope_AT_Hi_Num, MKT_Gas_Base_Prc_Slope_AT_Low_Num, MKT_Gas_Base_Prc_Slope_AT_Mid_Num, MKT_Gas_Base_Prc_Slope_SF_Hi_Num, MKT_Gas_Base_Prc_Slope_SF_Low_Num, MKT_Gas_Base_Prc_Slope_SF_Mid_Num, MKT_Gas_Base_SF_Oct1_Prc_AMT, MKT_Gas_Base_SF_Oct2_Prc_AMT, MKT_Gas_Base_SF_Oct3_Prc_AMT, MKT_Gas_OCT1_Pct, MKT_Gas_OCT2_Pct, MKT_Gas_OCT3_Pct, MKT_Gas_Self_Oct1_Int_Num, MKT_Gas_Self_Oct2_Int_Num, MKT_Gas_Self_Oct3_Int_Num, MKT_Gas_SF_Pct, MKT_Liter_Gas_Base_Prc_Slope_AT_Hi_Num, MKT_Liter_Gas_Base_Prc_Slope_AT_Low_Num, MKT_Liter_Gas_Base_Prc_Slope_AT_Mid_Num, MKT_Liter_Gas_Base_Prc_Slope_SF_Hi_Num, MKT_Liter_Gas_Base_Prc_Slope_SF_Low_Num, MKT_Liter_Gas_Base_Prc_Slope_SF_Mid_Num, MKT_P1_Aggr_Prc_Diff_Num, MKT_P1_Aggr_Prc_Slope_Num, MKT_Wash_Base_Price_With_Fill, MKT_Wash_Base_Price_Without_Fill As Object

   ''' <summary>
   ''' Copies the current outlet row (drVarScr) and the market row (drMKT) into the module fields
   ''' the NA scores read, DBNull as Nothing. A market field MKT_X reads the MKT column X.
   ''' </summary>
   Private Sub InitGlobalVars()
      ' Each assignment stands alone, so their order carries no meaning. What matters is that the
      ' whole Sub runs before any scoring function reads these fields, and again for each new row.
      ' A field this Sub does not assign keeps whatever it held before.
      P1_OFFR_ANS = NVL(drVarScr("P1_OFFR_ANS"))
      OUTLLOC_CORNER_LK = NVL(drVarScr("OUTLLOC_CORNER_LK"))
      ' This is one of the six counts in Merch_Tot_FPos. Mixing a Nothing with numbers still sums,
      ' because late binding reads Nothing as 0.
      GAS_SF_C_FPOS_CNT = NVL(drVarScr("GAS_SF_C_FPOS_CNT"))
      ' Merch_10_PostPts tests the self-serve and AM post answers for exactly 1. It multiplies the
      ' attended post answers directly, so an attended value of 2 would double that grade's share.
      GAS_SF_OCT1_PRC_POST_ANS = NVL(drVarScr("GAS_SF_OCT1_PRC_POST_ANS"))
      GAS_SF_OCT2_PRC_POST_ANS = NVL(drVarScr("GAS_SF_OCT2_PRC_POST_ANS"))
      GAS_SF_NC_FPOS_CNT = NVL(drVarScr("GAS_SF_NC_FPOS_CNT"))
      GAS_AM_C_FPOS_CNT = NVL(drVarScr("GAS_AM_C_FPOS_CNT"))
      GAS_AM_NC_FPOS_CNT = NVL(drVarScr("GAS_AM_NC_FPOS_CNT"))
      WSH_BRUSH_ANS = NVL(drVarScr("WSH_BRUSH_ANS"))
      GAS_AM_OCT1_PRC_POST_ANS = NVL(drVarScr("GAS_AM_OCT1_PRC_POST_ANS"))
      GAS_AT_NC_FPOS_CNT = NVL(drVarScr("GAS_AT_NC_FPOS_CNT"))
      GAS_AM_OCT3_PRC_POST_ANS = NVL(drVarScr("GAS_AM_OCT3_PRC_POST_ANS"))
      CST_FOUNTAIN_DRINK_SPG_CNT = NVL(drVarScr("CST_FOUNTAIN_DRINK_SPG_CNT"))
      GAS_SF_OCT3_PRC_AMT = NVL(drVarScr("GAS_SF_OCT3_PRC_AMT"))
      GAS_SF_OCT2_PRC_AMT = NVL(drVarScr("GAS_SF_OCT2_PRC_AMT"))
      GAS_AM_OCT1_PRC_AMT = NVL(drVarScr("GAS_AM_OCT1_PRC_AMT"))
      COMP_CARD_ACCPT_ANS = NVL(drVarScr("COMP_CARD_ACCPT_ANS"))
      BANK_CARD_ACCPT_ANS = NVL(drVarScr("BANK_CARD_ACCPT_ANS"))
      P2_OFFR_ANS = NVL(drVarScr("P2_OFFR_ANS"))
      BYPASS_LANE_CNT = NVL(drVarScr("BYPASS_LANE_CNT"))
      ' Together with GAS_SF_OCT1_PRC_AMT and GAS_AM_OCT1_PRC_AMT, this is one of the three prices
      ' Merch_Oct1_Sold checks. Any nonzero one cancels the penalty.
      GAS_AT_OCT1_PRC_AMT = NVL(drVarScr("GAS_AT_OCT1_PRC_AMT"))
      GAS_SF_OCT3_PRC_POST_ANS = NVL(drVarScr("GAS_SF_OCT3_PRC_POST_ANS"))
      GAS_AT_OCT2_PRC_AMT = NVL(drVarScr("GAS_AT_OCT2_PRC_AMT"))
      GAS_AT_OCT3_PRC_AMT = NVL(drVarScr("GAS_AT_OCT3_PRC_AMT"))
      GAS_AT_OCT3_PRC_POST_ANS = NVL(drVarScr("GAS_AT_OCT3_PRC_POST_ANS"))
      GAS_OCT4_TYPE_LK = NVL(drVarScr("GAS_OCT4_TYPE_LK"))
      GAS_OCT5_TYPE_LK = NVL(drVarScr("GAS_OCT5_TYPE_LK"))
      OTH_OIL_CARD_ACCPT_ANS = NVL(drVarScr("OTH_OIL_CARD_ACCPT_ANS"))
      AVG_DFC_CREDIT_DIFF_NUM = NVL(drVarScr("AVG_DFC_CREDIT_DIFF_NUM"))
      CREDIT_CARD_PCT = NVL(drVarScr("CREDIT_CARD_PCT"))
      ' Merch_PrePayMult reads PRE_PAY_ANS together with POST_PAY_ANS from the next line. For
      ' example, 1 and 0 give 0.86, while 1 and 1 give 0.97.
      PRE_PAY_ANS = NVL(drVarScr("PRE_PAY_ANS"))
      POST_PAY_ANS = NVL(drVarScr("POST_PAY_ANS"))
      EXACT_CHG_AFT_HRS_ANS = NVL(drVarScr("EXACT_CHG_AFT_HRS_ANS"))
      GAS_AT_OCT2_PRC_POST_ANS = NVL(drVarScr("GAS_AT_OCT2_PRC_POST_ANS"))
      GAS_AT_OCT1_PRC_POST_ANS = NVL(drVarScr("GAS_AT_OCT1_PRC_POST_ANS"))
      OUTLLOC_LK = NVL(drVarScr("OUTLLOC_LK"))
      MULTI_HOSE_MPD_PUMP_ANS = NVL(drVarScr("MULTI_HOSE_MPD_PUMP_ANS"))
      MON_FRI_HRS = NVL(drVarScr("MON_FRI_HRS"))
      SUN_HRS = NVL(drVarScr("SUN_HRS"))
      WSH_TOUCHLESS_ANS = NVL(drVarScr("WSH_TOUCHLESS_ANS"))
      WSH_DRYER_ANS = NVL(drVarScr("WSH_DRYER_ANS"))
      WSH_WAX_ANS = NVL(drVarScr("WSH_WAX_ANS"))
      WSH_WF_PRC_AMT = NVL(drVarScr("WSH_WF_PRC_AMT"))
      WSH_WOF_PRC_AMT = NVL(drVarScr("WSH_WOF_PRC_AMT"))
      LOT_FRONT_RANGE_LK = NVL(drVarScr("LOT_FRONT_RANGE_LK"))
      LOT_DEPTH_RANGE_LK = NVL(drVarScr("LOT_DEPTH_RANGE_LK"))
      ' A rate of 2 scores -8.25 for single type and 8.25 for twin type in fac_32_Access, so this
      ' value changes sign with HYPTYP_CODE.
      ACC_RATE = NVL(drVarScr("ACC_RATE"))
      VIS_RATE = NVL(drVarScr("VIS_RATE"))
      APP_RATE = NVL(drVarScr("APP_RATE"))
      ' Merch_44_IMV requires this rate and INTERSTATE_CONV_RATE, which is read further down, both
      ' to be above 0. With only one of them set, that category gives 0.
      INTERSTATE_AWARE_RATE = NVL(drVarScr("INTERSTATE_AWARE_RATE"))
      ELECTRONIC_PUMP_ANS = NVL(drVarScr("ELECTRONIC_PUMP_ANS"))
      SNGL_HOSE_MPD_PUMP_ANS = NVL(drVarScr("SNGL_HOSE_MPD_PUMP_ANS"))
      GAS_AM_OCT2_PRC_POST_ANS = NVL(drVarScr("GAS_AM_OCT2_PRC_POST_ANS"))
      MECHANICAL_PUMP_ANS = NVL(drVarScr("MECHANICAL_PUMP_ANS"))
      WSH_WAREHOUSE_ANS = NVL(drVarScr("WSH_WAREHOUSE_ANS"))
      WSH_SHORT_CONVEYOR_ANS = NVL(drVarScr("WSH_SHORT_CONVEYOR_ANS"))
      WSH_LONG_CONVEYOR_ANS = NVL(drVarScr("WSH_LONG_CONVEYOR_ANS"))
      WSH_SHORT_DRV_THRU_ANS = NVL(drVarScr("WSH_SHORT_DRV_THRU_ANS"))
      WSH_LONG_DRV_THRU_ANS = NVL(drVarScr("WSH_LONG_DRV_THRU_ANS"))
      CST_NEWS_IN_STORE_ANS = NVL(drVarScr("CST_NEWS_IN_STORE_ANS"))
      CST_DELI_ANS = NVL(drVarScr("CST_DELI_ANS"))
      CST_BAKERY_ANS = NVL(drVarScr("CST_BAKERY_ANS"))
      CST_COFFEE_DISP_LK = NVL(drVarScr("CST_COFFEE_DISP_LK"))
      CST_CAPPUCCINO_ANS = NVL(drVarScr("CST_CAPPUCCINO_ANS"))
      CST_HOT_COCOA_ANS = NVL(drVarScr("CST_HOT_COCOA_ANS"))
      CST_COLD_BEER_ANS = NVL(drVarScr("CST_COLD_BEER_ANS"))
      CST_CIG_SELF_SERV_ANS = NVL(drVarScr("CST_CIG_SELF_SERV_ANS"))
      CST_INSIDE_APP_RATE = NVL(drVarScr("CST_INSIDE_APP_RATE"))
      CST_COOL_DOOR_CNT = NVL(drVarScr("CST_COOL_DOOR_CNT"))
      CST_CIG_PRICE_MP_RATE = NVL(drVarScr("CST_CIG_PRICE_MP_RATE"))
      CST_INSIDE_PROMO_RATE = NVL(drVarScr("CST_INSIDE_PROMO_RATE"))
      QSR_INSIDE_SEAT_CNT = NVL(drVarScr("QSR_INSIDE_SEAT_CNT"))
      WSH_BLDG_TYPE_LK = NVL(drVarScr("WSH_BLDG_TYPE_LK"))
      WSH_IN_BAY_ANS = NVL(drVarScr("WSH_IN_BAY_ANS"))
      WSH_BAY_CNT = NVL(drVarScr("WSH_BAY_CNT"))
      WSH_CLOTH_ANS = NVL(drVarScr("WSH_CLOTH_ANS"))
      BILL_ACPTR_ANS = NVL(drVarScr("BILL_ACPTR_ANS"))
      DEBT_CARD_ACPTR_ANS = NVL(drVarScr("DEBT_CARD_ACPTR_ANS"))
      SAT_HRS = NVL(drVarScr("SAT_HRS"))
      CST_SELL_AREA_LK = NVL(drVarScr("CST_SELL_AREA_LK"))
      CST_STORE_TYPE_LK = NVL(drVarScr("CST_STORE_TYPE_LK"))
      CST_BREAD_RACK_LK = NVL(drVarScr("CST_BREAD_RACK_LK"))
      CST_CAKE_RACK_LK = NVL(drVarScr("CST_CAKE_RACK_LK"))
      CST_CHIP_RACK_LK = NVL(drVarScr("CST_CHIP_RACK_LK"))
      AM_AFT_HRS_ANS = NVL(drVarScr("AM_AFT_HRS_ANS"))
      LOTTO_TICKET_ANS = NVL(drVarScr("LOTTO_TICKET_ANS"))
      POSTAL_SERV_ANS = NVL(drVarScr("POSTAL_SERV_ANS"))
      ATM_ANS = NVL(drVarScr("ATM_ANS"))
      CHECK_CASH_ANS = NVL(drVarScr("CHECK_CASH_ANS"))
      MONEY_ORDER_ANS = NVL(drVarScr("MONEY_ORDER_ANS"))
      PAYLOC_LK = NVL(drVarScr("PAYLOC_LK"))
      ' Alone, an answer of 1 here gives Merch_CCardAccept 1.1. Combined with bill and debit
      ' acceptance, the product is capped at 1.13 in Merch_55_CreditPoints.
      PAY_AT_PUMP_ANS = NVL(drVarScr("PAY_AT_PUMP_ANS"))
      REGISTER_CNT = NVL(drVarScr("REGISTER_CNT"))
      WSH_FULL_SERV_ANS = NVL(drVarScr("WSH_FULL_SERV_ANS"))
      WSH_HAND_HELD_ANS = NVL(drVarScr("WSH_HAND_HELD_ANS"))
      P3_OFFR_ANS = NVL(drVarScr("P3_OFFR_ANS"))
      INTERSTATE_CONV_RATE = NVL(drVarScr("INTERSTATE_CONV_RATE"))
      ADDR1_THRU_LANE_CNT = NVL(drVarScr("ADDR1_THRU_LANE_CNT"))
      ' Traf_Adr1Barrier passes this code through unchanged. Codes 1 and 3 give a 0.5 traffic
      ' multiplier and code 2 gives 0.75.
      ADDR1_BARR_LK = NVL(drVarScr("ADDR1_BARR_LK"))
      ADDR1_TRAF_CNT = NVL(drVarScr("ADDR1_TRAF_CNT"))
      ' A missing or zero speed fails the > 0 test in Traf_Adr1SpeedMult, which avoids the
      ' division and leaves the multiplier at 1.
      ADDR1_POSTED_SPEED_NUM = NVL(drVarScr("ADDR1_POSTED_SPEED_NUM"))
      ADDR1_NR_TRAF_CTRL_ANS = NVL(drVarScr("ADDR1_NR_TRAF_CTRL_ANS"))
      ADDR2_BARR_LK = NVL(drVarScr("ADDR2_BARR_LK"))
      ADDR2_DED_TURN_LANE_ANS = NVL(drVarScr("ADDR2_DED_TURN_LANE_ANS"))
      ' With OUTLLOC_LK 4 and a barrier code from 0 to 3, a count of 10000 becomes 5000 in
      ' Traf_Adr2TrafCount.
      ADDR2_TRAF_CNT = NVL(drVarScr("ADDR2_TRAF_CNT"))
      ADDR2_THRU_LANE_CNT = NVL(drVarScr("ADDR2_THRU_LANE_CNT"))
      ADDR2_POSTED_SPEED_NUM = NVL(drVarScr("ADDR2_POSTED_SPEED_NUM"))
      ADDR2_NR_TRAF_CTRL_ANS = NVL(drVarScr("ADDR2_NR_TRAF_CTRL_ANS"))
      ADDR1_DED_TURN_LANE_ANS = NVL(drVarScr("ADDR1_DED_TURN_LANE_ANS"))
      CST_DED_PARK_CNT = NVL(drVarScr("CST_DED_PARK_CNT"))
      LOCTYP_LK = NVL(drVarScr("LOCTYP_LK"))
      GAS_AT_C_FPOS_CNT = NVL(drVarScr("GAS_AT_C_FPOS_CNT"))
      GAS_AM_OCT2_PRC_AMT = NVL(drVarScr("GAS_AM_OCT2_PRC_AMT"))
      GAS_AM_OCT3_PRC_AMT = NVL(drVarScr("GAS_AM_OCT3_PRC_AMT"))
      OUTL_ID = NVL(drVarScr("OUTL_ID"))
      GAS_SF_OCT1_PRC_AMT = NVL(drVarScr("GAS_SF_OCT1_PRC_AMT"))
      HYPTYP_CODE = NVL(drVarScr("HYPTYP_CODE"))
      QSR_PIZZA_ANS = NVL(drVarScr("QSR_PIZZA_ANS"))
      QSR_HAMBURGER_ANS = NVL(drVarScr("QSR_HAMBURGER_ANS"))
      QSR_CHICKEN_ANS = NVL(drVarScr("QSR_CHICKEN_ANS"))
      QSR_SANDWICH_ANS = NVL(drVarScr("QSR_SANDWICH_ANS"))
      QSR_MEXICAN_ANS = NVL(drVarScr("QSR_MEXICAN_ANS"))
      QSR_FISH_ANS = NVL(drVarScr("QSR_FISH_ANS"))
      QSR_DONUTS_ANS = NVL(drVarScr("QSR_DONUTS_ANS"))
      QSR_OTH_ANS = NVL(drVarScr("QSR_OTH_ANS"))
      QSR_LUNCH_ANS = NVL(drVarScr("QSR_LUNCH_ANS"))
      QSR_BREAKFAST_ANS = NVL(drVarScr("QSR_BREAKFAST_ANS"))
      QSR_DINNER_ANS = NVL(drVarScr("QSR_DINNER_ANS"))
      QSR_DRV_UP_ANS = NVL(drVarScr("QSR_DRV_UP_ANS"))
      FORECOURT_LAYOUT_LK = NVL(drVarScr("FORECOURT_LAYOUT_LK"))
      ' Values from here on come from drMKT rather than drVarScr. If no market row is set, this
      ' line throws even though every outlet column above was read.
      MKT_Cntry_Code = NVL(drMKT("Cntry_Code"))
      MKT_Gas_AM_Pct = NVL(drMKT("Gas_AM_Pct"))
      MKT_Gas_AT_Pct = NVL(drMKT("Gas_AT_Pct"))
      MKT_Gas_Base_AM_Oct1_Prc_AMT = NVL(drMKT("Gas_Base_AM_Oct1_Prc_AMT"))
      MKT_Gas_Base_AM_Oct2_Prc_AMT = NVL(drMKT("Gas_Base_AM_Oct2_Prc_AMT"))
      MKT_Gas_Base_AM_Oct3_Prc_AMT = NVL(drMKT("Gas_Base_AM_Oct3_Prc_AMT"))
      MKT_Gas_Base_AT_Oct1_Prc_AMT = NVL(drMKT("Gas_Base_AT_Oct1_Prc_AMT"))
      MKT_Gas_Base_AT_Oct2_Prc_AMT = NVL(drMKT("Gas_Base_AT_Oct2_Prc_AMT"))
      MKT_Gas_Base_AT_Oct3_Prc_AMT = NVL(drMKT("Gas_Base_AT_Oct3_Prc_AMT"))
      MKT_Gas_Base_Prc_Slope_AT_Hi_Num = NVL(drMKT("Gas_Base_Prc_Slope_AT_Hi_Num"))
      MKT_Gas_Base_Prc_Slope_AT_Low_Num = NVL(drMKT("Gas_Base_Prc_Slope_AT_Low_Num"))
      MKT_Gas_Base_Prc_Slope_AT_Mid_Num = NVL(drMKT("Gas_Base_Prc_Slope_AT_Mid_Num"))
      MKT_Gas_Base_Prc_Slope_SF_Hi_Num = NVL(drMKT("Gas_Base_Prc_Slope_SF_Hi_Num"))
      MKT_Gas_Base_Prc_Slope_SF_Low_Num = NVL(drMKT("Gas_Base_Prc_Slope_SF_Low_Num"))
      MKT_Gas_Base_Prc_Slope_SF_Mid_Num = NVL(drMKT("Gas_Base_Prc_Slope_SF_Mid_Num"))
      MKT_Gas_Base_SF_Oct1_Prc_AMT = NVL(drMKT("Gas_Base_SF_Oct1_Prc_AMT"))
      MKT_Gas_Base_SF_Oct2_Prc_AMT = NVL(drMKT("Gas_Base_SF_Oct2_Prc_AMT"))
      MKT_Gas_Base_SF_Oct3_Prc_AMT = NVL(drMKT("Gas_Base_SF_Oct3_Prc_AMT"))
      ' The grade shares feed every Merch_Pct function and the not-sold penalty. With
      ' MKT_Gas_OCT1_Pct at 30, Merch_Oct1_Sold gives -15 when no grade 1 price is present.
      MKT_Gas_OCT1_Pct = NVL(drMKT("Gas_OCT1_Pct"))
      MKT_Gas_OCT2_Pct = NVL(drMKT("Gas_OCT2_Pct"))
      MKT_Gas_OCT3_Pct = NVL(drMKT("Gas_OCT3_Pct"))
      MKT_Gas_SF_Pct = NVL(drMKT("Gas_SF_Pct"))
      MKT_P1_Aggr_Prc_Diff_Num = NVL(drMKT("P1_Aggr_Prc_Diff_Num"))
      MKT_P1_Aggr_Prc_Slope_Num = NVL(drMKT("P1_Aggr_Prc_Slope_Num"))
      MKT_Wash_Base_Price_With_Fill = NVL(drMKT("Wash_Base_Price_With_Fill"))
      MKT_Wash_Base_Price_Without_Fill = NVL(drMKT("Wash_Base_Price_Without_Fill"))
   End Sub

   ''' <summary>
   ''' Turns DBNull into Nothing so callers can treat a missing column as empty. In a numeric
   ''' context Nothing reads as 0, and in a string context it reads as "". Any other value,
   ''' including Nothing itself, is returned as is. vVal is passed ByRef but is never assigned.
   ''' </summary>
   Public Function NVL(ByRef vVal As Object) As Object
      ' Indexing a DataRow yields DBNull.Value, not Nothing, for a null cell. Without this
      ' conversion, comparing that value with a number in the score functions would throw
      ' InvalidCastException under late binding.
      If IsDBNull(vVal) Then
         ' The result is set through the function name, and control then runs to End Function,
         ' which returns it.
         NVL = Nothing
      Else
         ' The same object comes back with no conversion, so its runtime type, such as Integer,
         ' Decimal or String, reaches the caller unchanged.
         NVL = vVal
      End If

   End Function

   ''' <summary>
   ''' The result type is Boolean, so whichever of vTrue or vFalse is picked is converted to Boolean
   ''' under Option Strict Off. A number gives False for 0 and True for anything else, e.g. 5 gives
   ''' True. The strings "True" and "False" convert as written, and other text that is not numeric
   ''' throws InvalidCastException. The original value is never returned.
   ''' </summary>
   Public Function IIf_Renamed(ByRef vBool As Boolean, ByRef vTrue As Object, ByRef vFalse As Object) As Boolean
      ' vBool is Boolean, so this compares True with True and is equivalent to testing vBool
      ' directly.
      If vBool = True Then
         ' Assigning to the Boolean function name converts vTrue as CBool would. For example, 0
         ' gives False and any other number gives True.
         IIf_Renamed = vTrue
      Else
         ' Only the chosen argument is converted. However, the caller evaluates both vTrue and
         ' vFalse before the call, so any side effect in either one always happens.
         IIf_Renamed = vFalse
      End If

   End Function

End Module

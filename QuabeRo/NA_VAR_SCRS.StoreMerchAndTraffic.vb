Partial Public Module NA_VAR_SCRS
    Public Function Cst_MP_08_CheckCash() As Double
        'CSTORE SCREEN A NA_VAR:'
		'COMPUTE POINTS FOR CUSTOMER BASED ON IF THE STORE ACCEPTS CHECKS'

        If (CHECK_CASH_ANS = 1) Then
            Cst_MP_08_CheckCash = 5
        Else
            Cst_MP_08_CheckCash = 0
        End If

        Return Cst_MP_08_CheckCash
    End Function

    Public Function Cst_MP_09_MoneyOrders() As Double
        'CSTORE SCREEN A NA_VAR:'
		'ASSIGN SELLING MONEY ORDERS POINTS BASED ON ANSWER TO A QUESTION'

        If (MONEY_ORDER_ANS = 1) Then
            Cst_MP_09_MoneyOrders = 5
        Else
            Cst_MP_09_MoneyOrders = 0
        End If

        Return Cst_MP_09_MoneyOrders
    End Function

    Public Function Cst_MP_10_ATM() As Double
        'CSTORE SCREEN A NA_VAR:'
		'ASSIGN ATM POINTS BASED ON ANSWER TO A QUESTION'

        If (ATM_ANS = 1) Then
            Cst_MP_10_ATM = 8
        Else
            Cst_MP_10_ATM = 0
        End If

        Return Cst_MP_10_ATM
    End Function

    Public Function Cst_MP_11_ServicesPts() As Double
        ' A sum of five yes/no and scored services. Checks, money orders and ATM alone give up to
        ' 18.
        Cst_MP_11_ServicesPts = Cst_MP_06_Lottery() + Cst_MP_07_Postal() + Cst_MP_08_CheckCash() + Cst_MP_09_MoneyOrders() + Cst_MP_10_ATM()

        Return Cst_MP_11_ServicesPts
    End Function
    
    Public Function Cst_MP_12_BankCards() As Double
        'CSTORE SCREEN A NA_VAR:'
		'ASSIGN BANK CARD ACCEPTED POINTS BASED ON ANSWER TO A QUESTION'

        If (BANK_CARD_ACCPT_ANS = 1) Then
            Cst_MP_12_BankCards = 3
        Else
            Cst_MP_12_BankCards = 0
        End If

        Return Cst_MP_12_BankCards
    End Function

    Public Function Cst_MP_13_CigPriceMPRate() As Double
        'CSTORE SCREEN A NA_VAR:'
		'ASSIGN POINTS PER CARTON OF CIGARETTE MARKED UP FROM WHOLESALE INVOICE PER CARTON BASED ON MARKUP'

        If (CST_CIG_PRICE_MP_RATE = 1) Then
            Cst_MP_13_CigPriceMPRate = 2
        ElseIf (CST_CIG_PRICE_MP_RATE = 2) Then
            Cst_MP_13_CigPriceMPRate = 4
        ElseIf (CST_CIG_PRICE_MP_RATE = 3) Then
            Cst_MP_13_CigPriceMPRate = 7
        ElseIf (CST_CIG_PRICE_MP_RATE = 4) Then
            Cst_MP_13_CigPriceMPRate = 10
        ElseIf (CST_CIG_PRICE_MP_RATE = 5) Then
            Cst_MP_13_CigPriceMPRate = 17
        Else
            Cst_MP_13_CigPriceMPRate = 0
        End If

        Return Cst_MP_13_CigPriceMPRate
    End Function

    Public Function Cst_MP_14_Coffee() As Double
        'CSTORE SCREEN A NA_VAR:'
		'ASSIGN SFS GRADE OF COFFEE OFFERED POINTS BASED ON GRADE OF COFFEE OFFERED'

        If (CST_COFFEE_DISP_LK = 1) Then
            Cst_MP_14_Coffee = 5
        ElseIf (CST_COFFEE_DISP_LK = 2) Then
            Cst_MP_14_Coffee = 9
        ElseIf (CST_COFFEE_DISP_LK = 3) Then
            Cst_MP_14_Coffee = 12
        ElseIf (CST_COFFEE_DISP_LK = 4) Then
            Cst_MP_14_Coffee = 14
        Else
            Cst_MP_14_Coffee = 0
        End If

        Return Cst_MP_14_Coffee
    End Function

    Public Function Cst_MP_15_InsidePromo() As Double
        'CSTORE SCREEN A NA_VAR:'
		'ASSIGN POINTS BASED ON GRADE INSIDE PROMOTION IS ON'

        If (CST_INSIDE_PROMO_RATE = 1) Then
            Cst_MP_15_InsidePromo = 0
        ElseIf (CST_INSIDE_PROMO_RATE = 2) Then
            Cst_MP_15_InsidePromo = 2
        ElseIf (CST_INSIDE_PROMO_RATE = 3) Then
            Cst_MP_15_InsidePromo = 4
        ElseIf (CST_INSIDE_PROMO_RATE = 4) Then
            Cst_MP_15_InsidePromo = 6
        ElseIf (CST_INSIDE_PROMO_RATE = 5) Then
            Cst_MP_15_InsidePromo = 8
        Else
            Cst_MP_15_InsidePromo = 0
        End If

        Return Cst_MP_15_InsidePromo
    End Function

    Public Function Cst_MP_16_CappuccinoCocoa() As Double
        'CSTORE SCREEN A NA_VAR:'
		'ASSIGN POINTS FOR CAPUCCINO AND HOT COCOA OFFERED BY STORE'

        If (CST_CAPPUCCINO_ANS = 1) And (CST_HOT_COCOA_ANS <> 1) Then
            Cst_MP_16_CappuccinoCocoa = 5
        ElseIf (CST_CAPPUCCINO_ANS <> 1) And (CST_HOT_COCOA_ANS = 1) Then
            Cst_MP_16_CappuccinoCocoa = 4
        ElseIf (CST_CAPPUCCINO_ANS = 1) And (CST_HOT_COCOA_ANS = 1) Then
            Cst_MP_16_CappuccinoCocoa = 7
        Else
            Cst_MP_16_CappuccinoCocoa = 0
        End If

        Return Cst_MP_16_CappuccinoCocoa
    End Function

    Public Function Cst_MP_17_SelfCigs() As Double
        'CSTORE SCREEN A NA_VAR:'
		'ASSIGN POINTS BASED ON A SELF SERVICE CIG OUTLET'

        If (CST_CIG_SELF_SERV_ANS = 1) Then
            Cst_MP_17_SelfCigs = 8
        Else
            Cst_MP_17_SelfCigs = 0
        End If

        Return Cst_MP_17_SelfCigs
    End Function

    Public Function Cst_MP_18_NewsInStore() As Double
        'CSTORE SCREEN A NA_VAR:'
        'ASSIGN POINTS FOR NEWSPAPERS IN STORE BASED ON ANSWER TO A QUESTION'

        If (CST_NEWS_IN_STORE_ANS = 1) Then
            Cst_MP_18_NewsInStore = 5
        Else
            Cst_MP_18_NewsInStore = 0
        End If

        Return Cst_MP_18_NewsInStore
    End Function

    Public Function Cst_MP_19_Beer() As Double
        'CSTORE SCREEN A NA_VAR:'
		'ASSIGN POINTS BASED ON THE OPTION SELECTED WHERE COLD BEER IS SOLD'

        Dim I_Cst_MP_19_Beer As Double

        ' Only answers 0 and 1 are scored. Any other value leaves the local at its default of 0.
        ' The -11 can lower the Cst_MP_20_CstPoints total.
        If (CST_COLD_BEER_ANS = 0) Then
            I_Cst_MP_19_Beer = (-11)
        End If

        If (CST_COLD_BEER_ANS = 1) Then
            I_Cst_MP_19_Beer = 22
        End If

        Cst_MP_19_Beer = I_Cst_MP_19_Beer

        Return Cst_MP_19_Beer
    End Function

    Public Function Cst_MP_20_CstPoints() As Double
        'CSTORE SCREEN A NA_VAR:'
		'ADD UP ALL SUB CUSTOMER POINT VARIABLES'

        Cst_MP_20_CstPoints = Cst_MP_13_CigPriceMPRate() + Cst_MP_14_Coffee() + Cst_MP_15_InsidePromo() + Cst_MP_16_CappuccinoCocoa() + Cst_MP_17_SelfCigs() + Cst_MP_18_NewsInStore() + Cst_MP_19_Beer()

        Return Cst_MP_20_CstPoints
    End Function

    Public Function Cst_MP_21_IntAware() As Double
        'CSTORE SCREEN A NA_VAR:'
		'ASSIGN POINTS BASED ON A MULTIPLIER SPECIFYING INTERTSTATE BRAND AWARENESS'

        If (INTERSTATE_AWARE_RATE = 1) Then
            Cst_MP_21_IntAware = 2
        ElseIf (INTERSTATE_AWARE_RATE = 2) Then
            Cst_MP_21_IntAware = 3
        ElseIf (INTERSTATE_AWARE_RATE = 3) Then
            Cst_MP_21_IntAware = 3
        ElseIf (INTERSTATE_AWARE_RATE = 4) Then
            Cst_MP_21_IntAware = 4
        ElseIf (INTERSTATE_AWARE_RATE = 5) Then
            Cst_MP_21_IntAware = 4
        Else
            Cst_MP_21_IntAware = 0
        End If

        Return Cst_MP_21_IntAware
    End Function

    Public Function Cst_MP_22_IntConv() As Double
        'CSTORE SCREEN A NA_VAR:'
		'ASSIGN POINTS BASED ON THE A MULTIPLER SPECIFYING INTERNTATE CONVENIENCE'

        If (INTERSTATE_CONV_RATE = 1) Then
            Cst_MP_22_IntConv = 2
        ElseIf (INTERSTATE_CONV_RATE = 2) Then
            Cst_MP_22_IntConv = 3
        ElseIf (INTERSTATE_CONV_RATE = 3) Then
            Cst_MP_22_IntConv = 3
        ElseIf (INTERSTATE_CONV_RATE = 4) Then
            Cst_MP_22_IntConv = 4
        ElseIf (INTERSTATE_CONV_RATE = 5) Then
            Cst_MP_22_IntConv = 5
        Else
            Cst_MP_22_IntConv = 0
        End If

        Return Cst_MP_22_IntConv
    End Function

    Public Function Cst_MP_23_SumPoints() As Double
        'CSTORE SCREEN A NA_VAR'
        'ADD UP ALL THE POINTS FROM SUB ELEMENTS WITHIN THE C-STORE SECTION OF SCREEN A'
        Cst_MP_23_SumPoints = Cst_MP_05_HrsPts() + Cst_MP_11_ServicesPts() + Cst_MP_12_BankCards() + Cst_MP_20_CstPoints() + Cst_MP_21_IntAware() + Cst_MP_22_IntConv()

        ' The 1.08 applies to the whole total after summing, so 100 points become 108. It applies
        ' only when both codes match.
        If LOCTYP_LK = 1 And CST_STORE_TYPE_LK = 3 Then
            Cst_MP_23_SumPoints = Cst_MP_23_SumPoints * 1.08
        End If

        Return Cst_MP_23_SumPoints

        '*** MERCH_SCREEN_A :	Cst_MP_23_SumPoints	   *** '
        'Note: This formula missing in Matrix (page 17).

    End Function

    Public Function Cst_MP_24_PaylocMult() As Double
        'CSTORE SCREEN A NA_VAR:'
		'ASSIGN A MULTIPLIER BASED ON PAY LOCATION POSITION IN RELATIONSHIP TO CUSTOMER PUMPS'

        If (PAYLOC_LK = 1) Then
            Cst_MP_24_PaylocMult = 0.8
        ElseIf (PAYLOC_LK = 2) Then
            Cst_MP_24_PaylocMult = 1
        ElseIf (PAYLOC_LK = 3) Then
            Cst_MP_24_PaylocMult = 0.7
        Else
            ' An unknown PAYLOC_LK gives 0, which zeroes Cst_MP_25_MerchScore whatever the other
            ' points are.
            Cst_MP_24_PaylocMult = 0
        End If

        Return Cst_MP_24_PaylocMult
    End Function

    Public Function Cst_MP_25_MerchScore() As Double
        'CSTORE SCREEN A NA_VAR'
        'MULTIPLY THE POINTS ACCUMULATED WITHIN THE CSTORE SECTION OF THE MCHANDISING SCREEN A BY A SPECIFIC MULTIPLIER BASED ON PAYLOC'
        Cst_MP_25_MerchScore = Cst_MP_23_SumPoints() * Cst_MP_24_PaylocMult()

        Return Cst_MP_25_MerchScore
    End Function

    Function fac_01_lotsize() As Double
        'CSTORE SCREEN B NA_VARS'
        'COMPUTE: LOT SIZE'
        'PLAN NEW (SCREEN 2.3)'
        fac_01_lotsize = ((LOT_FRONT_RANGE_LK * 1.1) + (LOT_DEPTH_RANGE_LK * 0.8)) ^ 1.1 * 2.5

        ' HYPTYP_CODE > 0 also adds 15 in fac_35_FacilityScore, so these sites gain twice.
        If HYPTYP_CODE > 0 Then
            fac_01_lotsize = fac_01_lotsize * 2
        End If

        Return fac_01_lotsize
    End Function

    Public Function fac_02_layout() As Double
        'CSTORE SCREEN B NA_VARS'
        'COMPUTE: LAYOUT'

        If (FORECOURT_LAYOUT_LK = 3) Then
            fac_02_layout = 20
        Else
            fac_02_layout = fac_bypass_lanes()
        End If

        Return fac_02_layout
    End Function

    Function fac_fuel_positions() As Double
        'FUELING FUNCTION'
        'COMPUTES FORECOURT DISPENSING POSITIONS:'
        fac_fuel_positions = (1.2 * ((7 * (GAS_AT_C_FPOS_CNT + GAS_SF_C_FPOS_CNT + GAS_AM_C_FPOS_CNT)) + (3.5 * (GAS_AT_NC_FPOS_CNT + GAS_SF_NC_FPOS_CNT + GAS_AM_NC_FPOS_CNT))))

        Return fac_fuel_positions
    End Function

    Public Function fac_03_fueling() As Double
        'CSTORE SCREEN B NA_VARS'
        'COMPUTE FUELING:'
        'PLAN NEW (SCREEN 2.3)'
        'MODIFIED FOR REVAMP PROJECT 2009 (UFS)'

        If (MECHANICAL_PUMP_ANS = 1) And (ELECTRONIC_PUMP_ANS = 0) And (SNGL_HOSE_MPD_PUMP_ANS = 0) And (MULTI_HOSE_MPD_PUMP_ANS = 0) Then
            fac_03_fueling = fac_fuel_positions() * 0.85

        ElseIf (ELECTRONIC_PUMP_ANS = 1) And (SNGL_HOSE_MPD_PUMP_ANS = 0) And (MULTI_HOSE_MPD_PUMP_ANS = 0) Then
            fac_03_fueling = fac_fuel_positions() * 0.9

        Else
            fac_03_fueling = fac_fuel_positions()

        End If

        Return fac_03_fueling
    End Function

    Public Function fac_04_registers() As Double
        'CSTORE SCREEN B NA_VARS'
        'COMPUTE: REGISTERS'
        ' PLAN NEW (SCREEN 2.3)'

        fac_04_registers = 3 * REGISTER_CNT

        ' Three points per register, capped at 12, so four or more registers score the same. The
        ' cap is on the high side only.
        If fac_04_registers > 12 Then
            fac_04_registers = 12

        Else

        End If

        Return fac_04_registers
    End Function

    Function fac_spigots() As Double

        'COMPUTES SPIGOTS:'
        'PLAN NEW (SCREEN 2.3)'
        'MODIFIED FOR REVAMP PROJECT 2009 (UFS)'

        If (CST_FOUNTAIN_DRINK_SPG_CNT > 20) Then
            fac_spigots = 7.5

        ElseIf (CST_FOUNTAIN_DRINK_SPG_CNT > 10) And (CST_FOUNTAIN_DRINK_SPG_CNT <= 20) Then
            fac_spigots = 6.25

        ElseIf (CST_FOUNTAIN_DRINK_SPG_CNT > 5) And (CST_FOUNTAIN_DRINK_SPG_CNT <= 10) Then
            fac_spigots = 5.0

        ElseIf (CST_FOUNTAIN_DRINK_SPG_CNT > 0) And (CST_FOUNTAIN_DRINK_SPG_CNT <= 5) Then
            fac_spigots = 3.75

        Else
            fac_spigots = 0.0
        End If

        Return fac_spigots
    End Function

    Function Traf_Adr2SpeedMult() As Double
        'TRAFFIC FUNCTION'
        'ADDRESS TWO TRAFFIC SPEED MULTIPLIER'
        'PLAN NEW (SCREEN 2.3)'

        If (ADDR2_NR_TRAF_CTRL_ANS <> 1) And (ADDR2_POSTED_SPEED_NUM > 0) Then
            Traf_Adr2SpeedMult = Traf_SpeedLimit() / ADDR2_POSTED_SPEED_NUM
        Else
            Traf_Adr2SpeedMult = 1
        End If

        ' The multiplier can lower the address two count but never raise it.
        If Traf_Adr2SpeedMult > 1 Then
            Traf_Adr2SpeedMult = 1
        End If

        Return Traf_Adr2SpeedMult
    End Function

    Public Function Traf_IstateConv() As Double
        'TRAFFIC FUNCTION'
        'INSTATE CONVENTION'
        'PLAN NEW (SCREEN 2.3)'

        Dim I_Traf_IstateConv As Double

        If (INTERSTATE_CONV_RATE = 1) Then
            I_Traf_IstateConv = 1.1

        ElseIf (INTERSTATE_CONV_RATE = 2) Then
            I_Traf_IstateConv = 1.2

        ElseIf (INTERSTATE_CONV_RATE = 3) Then
            I_Traf_IstateConv = 1.4

        ElseIf (INTERSTATE_CONV_RATE = 4) Then
            I_Traf_IstateConv = 1.7

        ElseIf (INTERSTATE_CONV_RATE = 5) Then
            ' Rate 5 scores the same as no rating, so rate 4 gives the largest factor.
            ' Cst_MP_22_IntConv reads the same INTERSTATE_CONV_RATE codes, so changing them moves
            ' both.
            I_Traf_IstateConv = 1 '11/16/2010

        Else
            I_Traf_IstateConv = 1
        End If

        Traf_IstateConv = I_Traf_IstateConv

        Return Traf_IstateConv
    End Function

    Public Function Traf_16_Adr1Multiplier() As Double
        'COMPUTES: ADDRESS ONE COMBINED TRAFFIC MULTIPLIER'
        Traf_16_Adr1Multiplier = Traf_Adr1ThruLane() * Traf_Adr1DedTurn() * Traf_CornerLocAdjustment() * Traf_Adr1SpeedMult() * Traf_IstateConv()


        Return Traf_16_Adr1Multiplier

        '*** TRAFFIC_SCREEN B : Traf_16_Adr1Multiplier ***'
        'Note: Missing in Matrix (page 19). The matrix formula below:
        '=Traf_Adr1ThruLane*Traf_Adr1DedTurn*Traf_CornerLocAdjustment*Traf_Adr1TrafCtrl*Traf_Adr1SpeedMult*Traf_lstateSeasoning*Traf_lstateConv
    End Function

    Public Function Traf_17_Adr2Multiplier() As Double
        'COMPUTES: ADDRESS TWO COMBINED TRAFFIC MULTIPLIER'''
        Traf_17_Adr2Multiplier = Traf_Adr2ThruLane() * Traf_Adr2DedTurn() * Traf_Adr2TrafCtrl() * Traf_Adr2SpeedMult() * Traf_IstateConv()

        Return Traf_17_Adr2Multiplier

        '*** TRAFFIC_SCREEN B : Traf_17_Adr2Multiplier 	*** '
        'Note: Missing in Matrix (page 19). The matrix formula below:
        '= Traf_Adr2ThruLane*Traf_Adr2DedTurn*Traf_Adr2TrafCtrl*Traf_Adr2SpdMult*Traf_lstateSeasoning*Traf_lstateConv
    End Function

    Public Function Traf_20_Adr1AdjustedTrafCount() As Double
        'TRAFFIC FUNCTION'
        'ADDRESS ONE ADJUSTED TRAFFIC COUNT'
        Traf_20_Adr1AdjustedTrafCount = Traf_Adr1TrafCount() * Traf_16_Adr1Multiplier()

        Return Traf_20_Adr1AdjustedTrafCount

        '*** TRAFFIC_SCREEN B : Traf_20_Adr1AdjustedTrafCount  	*** '
        'Note: Missing in Matrix (page 19). The matrix formula below:
        '=Traf_Adr1Count*Traf_16_Adr1Multiplier
    End Function

    Public Function Traf_21_Adr2AdjustedTrafCount() As Double
        'TRAFFIC FUNCTION'
        'ADDRESS TWO ADJUSTED TRAFFIC COUNT'
        Traf_21_Adr2AdjustedTrafCount = Traf_Adr2TrafCount() * Traf_17_Adr2Multiplier()

        Return Traf_21_Adr2AdjustedTrafCount

        '*** TRAFFIC_SCREEN B : Traf_21_Adr2AdjustedTrafCount  *** '
        'Note: Missing in Matrix (page 19). The matrix formula below:
        '=Traf_Adr2Count*Traf_17_Adr2Multiplier
    End Function

    ''' <summary>
    ''' The factor 30 is applied before the 0.7 power, so it scales the score by 30^0.7, about 10.8,
    ''' not by 30. Each address count is weighted by its own barrier multiplier first. A sum of 1000
    ''' gives 30000^0.7, about 1362. A negative sum would give NaN.
    ''' </summary>
    Public Function Traf_22_TrafficScore() As Double
        'TRAFFIC FUNCTION '
        'TRAFFIC SCORE'
        Traf_22_TrafficScore = ((30 * ((Traf_20_Adr1AdjustedTrafCount() * Traf_18_Adr1BarrierMult()) + (Traf_21_Adr2AdjustedTrafCount() * Traf_19_Adr2BarrierMult()))) ^ 0.7)

        Return Traf_22_TrafficScore

        '*** TRAFFIC_SCREEN B : Traf_22_TrafficScore			***  '
        'Note: Error in Matrix Formula [upper left corner of page 20]. The matrix formula below:
        '= ((((Traf_20_Adr1AdjustedTrafCount *  Traf_18_Adr1BarrierMult) + (Traf_21_Adr2AdjustedTrafCount * Traf_19_Adr2BarrierMult))^0.7)*30)
    End Function

    Public Function Traf_Adr1ThruLane() As Double
        'TRAFFIC FUNCTION '
        'ADDRESS ONE THROUGH LANE FORMULA:'

        If (ADDR1_THRU_LANE_CNT = 0) Then
            Traf_Adr1ThruLane = 1.0
        ElseIf (ADDR1_THRU_LANE_CNT = 1) Then
            Traf_Adr1ThruLane = 1.0
        ElseIf (ADDR1_THRU_LANE_CNT = 2) Then
            Traf_Adr1ThruLane = 0.9
        ElseIf (ADDR1_THRU_LANE_CNT = 3) Then
            Traf_Adr1ThruLane = 0.8
        ElseIf (ADDR1_THRU_LANE_CNT = 4) Then
            Traf_Adr1ThruLane = 0.7
        Else
            Traf_Adr1ThruLane = 0.6
        End If

        Return Traf_Adr1ThruLane

        '***'TRAFFIC_SCREEN B : Traf_Adr1ThruLane'
        'Note: Missing in Syslib Virtual Stores [lower left corner of page 20]***'
    End Function

    Function Merch_56_MerchScore() As Double
        'MERCHANDISING FILE:'
        'FINAL MERCH SCORE POINTS'
        Merch_56_MerchScore = Merch_51_AdjustedPayLoc() * Merch_55_CreditPoints() * Merch_46_SumPoints() * Merch_Automat() * Merch_HyperMkt()

        Dim iMerch As Double
        iMerch = Merch_56_MerchScore

        Return iMerch

    End Function

    Function Traf_CornerLocAdjustment() As Double
        'TRAFFIC FUNCTION '
        'CORNER LOCATION ADJUSTMENT'
        'PLAN NEW (SCREEN 2.3)'

        Traf_CornerLocAdjustment = 1.0
        ' This carries the address one traffic control factor into Traf_16_Adr1Multiplier. A
        ' corner site with a traffic control near address one takes a further 0.8.
        If (OUTLLOC_CORNER_LK = 1) And (ADDR1_NR_TRAF_CTRL_ANS = 1) Then
            Traf_CornerLocAdjustment = Traf_Adr1TrafCtrl() * 0.8
        Else
            Traf_CornerLocAdjustment = Traf_Adr1TrafCtrl()
        End If

        Return Traf_CornerLocAdjustment
    End Function

    Function fac_35_FacilityScore() As Double
        'LEVEL 1 FUNCTION  '
        'UPDATED WITH: PLAN NEW (SCREEN 2.3)'
        'FACILITY SCORE'
        'PLAN NEW (SCREEN 2.3)'
        fac_35_FacilityScore = fac_01_lotsize() + fac_02_layout() + fac_03_fueling() + fac_04_registers() + fac_15_store() + fac_31_Wash() + fac_32_Access() + fac_33_Visib() + fac_34_appear()

        ' The bonus is added after the sum, not scaled, as the same condition already doubles the
        ' lot size.
        If HYPTYP_CODE > 0 Then
            fac_35_FacilityScore = fac_35_FacilityScore + 15
        Else
        End If

        Return fac_35_FacilityScore

        '*** FAC_REPORT_SCREEN B : fac_35_FacilityScore	    *** '
        'Note: The matrix formula below:
        '= IF(HYPTYP_CODE>0, (fac_01_lotsize + fac_02_layout + fac_03_fueling + fac_04_registers + fac_51_food + fac_52_store + fac_53_Wash + fac_54_Access + fac_55_Visib + fac_56_appear + 15), fac_01_lotsize + fac_02_layout + fac_03_fueling + fac_04_registers + fac_15_store+ fac_31_Wash + fac_32_Access + fac_33_Visib + fac_34_appear) page(21) in the matrix document
    End Function

    Public Function Merch_Pct_AmOct1() As Double
        'MERCHANDISING FILE'
        'COMPUTES ALLOCATION PERCENT FOR THE AMERICAN OCTANE ONE MIDGRADE OF GAS'

        Merch_Pct_AmOct1 = MKT_Gas_AM_Pct * 0.01 * MKT_Gas_OCT1_Pct * 0.01

        Return Merch_Pct_AmOct1
    End Function

    Function Ropslf_SFGradesOffr() As Double
        'FOURTH RECURSIVE ANCHOR'

        If (P1_OFFR_ANS = 0) Then
            Ropslf_SFGradesOffr = Ropslf_SFGradesOffr + MKT_Gas_OCT1_Pct

        ElseIf (GAS_SF_OCT1_PRC_AMT > 0) Then

            Ropslf_SFGradesOffr = Ropslf_SFGradesOffr + MKT_Gas_OCT1_Pct
        End If

        If (P1_OFFR_ANS = 0) Then
            Ropslf_SFGradesOffr = Ropslf_SFGradesOffr + MKT_Gas_OCT2_Pct

        ElseIf (GAS_SF_OCT2_PRC_AMT > 0) Then

            Ropslf_SFGradesOffr = Ropslf_SFGradesOffr + MKT_Gas_OCT2_Pct

        End If

        If (P1_OFFR_ANS = 0) Then
            Ropslf_SFGradesOffr = Ropslf_SFGradesOffr + MKT_Gas_OCT3_Pct

        ElseIf (GAS_SF_OCT3_PRC_AMT > 0) Then

            Ropslf_SFGradesOffr = Ropslf_SFGradesOffr + MKT_Gas_OCT3_Pct
        End If

        Return Ropslf_SFGradesOffr
    End Function

    Function Auto_Only() As Double
        'SECOND RECURSIVE ANCHOR STATEMENT'
        If Service_type() = 4 Then
            Auto_Only = 1
        Else
            Auto_Only = 0
        End If

        Return Auto_Only
    End Function

    Function Ropaut_AUGradesOffr() As Double

        'FOURTH recurive anchor functions for Ropaut'
        If (P1_OFFR_ANS = 0) Then
            Ropaut_AUGradesOffr = Ropaut_AUGradesOffr + MKT_Gas_OCT1_Pct

        ElseIf (GAS_AM_OCT1_PRC_AMT > 0) Then
            Ropaut_AUGradesOffr = Ropaut_AUGradesOffr + MKT_Gas_OCT1_Pct

        End If

        If (P1_OFFR_ANS = 0) Then
            Ropaut_AUGradesOffr = Ropaut_AUGradesOffr + MKT_Gas_OCT2_Pct

        ElseIf (GAS_AM_OCT2_PRC_AMT > 0) Then
            Ropaut_AUGradesOffr = Ropaut_AUGradesOffr + MKT_Gas_OCT2_Pct

        End If

        If (P1_OFFR_ANS = 0) Then
            Ropaut_AUGradesOffr = Ropaut_AUGradesOffr + MKT_Gas_OCT3_Pct

        ElseIf (GAS_AM_OCT3_PRC_AMT > 0) Then
            Ropaut_AUGradesOffr = Ropaut_AUGradesOffr + MKT_Gas_OCT3_Pct
        End If

        Return Ropaut_AUGradesOffr
    End Function

    Function Attd_Offered() As Double
        'SECOND RECURSIVE ANCHOR STATEMENT'
        If Service_type() = 1 Or Service_type() = 3 Then
            Attd_Offered = 1
        Else
            Attd_Offered = 0
        End If

        ' When P1_OFFR_ANS is 0 and P2_OFFR_ANS is 1, this forces 1 whatever the service type.
        If (P1_OFFR_ANS = 0) And (P2_OFFR_ANS = 1) Then
            Attd_Offered = 1
        End If

        Return Attd_Offered
    End Function

    Function Self_Offered() As Double
        'SECOND RECURSIVE ANCHOR STATEMENT'
        If Service_type() = 2 Or Service_type() = 3 Then
            Self_Offered = 1
        Else
            Self_Offered = 0
        End If

        ' Same override as in Attd_Offered.
        If (P1_OFFR_ANS = 0) And (P2_OFFR_ANS = 1) Then
            Self_Offered = 1
        End If

        Return Self_Offered
    End Function

    Function Ropatd1_ATOct1Ratio() As Double

        'NINETH RECURSIVE ANCHOR'
        If (Ropatd_ATGradesOffr() > 0) Then
            Ropatd1_ATOct1Ratio = MKT_Gas_OCT1_Pct / Ropatd_ATGradesOffr()
        Else
            Ropatd1_ATOct1Ratio = 0
        End If

        Return Ropatd1_ATOct1Ratio
    End Function

    Function Ropatd2_ATOct2Ratio() As Double

        'NINETH RECURSIVE ANCHOR'
        If (Ropatd_ATGradesOffr() > 0) Then
            Ropatd2_ATOct2Ratio = MKT_Gas_OCT2_Pct / Ropatd_ATGradesOffr()
        Else
            Ropatd2_ATOct2Ratio = 0
        End If

        Return Ropatd2_ATOct2Ratio
    End Function
End Module

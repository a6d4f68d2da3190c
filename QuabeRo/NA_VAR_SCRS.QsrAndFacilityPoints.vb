' Turns a site's inputs into point scores and multipliers. The inputs are module-level values:
' counts, 0/1 answers and 1–5 ratings. Small functions each map one input to points through caps,
' lookup ladders or piecewise rates. Aggregate functions sum them. QSR_Total1 is scaled inside
' QSR_ParkingSpaces, which QSR_FacilityScore then adds up; QSR_Merch1 is scaled by QSR_PaylocMult
' in QSR_FinalMerch; fac_cstPoints is scaled by the Service_type code in fac_15_store. None of the
' functions shown writes to module state, so their results depend only on the current inputs and
' their call order does not matter.
Partial Public Module NA_VAR_SCRS
    Function QSR_Registers() As Double
        QSR_Registers = 0
        Dim var_reg As Double
        ' Each register is worth 2.5 points, capped at 8: 3 registers give 7.5, and 4 would give
        ' 10 but is cut to 8. Negative counts are not floored.
        var_reg = REGISTER_CNT * 2.5
        If var_reg > 8 Then var_reg = 8
        QSR_Registers = var_reg
    End Function

    Function QSR_Spigots() As Double
        QSR_Spigots = 0
        Dim var_spg As Double
        ' The spigot count is used directly as points, capped at 20.
        If CST_FOUNTAIN_DRINK_SPG_CNT > 20 Then var_spg = 20 Else var_spg = CST_FOUNTAIN_DRINK_SPG_CNT
        QSR_Spigots = var_spg
    End Function

    Function QSR_InsideAppearance() As Double
        QSR_InsideAppearance = 0
        Dim var_is As Double = 0
        ' Ratings 1–5 map to -5, 0, 5, 10 and 14. Any other rating leaves 0, except rating 0 with
        ' P3_OFFR_ANS = 1, which scores 5.
        If CST_INSIDE_APP_RATE = 1 Then var_is = -5
        If CST_INSIDE_APP_RATE = 2 Then var_is = 0
        If CST_INSIDE_APP_RATE = 3 Then var_is = 5
        If CST_INSIDE_APP_RATE = 4 Then var_is = 10
        If CST_INSIDE_APP_RATE = 5 Then var_is = 14
        If (CST_INSIDE_APP_RATE = 0 And P3_OFFR_ANS = 1) Then var_is = 5

        QSR_InsideAppearance = var_is
    End Function

    Function QSR_Total1() As Double
        ' This sum is not part of the facility score by itself; QSR_ParkingSpaces multiplies the
        ' whole of it by the parking factor.
        QSR_Total1 = QSR_Cstore() + QSR_InsideAppearance() + QSR_Spigots() + QSR_Registers() + QSR_DeliPts() + QSR_BakeryPts() + QSR_LotSize()
    End Function

    Function QSR_ParkingSpaces() As Double
        QSR_ParkingSpaces = 0
        Dim var_ds, var_ss, topvar As Double
        var_ds = 0
        var_ss = 0
        topvar = 0
        ' Dedicated spaces plus a quarter of the SF fuel positions, per ten. For example, 20
        ' spaces and 8 positions give (20 + 2) / 10 = 2.2.
        var_ds = (CST_DED_PARK_CNT + (0.25 * (GAS_SF_C_FPOS_CNT + GAS_SF_NC_FPOS_CNT))) / 10
        ' Clamping to 0.2..45 keeps the power below bounded, at roughly 0.62 to 3.13.
        If var_ds < 0.2 Then var_ds = 0.2
        If var_ds > 45 Then var_ds = 45
        ' The 0.3 power flattens growth: 2.2 becomes about 1.27, so topvar is about 1.58.
        var_ss = var_ds ^ 0.3
        ' For store type 3 at location type 1, the factor is floored at 1, so a small lot cannot
        ' shrink QSR_Total1 below 1.25 times itself.
        If (CST_STORE_TYPE_LK = 3 And LOCTYP_LK = 1 And var_ss < 1) Then var_ss = 1
        topvar = 1.25 * var_ss
        Dim temp5 As Double = 0
        ' The overall multiplier on QSR_Total1 runs from about 0.77 to about 3.92.
        temp5 = QSR_Total1() * topvar
        QSR_ParkingSpaces = temp5
    End Function

    Function QSR_Seats_DrvUp() As Double
        Dim temp7 As Object = 0
        QSR_Seats_DrvUp = 0
        Dim ext As Object = 0
        ' Object variables make the additions late-bound. A drive-up adds 15 to the inside seats.
        ' With no drive-up and no seats the result is -15, while 10 seats and no drive-up stay 10.
        ext = QSR_INSIDE_SEAT_CNT
        temp7 = ext
        If QSR_DRV_UP_ANS = 1 Then temp7 = temp7 + 15
        If (QSR_DRV_UP_ANS <> 1 And QSR_INSIDE_SEAT_CNT = 0) Then temp7 = temp7 - 15
        QSR_Seats_DrvUp = temp7
    End Function

    Function QSR_FuelPos() As Double
        QSR_FuelPos = 0
        Dim topvar, temp11 As Double
        topvar = 0
        temp11 = 0

        ' Weights are 7 per C position and 5 per NC position, all times 1.2. For example, 2 C and
        ' 4 NC give 1.2 * (14 + 20) = 40.8.
        topvar = (1.2 * ((7.0 * (GAS_AT_C_FPOS_CNT + GAS_SF_C_FPOS_CNT + GAS_AM_C_FPOS_CNT)) + _
                        (5.0 * (GAS_AT_NC_FPOS_CNT + GAS_SF_NC_FPOS_CNT + GAS_AM_NC_FPOS_CNT))))

        ' Mechanical-only pumps keep 21.25% and electronic pumps without MPD keep 22.5%. Any MPD
        ' answer of 1 keeps the full value. An electronic answer of 1 fails the first test and
        ' reaches the second.
        If (MECHANICAL_PUMP_ANS = 1 And ELECTRONIC_PUMP_ANS = 0 And SNGL_HOSE_MPD_PUMP_ANS = 0 And MULTI_HOSE_MPD_PUMP_ANS = 0) Then
            temp11 = topvar * 0.2125
        ElseIf (ELECTRONIC_PUMP_ANS = 1 And SNGL_HOSE_MPD_PUMP_ANS = 0 And MULTI_HOSE_MPD_PUMP_ANS = 0) Then
            temp11 = topvar * 0.225
        Else
            temp11 = topvar
        End If

        ' Only sell-area codes of 3 and above earn fuel points, at 20%: 40.8 becomes 8.16, and
        ' lower codes give 0.
        If CST_SELL_AREA_LK >= 3 Then
            temp11 = 0.2 * temp11
        Else
            temp11 = 0
        End If

        Dim ret As Double
        ret = temp11
        QSR_FuelPos = ret
    End Function

    Function QSR_FacilityScore() As Double
        ' The parking term already contains QSR_Total1, so the cstore, appearance and lot items
        ' reach this score only through that multiplier.
        QSR_FacilityScore = QSR_ParkingSpaces() + QSR_FuelPos() + QSR_Accessibility() + QSR_Visibility() + QSR_Appearance() + _
                            QSR_Seats_DrvUp()
    End Function

    Function QSR_CredCards() As Double
        QSR_CredCards = 0
        Dim var_cc As Double = 0
        ' Any positive answer earns a flat 3.
        If BANK_CARD_ACCPT_ANS > 0 Then var_cc = 3
        QSR_CredCards = var_cc
    End Function

    Function QSR_Hours() As Double
        QSR_Hours = 0
        ' Hours are held as Short and capped at 24. Negative hours are not floored and fall into
        ' the first band as negative points.
        Dim varWKhrs As Short = MON_FRI_HRS
        Dim varSAhrs As Short = SAT_HRS
        Dim varSUhrs As Short = SUN_HRS
        If varWKhrs > 24 Then varWKhrs = 24
        If varSAhrs > 24 Then varSAhrs = 24
        If varSUhrs > 24 Then varSUhrs = 24

        Dim varWK, varSA, varSU As Double
        Dim vartemp As Double
        varWK = varWKhrs
        ' This piecewise rate is continuous at each breakpoint: 3h gives 18, 10h gives 46, 13h
        ' gives 70, 16h gives 89.5, 18h gives 98.5 and 24h gives 113.5. The bands cover every
        ' value, so exactly one assignment runs. The same ladder is repeated for Saturday and
        ' Sunday.
        If varWK <= 3 Then vartemp = varWK * 6
        If (varWK > 3 And varWK <= 10) Then vartemp = 18 + (varWK - 3) * 4
        If (varWK > 10 And varWK <= 13) Then vartemp = 46 + (varWK - 10) * 8
        If (varWK > 13 And varWK <= 16) Then vartemp = 70 + (varWK - 13) * 6.5
        If (varWK > 16 And varWK <= 18) Then vartemp = 89.5 + (varWK - 16) * 4.5
        If varWK > 18 Then vartemp = 98.5 + (varWK - 18) * 2.5
        varWK = vartemp

        varSA = varSAhrs
        If varSA <= 3 Then vartemp = varSA * 6
        If (varSA > 3 And varSA <= 10) Then vartemp = 18 + (varSA - 3) * 4
        If (varSA > 10 And varSA <= 13) Then vartemp = 46 + (varSA - 10) * 8
        If (varSA > 13 And varSA <= 16) Then vartemp = 70 + (varSA - 13) * 6.5
        If (varSA > 16 And varSA <= 18) Then vartemp = 89.5 + (varSA - 16) * 4.5
        If varSA > 18 Then vartemp = 98.5 + (varSA - 18) * 2.5
        varSA = vartemp

        varSU = varSUhrs
        If varSU <= 3 Then vartemp = varSU * 6
        If (varSU > 3 And varSU <= 10) Then vartemp = 18 + (varSU - 3) * 4
        If (varSU > 10 And varSU <= 13) Then vartemp = 46 + (varSU - 10) * 8
        If (varSU > 13 And varSU <= 16) Then vartemp = 70 + (varSU - 13) * 6.5
        If (varSU > 16 And varSU <= 18) Then vartemp = 89.5 + (varSU - 16) * 4.5
        If varSU > 18 Then vartemp = 98.5 + (varSU - 18) * 2.5
        varSU = vartemp

        ' The day weights 0.69, 0.16 and 0.15 sum to 1 before the 0.4 scale. Open 24 hours every
        ' day gives 113.5 * 0.4 = 45.4, plus the bonuses below, for 50.4.
        vartemp = (0.69 * varWK) + (0.16 * varSA) + (0.15 * varSU)
        vartemp = vartemp * 0.4
        ' Bonuses test the capped Short values, so a reported 30 hours also earns them.
        If varWKhrs = 24 Then vartemp = vartemp + 3
        If varSAhrs = 24 Then vartemp = vartemp + 1
        If varSUhrs = 24 Then vartemp = vartemp + 1

        Dim ret As Double = vartemp
        QSR_Hours = ret
    End Function

    Function QSR_NewsPts() As Double
        QSR_NewsPts = 0
        'If newspapers is true then NewsRacks = 5 Else NewsRacks = 0
        Dim NewsRacks As Double
        ' NewsRacks stays at its default 0 when the answer is 0 or negative.
        If CST_NEWS_IN_STORE_ANS > 0 Then NewsRacks = 5
        QSR_NewsPts = NewsRacks
    End Function

    Function QSR_HotCocoa() As Double
        QSR_HotCocoa = 0
        Dim hot_choc As Double
        ' Cappuccino alone gives 5, cocoa alone 4 and both 7. Any other combination, including
        ' values other than 0 and 1, gives 0.
        If CST_HOT_COCOA_ANS = 0 And CST_CAPPUCCINO_ANS = 1 Then
            hot_choc = 5
        ElseIf CST_HOT_COCOA_ANS = 1 And CST_CAPPUCCINO_ANS = 0 Then
            hot_choc = 4
        ElseIf CST_HOT_COCOA_ANS = 1 And CST_CAPPUCCINO_ANS = 1 Then
            hot_choc = 7
        Else
            hot_choc = 0
        End If
        QSR_HotCocoa = hot_choc
    End Function

    Function QSR_InsidePromo() As Double
        QSR_InsidePromo = 0
        Dim InsidePromo As Double
        ' Ratings 0 and 1 give nothing, then 2 points per step up to 8 at rating 5. Ratings
        ' outside 0–5 keep the default 0.
        If CST_INSIDE_PROMO_RATE = 0 Then InsidePromo = 0
        If CST_INSIDE_PROMO_RATE = 1 Then InsidePromo = 0
        If CST_INSIDE_PROMO_RATE = 2 Then InsidePromo = 2
        If CST_INSIDE_PROMO_RATE = 3 Then InsidePromo = 4
        If CST_INSIDE_PROMO_RATE = 4 Then InsidePromo = 6
        If CST_INSIDE_PROMO_RATE = 5 Then InsidePromo = 8
        QSR_InsidePromo = InsidePromo
    End Function

    Function QSR_IntAwareness() As Double
        QSR_IntAwareness = 0
        Dim varIntAwr As Double
        ' Awareness tops out at 4 points.
        If INTERSTATE_AWARE_RATE = 0 Then varIntAwr = 0
        If INTERSTATE_AWARE_RATE = 1 Then varIntAwr = 2
        If INTERSTATE_AWARE_RATE = 2 Then varIntAwr = 3
        If INTERSTATE_AWARE_RATE = 3 Then varIntAwr = 3
        If INTERSTATE_AWARE_RATE = 4 Then varIntAwr = 4
        If INTERSTATE_AWARE_RATE = 5 Then varIntAwr = 4
        QSR_IntAwareness = varIntAwr
    End Function

    Function QSR_IntConvenience() As Double
        QSR_IntConvenience = 0
        Dim varIntConv As Double
        ' Unlike awareness, convenience reaches 5 at rating 5.
        If INTERSTATE_CONV_RATE = 0 Then varIntConv = 0
        If INTERSTATE_CONV_RATE = 1 Then varIntConv = 2
        If INTERSTATE_CONV_RATE = 2 Then varIntConv = 3
        If INTERSTATE_CONV_RATE = 3 Then varIntConv = 3
        If INTERSTATE_CONV_RATE = 4 Then varIntConv = 4
        If INTERSTATE_CONV_RATE = 5 Then varIntConv = 5
        QSR_IntConvenience = varIntConv
    End Function

    Function QSR_FfoodPts() As Double
        QSR_FfoodPts = 0
        Dim topvar As Double = 0
        ' Only answers equal to exactly 1 count. With all eleven set, the total is 86.
        If QSR_PIZZA_ANS = 1 Then topvar = topvar + 9
        If QSR_HAMBURGER_ANS = 1 Then topvar = topvar + 12
        If QSR_MEXICAN_ANS = 1 Then topvar = topvar + 6
        If QSR_SANDWICH_ANS = 1 Then topvar = topvar + 10
        If QSR_CHICKEN_ANS = 1 Then topvar = topvar + 7
        If QSR_FISH_ANS = 1 Then topvar = topvar + 4
        If QSR_DONUTS_ANS = 1 Then topvar = topvar + 1
        If QSR_OTH_ANS = 1 Then topvar = topvar + 5
        If QSR_BREAKFAST_ANS = 1 Then topvar = topvar + 4
        If QSR_LUNCH_ANS = 1 Then topvar = topvar + 20
        If QSR_DINNER_ANS = 1 Then topvar = topvar + 8
        QSR_FfoodPts = topvar
    End Function

    Function QSR_Merch1() As Double
        QSR_Merch1 = 0
        Dim topvar As Double
        topvar = (QSR_CredCards() + QSR_Hours() + QSR_NewsPts() + QSR_CoffeeDisp() + _
                  QSR_HotCocoa() + QSR_InsidePromo() + QSR_IntAwareness() + _
                  QSR_IntConvenience() + QSR_FfoodPts())
        QSR_Merch1 = topvar
    End Function

    Function QSR_PaylocMult() As Double
        QSR_PaylocMult = 0
        ' Starts at 1: location code 1 gives 0.8, code 3 gives 0.7, and every other code leaves
        ' the merchandise points unscaled.
        Dim temp7 As Object = 1
        If (PAYLOC_LK = 1) Then temp7 = (temp7 * 0.8)
        If (PAYLOC_LK = 3) Then temp7 = (temp7 * 0.7)
        QSR_PaylocMult = temp7
    End Function

    Function QSR_FinalMerch() As Double
        ' For example, QSR_Merch1 of 50 at location code 3 gives 35.
        QSR_FinalMerch = QSR_Merch1() * QSR_PaylocMult()
    End Function

    Function Merch_Automat() As Double
        ' The factor changes only when AM positions are the only positions present. It is then 1.1
        ' with a positive HYPTYP_CODE and 0.9 with zero; a negative code leaves 1.0.
        Dim automat_fps As Object = GAS_AT_C_FPOS_CNT + GAS_AT_NC_FPOS_CNT
        Dim fs_fps As Object = GAS_SF_C_FPOS_CNT + GAS_SF_NC_FPOS_CNT
        Dim fm_fps As Object = GAS_AM_C_FPOS_CNT + GAS_AM_NC_FPOS_CNT
        Dim mkt_res As Object = 1.0
        If (automat_fps = 0 And fs_fps = 0 And fm_fps > 0) Then
            If (HYPTYP_CODE > 0) Then mkt_res = 1.1 'Hypermarket present
            If (HYPTYP_CODE = 0) Then mkt_res = 0.9 'No hypermarket present
        End If

        Merch_Automat = CDbl(mkt_res)
    End Function

    Function Merch_HyperMkt() As Double
        Dim mkt_res As Double = 1.0
        ' Codes 1 and 2 give 1.2, code 3 gives 1.4, and any other code gives 1.0.
        If (HYPTYP_CODE = 1) Then mkt_res = 1.2
        If (HYPTYP_CODE = 2) Then mkt_res = 1.2
        If (HYPTYP_CODE = 3) Then mkt_res = 1.4
        Merch_HyperMkt = mkt_res
    End Function

    Function QSR_Accessibility() As Double
        QSR_Accessibility = 0
        Dim varacc As Double
        ' Same ladder as inside appearance, except rating 1 costs 7. Ratings outside 1–5 give 0.
        If ACC_RATE = 1 Then varacc = -7
        If ACC_RATE = 2 Then varacc = 0
        If ACC_RATE = 3 Then varacc = 5
        If ACC_RATE = 4 Then varacc = 10
        If ACC_RATE = 5 Then varacc = 14
        QSR_Accessibility = varacc
    End Function

    Function fac_sellspace() As Double
        Dim ret As Double
        ' Codes 0–3 have fixed values. Every other code, including negatives, falls to the top
        ' value 6.25.
        If CST_SELL_AREA_LK = 0 Then
            ret = 0
        ElseIf CST_SELL_AREA_LK = 1 Then
            ret = 1.25
        ElseIf CST_SELL_AREA_LK = 2 Then
            ret = 3.75
        ElseIf CST_SELL_AREA_LK = 3 Then
            ret = 5
        Else
            ret = 6.25
        End If
        fac_sellspace = ret
    End Function

    Function fac_Deli() As Double
        Dim ret As Double
        ' Any nonzero answer earns 2.5, as in fac_Bakery.
        If (CST_DELI_ANS = 0) Then ret = 0 Else ret = 2.5
        fac_Deli = ret
    End Function

    Function fac_Bakery() As Double
        Dim ret As Double
        If (CST_BAKERY_ANS = 0) Then ret = 0 Else ret = 2.5
        fac_Bakery = ret
    End Function

    Public Function fac_cstPoints() As Double
        fac_cstPoints = fac_sellspace() + fac_spigots() + fac_insideApp() + fac_coolerDoors() + fac_Deli() + fac_Bakery() + _
               fac_Bread() + fac_chip() + fac_cake()
    End Function

    Public Function fac_15_store() As Double
        Dim ret As Double

        ' A code of 1 halves the points and 3 takes three quarters. Codes 2 and 4, and 0 when no
        ' positions exist, keep the full points.
        If Service_type() = 1 Then
            ret = fac_cstPoints() * 0.5
        ElseIf Service_type() = 3 Then
            ret = fac_cstPoints() * 0.75
        Else
            ret = fac_cstPoints()
        End If
        fac_15_store = ret
    End Function

    Public Function Service_type() As Double
        Dim ret As Double
        Dim truck_fps As Double
        Dim trailer_fps As Double
        Dim mpc_fps As Double

        truck_fps = GAS_AT_C_FPOS_CNT + GAS_AT_NC_FPOS_CNT
        trailer_fps = GAS_SF_C_FPOS_CNT + GAS_SF_NC_FPOS_CNT
        mpc_fps = GAS_AM_C_FPOS_CNT + GAS_AM_NC_FPOS_CNT

        ' The four conditions are mutually exclusive. With no positions of any kind, ret is never
        ' set and the code is 0.
        If truck_fps > 0 And trailer_fps = 0 Then ret = 1
        If truck_fps = 0 And trailer_fps > 0 Then ret = 2
        If truck_fps > 0 And trailer_fps > 0 Then ret = 3
        If truck_fps = 0 And trailer_fps = 0 And mpc_fps > 0 Then ret = 4

        Service_type = ret
    End Function

    Function fac_bypass_lanes() As Double
        Dim ret As Double
        ' Zero or one lane earns nothing, two to four earn 4 per lane beyond the first, and any
        ' other count, including negatives, earns 20.
        If BYPASS_LANE_CNT = 0 Then
            ret = 0
        ElseIf BYPASS_LANE_CNT = 1 Then
            ret = 0
        ElseIf BYPASS_LANE_CNT = 2 Then
            ret = 4
        ElseIf BYPASS_LANE_CNT = 3 Then
            ret = 8
        ElseIf BYPASS_LANE_CNT = 4 Then
            ret = 12
        Else
            ret = 20
        End If
        fac_bypass_lanes = ret
    End Function

    Function fac_insideApp() As Double
        Dim ret As Double

        ' Ratings 0 and 1 give 0. Ratings 4, 5 and any other value give 6.25.
        If CST_INSIDE_APP_RATE = 0 Then
            ret = 0
        ElseIf CST_INSIDE_APP_RATE = 1 Then
            ret = 0
        ElseIf CST_INSIDE_APP_RATE = 2 Then
            ret = 2.5
        ElseIf CST_INSIDE_APP_RATE = 3 Then
            ret = 5
        Else
            ret = 6.25
        End If
        fac_insideApp = ret
    End Function

    Function fac_Bread() As Double
        Dim ret As Double
        ' Code 0 gives 0, code 1 gives 1.25, and any other code gives 2.5.
        If CST_BREAD_RACK_LK = 0 Then
            ret = 0
        ElseIf CST_BREAD_RACK_LK = 1 Then
            ret = 1.25
        Else
            ret = 2.5
        End If
        fac_Bread = ret
    End Function

    Function fac_washBldg() As Double
        Dim ret As Double
        ' Only building type 2 earns points.
        If WSH_BLDG_TYPE_LK = 2 Then _
            ret = 2 _
        Else _
            ret = 0

        fac_washBldg = ret
    End Function

    Function fac_cake() As Double
        Dim ret As Double
        ' Any nonzero rack code earns 1.25.
        If CST_CAKE_RACK_LK = 0 Then ret = 0 Else ret = 1.25
        fac_cake = ret
    End Function

    Function fac_chip() As Double
        Dim ret As Object
        ' ret is an Object and is converted to Double on return.
        If CST_CHIP_RACK_LK = 0 Then ret = 0 Else ret = 1.25
        fac_chip = ret
    End Function

    Function fac_coolerDoors() As Double
        Dim ret As Double
        ' The 3.75 is a flat amount for having any cooler doors, not a per-door rate.
        If CST_COOL_DOOR_CNT = 0 Then ret = 0 Else ret = 3.75
        fac_coolerDoors = ret
    End Function

    Function fac_wash_bays() As Double
        Dim ret As Double
        ' Any nonzero bay count earns a flat 1.
        If WSH_BAY_CNT = 0 Then ret = 0 Else ret = 1
        fac_wash_bays = ret
    End Function

    Function fac_washInBay() As Double
        Dim ret As Double
        ' Only an answer of exactly 1 scores, as in fac_washWarehouse.
        If WSH_IN_BAY_ANS = 1 Then
            ret = 1
        Else
            ret = 0
        End If

        fac_washInBay = ret
    End Function

    Function fac_washWarehouse() As Double
        Dim ret As Double
        If WSH_WAREHOUSE_ANS = 1 Then
            ret = 1
        Else
            ret = 0
        End If

        fac_washWarehouse = ret
    End Function

End Module

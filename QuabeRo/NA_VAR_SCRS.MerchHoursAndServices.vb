' Turns stored survey answers, lookup codes, prices and opening hours (module-level values such as
' MON_FRI_HRS, the *_ANS flags and the *_LK codes) into point scores for merchandising, services,
' hours, car wash and convenience-store labor. Small functions each map one answer to a fixed
' score, and the numbered functions (Merch_14, Merch_17, Merch_27, Merch_29, Merch_32, Merch_41,
' Cst_MP_05) add or weight those results. Hours go through a capping and adjustment step and then
' a shared piecewise curve before weighting by day. None of the functions writes to the shared
' values, so each result is recomputed from current state on every call and call order does not
' matter.
Partial Public Module NA_VAR_SCRS

#Region "$$Marketing"
    ''' <summary>
    ''' Gives a penalty only when no OCT3 price is set for any of the AT, SF or AM columns, scaled
    ''' by that grade's market share: a share of 20 gives -50 * 20 * 0.01 = -10. If any of the three
    ''' prices is nonzero, nothing is assigned and the function returns 0.
    ''' </summary>
    Function Merch_Oct3_Sold() As Double
        If GAS_AT_OCT3_PRC_AMT = 0 And GAS_SF_OCT3_PRC_AMT = 0 And GAS_AM_OCT3_PRC_AMT = 0 Then
            Merch_Oct3_Sold = -50 * MKT_Gas_OCT3_Pct * 0.01
        End If

    End Function
    ''' <summary>
    ''' Adds up the no-product penalties for the three grades, so each term is zero or negative.
    ''' </summary>
    Function Merch_14_NoProdPenalty() As Double
        Merch_14_NoProdPenalty = Merch_Oct1_Sold() + Merch_Oct2_Sold() + _
        Merch_Oct3_Sold()
    End Function

    Function Merch_17_ExtraProd() As Double
        Merch_17_ExtraProd = Merch_Oct4_Offr_Ans() + Merch_Oct5_Offr_Ans()
    End Function

    Function Merch_Lottery() As Double
        ' Only an answer of exactly 1 earns points; any other value, including unset, scores 0.
        ' The yes/no service functions below follow the same rule.
        If LOTTO_TICKET_ANS = 1 Then
            Return 10
        Else : Return 0
        End If
    End Function
    Function Merch_Postal() As Double
        If POSTAL_SERV_ANS = 1 Then
            Return 3
        Else : Return 0
        End If
    End Function
    Function Merch_CheckCash() As Double
        If CHECK_CASH_ANS = 1 Then
            Merch_CheckCash = 4
        Else : Merch_CheckCash = 0
        End If

    End Function
    Function Merch_MoneyOrders() As Double
        If MONEY_ORDER_ANS = 1 Then
            Return 2
        Else : Return 0
        End If
    End Function
    Function QSR_BakeryPts() As Double
        If CST_BAKERY_ANS = 1 Then
            QSR_BakeryPts = 10
        Else : QSR_BakeryPts = 0
        End If

    End Function
    Function QSR_Cstore() As Double
        ' Maps selling-area codes 1 to 7 onto a rising scale from -5 to 35. Code 0 scores 7 only
        ' when P3_OFFR_ANS is 1, and any other combination scores 0.
        If CST_SELL_AREA_LK = 1 Then
            Return -5
        ElseIf CST_SELL_AREA_LK = 2 Then
            Return 3
        ElseIf CST_SELL_AREA_LK = 3 Then
            Return 12
        ElseIf CST_SELL_AREA_LK = 4 Then
            Return 18
        ElseIf CST_SELL_AREA_LK = 5 Then
            Return 24
        ElseIf CST_SELL_AREA_LK = 6 Then
            Return 30
        ElseIf CST_SELL_AREA_LK = 7 Then
            Return 35
        ElseIf CST_SELL_AREA_LK = 0 And P3_OFFR_ANS = 1 Then
            Return 7
        Else : Return 0
        End If

    End Function
    Function QSR_DeliPts() As Double
        If CST_DELI_ANS = 1 Then
            Return 10
        Else : Return 0
        End If

    End Function
    Function QSR_CoffeeDisp() As Double
        ' Coffee dispenser codes 1 to 4 give 5, 9, 14 or 17 points; any other code gives 0.
        If CST_COFFEE_DISP_LK = 1 Then
            QSR_CoffeeDisp = 5
        ElseIf CST_COFFEE_DISP_LK = 2 Then
            QSR_CoffeeDisp = 9
        ElseIf CST_COFFEE_DISP_LK = 3 Then
            QSR_CoffeeDisp = 14
        ElseIf CST_COFFEE_DISP_LK = 4 Then
            QSR_CoffeeDisp = 17
        Else : QSR_CoffeeDisp = 0
        End If

    End Function
    Function Merch_ATM() As Double
        If ATM_ANS = 1 Then
            Return 6
        Else : Return 0
        End If

    End Function
    Function Merch_CompanyCard() As Double
        If COMP_CARD_ACCPT_ANS = 1 Then
            Merch_CompanyCard = 10
        Else : Merch_CompanyCard = 0
        End If

    End Function
    Function Merch_BankCard() As Double
        If BANK_CARD_ACCPT_ANS = 1 Then
            Merch_BankCard = 8
        Else : Merch_BankCard = 0
        End If


    End Function
    Function Merch_OtherCards() As Double
        If OTH_OIL_CARD_ACCPT_ANS = 1 Then
            Merch_OtherCards = 3
        Else : Merch_OtherCards = 0
        End If
    End Function
    Function Merch_27_CreditCardPoints() As Double
        ' Sums the three card-acceptance scores, so the total ranges from 0 to 21 (10 + 8 + 3).
        Merch_27_CreditCardPoints = Merch_CompanyCard() + Merch_BankCard() + Merch_OtherCards()
    End Function
    ''' <summary>
    ''' Scores weekday hours on a piecewise-linear curve whose bands meet without jumps: 3 h = 18,
    ''' 10 h = 46, 13 h = 70, 16 h = 89.5, 18 h = 98.5, and 24 h = 113.5. For example, 12 hours
    ''' falls in the 10–13 band and scores 46 + 2 * 8 = 62. The bands do not overlap, so only one
    ''' assignment takes effect.
    ''' </summary>
    Function Merch_MonFriHrsPts() As Double

        If Merch_MonFriHrs() <= 3 Then
            Merch_MonFriHrsPts = (Merch_MonFriHrs() * 6)
        End If

        If 3 < Merch_MonFriHrs() And Merch_MonFriHrs() <= 10 Then
            Merch_MonFriHrsPts = (18 + (Merch_MonFriHrs() - 3) * 4)
        End If

        If 10 < Merch_MonFriHrs() And Merch_MonFriHrs() <= 13 Then
            Merch_MonFriHrsPts = (46 + (Merch_MonFriHrs() - 10) * 8)
        End If
        If 13 < Merch_MonFriHrs() And Merch_MonFriHrs() <= 16 Then
            Merch_MonFriHrsPts = (70 + (Merch_MonFriHrs() - 13) * 6.5)
        End If

        If 16 < Merch_MonFriHrs() And Merch_MonFriHrs() <= 18 Then
            Merch_MonFriHrsPts = (89.5 + (Merch_MonFriHrs() - 16) * 4.5)
        End If
        If 18 < Merch_MonFriHrs() Then
            Merch_MonFriHrsPts = (98.5 + (Merch_MonFriHrs() - 18) * 2.5)
        End If

    End Function
    ''' <summary>
    ''' Uses the same curve as the weekday score, applied to the adjusted Saturday hours.
    ''' </summary>
    Function Merch_SatHrsPts() As Double


        If Merch_SatHrs() <= 3 Then
            Merch_SatHrsPts = (Merch_SatHrs() * 6)
        End If

        If 3 < Merch_SatHrs() And Merch_SatHrs() <= 10 Then
            Merch_SatHrsPts = (18 + (Merch_SatHrs() - 3) * 4)
        End If

        If 10 < Merch_SatHrs() And Merch_SatHrs() <= 13 Then
            Merch_SatHrsPts = (46 + (Merch_SatHrs() - 10) * 8)
        End If
        If 13 < Merch_SatHrs() And Merch_SatHrs() <= 16 Then
            Merch_SatHrsPts = (70 + (Merch_SatHrs() - 13) * 6.5)
        End If

        If 16 < Merch_SatHrs() And Merch_SatHrs() <= 18 Then
            Merch_SatHrsPts = (89.5 + (Merch_SatHrs() - 16) * 4.5)
        End If
        If 18 < Merch_SatHrs() Then
            Merch_SatHrsPts = (98.5 + (Merch_SatHrs() - 18) * 2.5)
        End If

    End Function
    ''' <summary>
    ''' Uses the same curve as the weekday score, applied to the adjusted Sunday hours.
    ''' </summary>
    Function Merch_SunHrsPts() As Double


        If Merch_SunHrs() <= 3 Then
            Merch_SunHrsPts = (Merch_SunHrs() * 6)
        End If

        If 3 < Merch_SunHrs() And Merch_SunHrs() <= 10 Then
            Merch_SunHrsPts = (18 + (Merch_SunHrs() - 3) * 4)
        End If

        If 10 < Merch_SunHrs() And Merch_SunHrs() <= 13 Then
            Merch_SunHrsPts = (46 + (Merch_SunHrs() - 10) * 8)
        End If
        If 13 < Merch_SunHrs() And Merch_SunHrs() <= 16 Then
            Merch_SunHrsPts = (70 + (Merch_SunHrs() - 13) * 6.5)
        End If

        If 16 < Merch_SunHrs() And Merch_SunHrs() <= 18 Then
            Merch_SunHrsPts = (89.5 + (Merch_SunHrs() - 16) * 4.5)
        End If
        If 18 < Merch_SunHrs() And Merch_SunHrs() Then
            Merch_SunHrsPts = (98.5 + (Merch_SunHrs() - 18) * 2.5)
        End If

    End Function
    Function Merch_HrsBySrvcType() As Double
        ' The day weights 0.625, 0.2 and 0.175 add up to 1, so a full 24-hour week scores 0.7 *
        ' 113.5 = 79.45. That is the same fixed value service type 4 gets whatever its hours.
        If Service_type() <> 4 Then
            Merch_HrsBySrvcType = 0.7 * _
            (.625 * Merch_MonFriHrsPts + .2 * Merch_SatHrsPts + .175 * Merch_SunHrsPts)
        Else : Merch_HrsBySrvcType = 79.45
        End If

    End Function
    ''' <summary>
    ''' Gets effective weekday hours. Stored hours are capped at 24. If the AT and SF grades have no
    ''' positions but AM has some, the hours are forced to 24. When AM_AFT_HRS_ANS is 1, half of the
    ''' remaining closed hours are added, so 16 hours becomes 16 + (24 - 16) * 0.5 = 20.
    ''' </summary>
    Function Merch_MonFriHrs() As Double
        Dim x, TtlHrs, y, z As Double
        TtlHrs = MON_FRI_HRS
        If TtlHrs > 24 Then TtlHrs = 24
        x = GAS_AT_C_FPOS_CNT + GAS_AT_NC_FPOS_CNT
        y = GAS_SF_C_FPOS_CNT + GAS_SF_NC_FPOS_CNT
        z = GAS_AM_C_FPOS_CNT + GAS_AM_NC_FPOS_CNT
        ' The position counts are summed per column, and only the AM column having positions
        ' triggers round-the-clock hours.
        If x = 0 And y = 0 And z > 0 Then TtlHrs = 24
        If AM_AFT_HRS_ANS = 1 Then
            TtlHrs = TtlHrs + ((24 - TtlHrs) * 0.5)
        End If
        Return TtlHrs
    End Function
    ''' <summary>
    ''' Follows the same capping and adjustment steps as the weekday hours, starting from SAT_HRS.
    ''' </summary>
    Function Merch_SatHrs() As Double
        Dim x, TtlHrs, y, z As Double
        TtlHrs = SAT_HRS
        If TtlHrs > 24 Then TtlHrs = 24
        x = GAS_AT_C_FPOS_CNT + GAS_AT_NC_FPOS_CNT
        y = GAS_SF_C_FPOS_CNT + GAS_SF_NC_FPOS_CNT
        z = GAS_AM_C_FPOS_CNT + GAS_AM_NC_FPOS_CNT
        If x = 0 And y = 0 And z > 0 Then TtlHrs = 24
        If AM_AFT_HRS_ANS = 1 Then
            TtlHrs = TtlHrs + ((24 - TtlHrs) * 0.5)
        End If
        Return TtlHrs
    End Function
    ''' <summary>
    ''' Follows the same steps starting from SUN_HRS. The variable names are swapped relative to the
    ''' other two functions, but the test still requires AT and SF to have no positions and AM to
    ''' have some.
    ''' </summary>
    Function Merch_SunHrs() As Double
        Dim x, TtlHrs, y, z As Double
        TtlHrs = SUN_HRS
        If TtlHrs > 24 Then TtlHrs = 24
        x = GAS_AT_C_FPOS_CNT + GAS_AT_NC_FPOS_CNT
        z = GAS_SF_C_FPOS_CNT + GAS_SF_NC_FPOS_CNT
        y = GAS_AM_C_FPOS_CNT + GAS_AM_NC_FPOS_CNT
        If x = 0 And z = 0 And y > 0 Then TtlHrs = 24
        If AM_AFT_HRS_ANS = 1 Then
            TtlHrs = TtlHrs + ((24 - TtlHrs) * 0.5)
        End If

        Return TtlHrs
    End Function
    Function Merch_29_Hours() As Double
        ' The 10-point bonus needs all three adjusted day totals to equal 24 exactly. That can
        ' come from stored hours of 24 or more, or from the AM-only position rule.
        If Merch_MonFriHrs() = 24 And Merch_SatHrs() = 24 And Merch_SunHrs() = 24 Then

            Merch_29_Hours = Merch_HrsBySrvcType() + 10

        Else : Merch_29_Hours = Merch_HrsBySrvcType()
        End If
    End Function
    Function Merch_WashWithFillPts() As Double
        ' Scores the with-fill wash price by its fractional discount from the market base, scaled
        ' to 4 points. A base of 5 and a price of 4 gives 4 * 0.2 = 0.8. A zero or negative base
        ' or price scores 0, which also avoids dividing by zero.
        If MKT_Wash_Base_Price_With_Fill > 0 And WSH_WF_PRC_AMT > 0 Then
            Merch_WashWithFillPts = 4 * ((MKT_Wash_Base_Price_With_Fill - WSH_WF_PRC_AMT) / MKT_Wash_Base_Price_With_Fill)
        Else : Merch_WashWithFillPts = 0
        End If
        ' Keeps the result within ±4, so pricing far above the base (for example 15 against 5,
        ' which is raw -8) bottoms out at -4.
        If Merch_WashWithFillPts > 4 Then Merch_WashWithFillPts = 4
        If Merch_WashWithFillPts < -4 Then Merch_WashWithFillPts = -4
    End Function
    Function Merch_Wash_WOutFillPts() As Double
        ' Works like the with-fill score, scaled to 3 points and clamped to ±3.
        If MKT_Wash_Base_Price_Without_Fill > 0 And WSH_WOF_PRC_AMT > 0 Then
            Merch_Wash_WOutFillPts = 3 * ((MKT_Wash_Base_Price_Without_Fill - WSH_WOF_PRC_AMT) / MKT_Wash_Base_Price_Without_Fill)
        Else : Merch_Wash_WOutFillPts = 0
        End If
        If Merch_Wash_WOutFillPts > 3 Then Merch_Wash_WOutFillPts = 3
        If Merch_Wash_WOutFillPts < -3 Then Merch_Wash_WOutFillPts = -3
    End Function
    Function Merch_32_Wash() As Double
        Merch_32_Wash = Merch_WashWithFillPts() + Merch_Wash_WOutFillPts()
    End Function
    Function Merch_Cst_CigPrice() As Double
        ' Rating codes 1–2 give 1 point, codes 3–4 give 2 and code 5 gives 3; anything else gives
        ' 0.
        If CST_CIG_PRICE_MP_RATE = 1 Then
            Merch_Cst_CigPrice = 1
        ElseIf CST_CIG_PRICE_MP_RATE = 2 Then
            Merch_Cst_CigPrice = 1
        ElseIf CST_CIG_PRICE_MP_RATE = 3 Then
            Merch_Cst_CigPrice = 2
        ElseIf CST_CIG_PRICE_MP_RATE = 4 Then
            Merch_Cst_CigPrice = 2
        ElseIf CST_CIG_PRICE_MP_RATE = 5 Then
            Merch_Cst_CigPrice = 3
        Else : Merch_Cst_CigPrice = 0
        End If

    End Function
    Function Merch_cst_coffee() As Double
        ' Reuses the coffee dispenser code on a smaller 0–2 scale for the store product total.
        If CST_COFFEE_DISP_LK = 1 Then
            Merch_cst_coffee = 1
        ElseIf CST_COFFEE_DISP_LK = 2 Then
            Merch_cst_coffee = 1
        ElseIf CST_COFFEE_DISP_LK = 3 Then
            Merch_cst_coffee = 2
        ElseIf CST_COFFEE_DISP_LK = 4 Then
            Merch_cst_coffee = 2
        Else : Merch_cst_coffee = 0
        End If


    End Function
    Function Merch_cst_InsidePromo() As Double
        ' Rating code 1 scores the same 0 as an unknown code; codes 2–3 give 1 and codes 4–5 give
        ' 2.
        If CST_INSIDE_PROMO_RATE = 1 Then
            Merch_cst_InsidePromo = 0
        ElseIf CST_INSIDE_PROMO_RATE = 2 Then
            Merch_cst_InsidePromo = 1
        ElseIf CST_INSIDE_PROMO_RATE = 3 Then
            Merch_cst_InsidePromo = 1
        ElseIf CST_INSIDE_PROMO_RATE = 4 Then
            Merch_cst_InsidePromo = 2
        ElseIf CST_INSIDE_PROMO_RATE = 5 Then
            Merch_cst_InsidePromo = 2
        Else : Merch_cst_InsidePromo = 0
        End If


    End Function
    Function Merch_PayLoc() As Double
        ' Returns a multiplier rather than points: 1, 0.96 or 0.8 for codes 1 to 3. Any other code
        ' assigns nothing, so the result is 0.
        If PAYLOC_LK = 1 Then
            Merch_PayLoc = 1
        ElseIf PAYLOC_LK = 2 Then
            Merch_PayLoc = (0.96)
        ElseIf PAYLOC_LK = 3 Then
            Merch_PayLoc = (0.8)
        End If

    End Function
    Function Merch_cst_Cappuccino() As Double
        If CST_CAPPUCCINO_ANS = 1 Then
            Merch_cst_Cappuccino = 1
        Else : Merch_cst_Cappuccino = 0
        End If


    End Function
    ''' <summary>
    ''' Adds the market share of each of the three grades that either passes the P1_OFFR_ANS = 0
    ''' test or has an AT price above zero. The offer test uses P1_OFFR_ANS for all three grades, so
    ''' when it is 0 the result is the sum of all three shares.
    ''' </summary>
    Function Ropatd_ATGradesOffr() As Double
        '- when answers are 1 (not selected) or student is closing station - the calcu should exclude the column.
        '- when answer is 0 (selected) - then the calcu should include base price + cents offered
        '- in case 0 (sold) but answer either 2 or 3 - student probably was trying to end their promotion and we want to know the "base price + cents offered"

        Ropatd_ATGradesOffr = 0
        If P1_OFFR_ANS = 0 Then
            Ropatd_ATGradesOffr = Ropatd_ATGradesOffr + MKT_Gas_OCT1_Pct
        ElseIf GAS_AT_OCT1_PRC_AMT > 0 Then
            Ropatd_ATGradesOffr = Ropatd_ATGradesOffr + MKT_Gas_OCT1_Pct
        End If

        If P1_OFFR_ANS = 0 Then
            Ropatd_ATGradesOffr = Ropatd_ATGradesOffr + MKT_Gas_OCT2_Pct
        ElseIf GAS_AT_OCT2_PRC_AMT > 0 Then
            Ropatd_ATGradesOffr = Ropatd_ATGradesOffr + MKT_Gas_OCT2_Pct
        End If

        If P1_OFFR_ANS = 0 Then
            Ropatd_ATGradesOffr = Ropatd_ATGradesOffr + MKT_Gas_OCT3_Pct
        ElseIf GAS_AT_OCT3_PRC_AMT > 0 Then
            Ropatd_ATGradesOffr = Ropatd_ATGradesOffr + MKT_Gas_OCT3_Pct
        End If

    End Function
    Function Merch_cst_HotCocoa() As Double
        If CST_HOT_COCOA_ANS = 1 Then
            Merch_cst_HotCocoa = 1
        Else : Merch_cst_HotCocoa = 0
        End If


    End Function
    Function Merch_cst_SSCigs() As Double
        If CST_CIG_SELF_SERV_ANS = 1 Then
            Merch_cst_SSCigs = 1
        Else : Merch_cst_SSCigs = 0
        End If


    End Function
    Function Merch_cst_NewsOffer() As Double
        If CST_NEWS_IN_STORE_ANS = 1 Then
            Merch_cst_NewsOffer = 1
        Else : Merch_cst_NewsOffer = 0
        End If


    End Function
    Function Merch_Cst_ColdBeer() As Double
        If CST_COLD_BEER_ANS = 1 Then
            Merch_Cst_ColdBeer = 3
        Else : Merch_Cst_ColdBeer = 0
        End If

    End Function
    Function Merch_41_CstProdPts() As Double
        ' Adds eight store product scores. Given the individual scales shown, the total can reach
        ' 3 + 2 + 2 + 1 + 1 + 1 + 1 + 3 = 14.
        Merch_41_CstProdPts = Merch_Cst_CigPrice() + Merch_cst_coffee() + _
         Merch_cst_InsidePromo() + Merch_cst_Cappuccino() + Merch_cst_HotCocoa() + _
         Merch_cst_SSCigs() + Merch_cst_NewsOffer() + Merch_Cst_ColdBeer()


    End Function
    Function Merch_43_IntConvRate() As Double
        ' Rating code 1 gives 2, codes 2–3 give 3, code 4 gives 4 and code 5 gives 5; any other
        ' code scores 0.
        If INTERSTATE_CONV_RATE = 1 Then
            Merch_43_IntConvRate = 2
        ElseIf INTERSTATE_CONV_RATE = 2 Then
            Merch_43_IntConvRate = 3
        ElseIf INTERSTATE_CONV_RATE = 3 Then
            Merch_43_IntConvRate = 3
        ElseIf INTERSTATE_CONV_RATE = 4 Then
            Merch_43_IntConvRate = 4
        ElseIf INTERSTATE_CONV_RATE = 5 Then
            Merch_43_IntConvRate = 5
        Else : Merch_43_IntConvRate = 0
        End If


    End Function

#End Region

#Region "Labor Calculations"
    Function Cst_MP_MonFriHrsPts() As Double
        ' Holds the hours in a Short, so any fractional part is rounded to a whole hour before the
        ' 24-hour cap and the same piecewise curve are applied. Unlike the merchandising hours,
        ' there is no position or after-hours adjustment here.
        Dim TtlHrs As Short = MON_FRI_HRS
        If TtlHrs > 24 Then TtlHrs = 24
        If TtlHrs <= 3 Then
            Cst_MP_MonFriHrsPts = (TtlHrs * 6)
        End If

        If 3 < TtlHrs And TtlHrs <= 10 Then
            Cst_MP_MonFriHrsPts = (18 + (TtlHrs - 3) * 4)
        End If

        If 10 < TtlHrs And TtlHrs <= 13 Then
            Cst_MP_MonFriHrsPts = (46 + (TtlHrs - 10) * 8)
        End If
        If 13 < TtlHrs And TtlHrs <= 16 Then
            Cst_MP_MonFriHrsPts = (70 + (TtlHrs - 13) * 6.5)
        End If

        If 16 < TtlHrs And TtlHrs <= 18 Then
            Cst_MP_MonFriHrsPts = (89.5 + (TtlHrs - 16) * 4.5)
        End If
        If 18 < TtlHrs Then
            Cst_MP_MonFriHrsPts = (98.5 + (TtlHrs - 18) * 2.5)
        End If


    End Function
    Function Cst_MP_SatHrsPts() As Double
        ' Rounds Saturday hours to a Short, caps them at 24 and applies the shared curve.
        Dim TtlHrs As Short = SAT_HRS
        If TtlHrs > 24 Then TtlHrs = 24
        If TtlHrs <= 3 Then
            Cst_MP_SatHrsPts = (TtlHrs * 6)
        End If

        If 3 < TtlHrs And TtlHrs <= 10 Then
            Cst_MP_SatHrsPts = (18 + (TtlHrs - 3) * 4)
        End If

        If 10 < TtlHrs And TtlHrs <= 13 Then
            Cst_MP_SatHrsPts = (46 + (TtlHrs - 10) * 8)
        End If
        If 13 < TtlHrs And TtlHrs <= 16 Then
            Cst_MP_SatHrsPts = (70 + (TtlHrs - 13) * 6.5)
        End If

        If 16 < TtlHrs And TtlHrs <= 18 Then
            Cst_MP_SatHrsPts = (89.5 + (TtlHrs - 16) * 4.5)
        End If
        If 18 < TtlHrs Then
            Cst_MP_SatHrsPts = (98.5 + (TtlHrs - 18) * 2.5)
        End If


    End Function
    Function Cst_MP_SunHrsPts() As Double
        ' Rounds Sunday hours to a Short, caps them at 24 and applies the shared curve.
        Dim TtlHrs As Short = SUN_HRS
        If TtlHrs > 24 Then TtlHrs = 24

        If TtlHrs <= 3 Then
            Cst_MP_SunHrsPts = (TtlHrs * 6)
        End If

        If 3 < TtlHrs And TtlHrs <= 10 Then
            Cst_MP_SunHrsPts = (18 + (TtlHrs - 3) * 4)
        End If

        If 10 < TtlHrs And TtlHrs <= 13 Then
            Cst_MP_SunHrsPts = (46 + (TtlHrs - 10) * 8)
        End If
        If 13 < TtlHrs And TtlHrs <= 16 Then
            Cst_MP_SunHrsPts = (70 + (TtlHrs - 13) * 6.5)
        End If

        If 16 < TtlHrs And TtlHrs <= 18 Then
            Cst_MP_SunHrsPts = (89.5 + (TtlHrs - 16) * 4.5)
        End If

        If 18 < TtlHrs And TtlHrs Then
            Cst_MP_SunHrsPts = (98.5 + (TtlHrs - 18) * 2.5)
        End If

    End Function
    Function Cst_MP_01_HrsCalc() As Double
        ' Weights the days 0.69, 0.16 and 0.15 (which add up to 1), then scales by 0.4. A full
        ' 24-hour week gives 0.4 * 113.5 = 45.4.
        Cst_MP_01_HrsCalc = 0.4 * (.69 * Cst_MP_MonFriHrsPts() + .16 * Cst_MP_SatHrsPts() + _
    .15 * Cst_MP_SunHrsPts)

    End Function
    Function Cst_MP_02_MonFriAdjust() As Double
        ' Compares the raw stored hours, not the capped value, so only exactly 24 earns the bonus;
        ' a stored 25 is capped in the curve but gets no adjustment.
        If MON_FRI_HRS = 24 Then
            Cst_MP_02_MonFriAdjust = 3
        Else : Cst_MP_02_MonFriAdjust = 0
        End If

    End Function
    Function Cst_MP_03_SatAdjust() As Double
        If SAT_HRS = 24 Then
            Cst_MP_03_SatAdjust = 1
        Else : Cst_MP_03_SatAdjust = 0
        End If

    End Function
    Function Cst_MP_04_SunAdjust() As Double
        If SUN_HRS = 24 Then
            Cst_MP_04_SunAdjust = 1
        Else : Cst_MP_04_SunAdjust = 0
        End If

    End Function

    Function Cst_MP_05_HrsPts() As Double
        ' With every day stored as 24 hours, the total is 45.4 + 3 + 1 + 1 = 50.4.
        Cst_MP_05_HrsPts = Cst_MP_01_HrsCalc() + Cst_MP_02_MonFriAdjust() + Cst_MP_03_SatAdjust() + _
        Cst_MP_04_SunAdjust()

    End Function
    Function Cst_MP_06_Lottery() As Double
        Dim tmp As Double
        If LOTTO_TICKET_ANS = 1 Then
            tmp = 10
        Else : tmp = 0
        End If
        Cst_MP_06_Lottery = tmp
    End Function
    Function Cst_MP_07_Postal() As Double
        ' The Object holds a boxed number, and CDbl turns it into the Double result. The postal
        ' score here is 4, while Merch_Postal gives 3 for the same answer.
        Dim tmp As Object
        If POSTAL_SERV_ANS = 1 Then
            tmp = 4
        Else : tmp = 0
        End If
        Cst_MP_07_Postal = CDbl(tmp)

    End Function


#End Region


End Module

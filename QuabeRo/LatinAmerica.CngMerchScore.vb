' Computes a merchandising score for a CNG station as a running sum of points. All inputs are
' module-level Object fields that hold store attributes and market averages. CNG_MerchScore adds
' its components in a fixed order: price and service ratios, weighted opening-hour curves, store
' goods, quick-service food, car wash, bank card, oil change and extra services. It then
' multiplies the whole total by payment factors. Because every field is Object, each comparison
' and arithmetic step is resolved at run time, and the fields must already hold values when the
' function is called.
Imports QuabeRo.Nulls

Partial Public Module LatinAmerica
    ''' <summary>
    ''' Store flags, hours and codes that the score reads; most flags count only when they equal
    ''' exactly 1.
    ''' </summary>
    Dim PMT_EXACT_CHG_AFT_HRS, PMT_CRED_CARD_ACCEPTOR, CST_HOT_DRINKS, CST_WINE_LIQUOR, QSR_CHAIN1, QSR_BREAKFAST_SERVED, QSR_LUNCH_SERVED, QSR_DINNER_SERVED, SERV_LUNCH_BAR, SERV_ATM, SERV_CHECK_CASHING, QSR_EMPANADAS, QSR_SALES, WSH_VOL, OIL_CHANGE_VOL, SERV_RESTAURANT, SERV_KIOSK, SERV_TIRE_REPAIR, QSR_SANDWICH, SERV_TBA, CREDIT_CARD_BANK, PMT_POST_PAY, PMT_PRE_PAY, INTERSTATE_CONVENIENCE_RATING, HOURS_OPEN_MON_FRI, HOURS_OPEN_SAT, HOURS_OPEN_SUN, MKT_CNTRY_CODE As Object
    Dim MKT_CST_SALES_AVG, QSR_DONUTS, QSR_OTHER, CST_STORE_TYPE, CST_GONDOLAS_SIZE, CNG_PRICE, CNG_PRICE_POST, QSR_CHICKEN As Object
    Dim QSR_CHAIN2, HOURS_ATTD_NOT_OFRD, QSR_PIZZA, QSR_HAMBURGER, PAYMENT_LOCATION As Object
    ''' <summary>
    ''' Market averages and CNG ratios, used as divisors or multipliers for the store's own figures.
    ''' </summary>
    Dim MKT_OIL_CHANGE_AVG, MKT_PRODUCT_RATIO_CNG, MKT_QSR_SALES_AVG, MKT_SERVICE_RATIO_CNG, MKT_WASH_PRICE_AVG, MKT_WSH_VOL_AVG As Object

    ''' <summary>
    ''' Returns the boxed score; all additive parts come first so the payment multipliers at the end
    ''' scale every one of them.
    ''' </summary>
    Private Function CNG_MerchScore() As Object
        'calculate SC following POS logic
        Dim te_1hr_5k, TE_MktAvg As Object
        Dim CNG_Ser_CM_3, CNG_Prod_CM_3 As Object
        Dim CNG_SChours_5k, CNG_Wash_CM_3 As Object
        Dim CNG_OC_CM_3, MerchScore As Object
        'market average StoreOboard
        Dim MerchScore_fromstorevariable As Double = 0
        'put this on the bckground for intrnational stores


        'Landmarketavg
        TE_MktAvg = MKT_CST_SALES_AVG
        'QSR Landmarketavg
        te_1hr_5k = MKT_QSR_SALES_AVG
        ' Local copies of the market values; CNG_Prod_hrs is the product ratio and CNG_Ser_hrs the
        ' service ratio used below.
        Dim MKT_OIL_CHANGE = MKT_OIL_CHANGE_AVG
        Dim MKT_WSH_VOL = MKT_WSH_VOL_AVG
        Dim CNG_Wash_5k = MKT_WASH_PRICE_AVG
        Dim CNG_Ser_hrs = MKT_SERVICE_RATIO_CNG
        Dim CNG_Prod_hrs = MKT_PRODUCT_RATIO_CNG

        ' Accumulator for every component; it starts as a boxed Integer and widens at run time
        ' when a Double is added.
        Dim MerchScoreJ8 As Object = 0

        'Determining  MerchScors
        'Convenience Product Sales per 5,000 sf

        CNG_Prod_CM_3 = 0

        ' A zero CNG_PRICE costs points in proportion to the product ratio, e.g. a ratio of 50
        ' adds 50 * -0.2 = -10.
        If CNG_PRICE = 0 Then
            CNG_Prod_CM_3 = CNG_Prod_CM_3 + (CNG_Prod_hrs * -0.2)
        End If

        MerchScoreJ8 = MerchScoreJ8 + CNG_Prod_CM_3

        'Determining service score given our weekly ratio__________________        

        CNG_Ser_CM_3 = CNG_Prod_hrs * CNG_Ser_hrs / 100

        CNG_SChours_5k = 0
        ' With posted prices the product of both ratios earns points, e.g. ratios 50 and 80 give
        ' 50*80/100 = 40, then 40/100*5 = 2.
        If CNG_PRICE_POST = 1 Then
            CNG_SChours_5k = CNG_SChours_5k + CNG_Ser_CM_3 / 100 * 5
        End If

        MerchScoreJ8 = MerchScoreJ8 + CNG_SChours_5k


        Dim CNG_Ser_CM_1 As Object
        CNG_Ser_CM_1 = 0
        'weekday
        Dim W_SevHours As Object
        ' Service hours are the opening hours less a share of the attended-not-offered hours, e.g.
        ' 4 such hours at a service ratio of 50 remove 4*50*0.01 = 2.
        W_SevHours = HOURS_OPEN_MON_FRI - (HOURS_ATTD_NOT_OFRD * CNG_Ser_hrs * 0.01)

        ' Piecewise curve that joins at its breakpoints (3→18, 10→46, 13→70, 16→89.5, 18→98.5),
        ' with the slope easing after 13 hours; e.g. 12 hours gives 46 + 2*8 = 62.
        If W_SevHours <= 3 Then
            CNG_Ser_CM_1 = W_SevHours * 6
        ElseIf W_SevHours > 3 And W_SevHours <= 10 Then
            CNG_Ser_CM_1 = 18 + (W_SevHours - 3) * 4
        ElseIf W_SevHours > 10 And W_SevHours <= 13 Then
            CNG_Ser_CM_1 = 46 + (W_SevHours - 10) * 8
        ElseIf W_SevHours > 13 And W_SevHours <= 16 Then
            CNG_Ser_CM_1 = 70 + (W_SevHours - 13) * 6.5
        ElseIf W_SevHours > 16 And W_SevHours <= 18 Then
            CNG_Ser_CM_1 = 89.5 + (W_SevHours - 16) * 4.5
        Else
            CNG_Ser_CM_1 = 98.5 + (W_SevHours - 18) * 2.5
        End If

        Dim CNG_Ser_CM_1S As Object
        CNG_Ser_CM_1S = 0
        'Sat
        Dim Sat_SevHours As Object
        ' Saturday uses the same curve as weekdays, so a change to one curve should be made to all
        ' three.
        Sat_SevHours = HOURS_OPEN_SAT - (HOURS_ATTD_NOT_OFRD * CNG_Ser_hrs * 0.01)

        If Sat_SevHours <= 3 Then
            CNG_Ser_CM_1S = Sat_SevHours * 6
        ElseIf Sat_SevHours > 3 And Sat_SevHours <= 10 Then
            CNG_Ser_CM_1S = 18 + (Sat_SevHours - 3) * 4
        ElseIf Sat_SevHours > 10 And Sat_SevHours <= 13 Then
            CNG_Ser_CM_1S = 46 + (Sat_SevHours - 10) * 8
        ElseIf Sat_SevHours > 13 And Sat_SevHours <= 16 Then
            CNG_Ser_CM_1S = 70 + (Sat_SevHours - 13) * 6.5
        ElseIf Sat_SevHours > 16 And Sat_SevHours <= 18 Then
            CNG_Ser_CM_1S = 89.5 + (Sat_SevHours - 16) * 4.5
        Else
            CNG_Ser_CM_1S = 98.5 + (Sat_SevHours - 18) * 2.5
        End If

        Dim CNG_Ser_CM_1U As Object
        CNG_Ser_CM_1U = 0
        'Sun
        Dim Sun_SevHours As Object
        ' Sunday follows the same curve; negative hours after the deduction give a negative score
        ' through the first branch.
        Sun_SevHours = HOURS_OPEN_SUN - (HOURS_ATTD_NOT_OFRD * CNG_Ser_hrs * 0.01)
        If Sun_SevHours <= 3 Then
            CNG_Ser_CM_1U = Sun_SevHours * 6
        ElseIf Sun_SevHours > 3 And Sun_SevHours <= 10 Then
            CNG_Ser_CM_1U = 18 + (Sun_SevHours - 3) * 4
        ElseIf Sun_SevHours > 10 And Sun_SevHours <= 13 Then
            CNG_Ser_CM_1U = 46 + (Sun_SevHours - 10) * 8
        ElseIf Sun_SevHours > 13 And Sun_SevHours <= 16 Then
            CNG_Ser_CM_1U = 70 + (Sun_SevHours - 13) * 6.5
        ElseIf Sun_SevHours > 16 And Sun_SevHours <= 18 Then
            CNG_Ser_CM_1U = 89.5 + (Sun_SevHours - 16) * 4.5
        Else
            CNG_Ser_CM_1U = 98.5 + (Sun_SevHours - 18) * 2.5
        End If

        ' The day weights sum to 1, so equal days score the curve value times 0.65, e.g. 62 on
        ' every day adds 40.3.
        MerchScoreJ8 = MerchScoreJ8 + 0.65 * (0.69 * CNG_Ser_CM_1 + 0.16 * CNG_Ser_CM_1S + 0.15 * CNG_Ser_CM_1U)

        ' Around-the-clock opening earns a bonus on top of the curve, with at most 3 + 1 + 1 = 5
        ' points.
        If HOURS_OPEN_MON_FRI = 24 Then

            MerchScoreJ8 = MerchScoreJ8 + 3
        End If

        If HOURS_OPEN_SAT = 24 Then
            MerchScoreJ8 = MerchScoreJ8 + 1
        End If

        If HOURS_OPEN_SUN = 24 Then
            MerchScoreJ8 = MerchScoreJ8 + 1
        End If

        Dim CST_SC As Object
        CST_SC = 0
        If CST_WINE_LIQUOR = 1 Then
            CST_SC = CST_SC + 10
        End If

        If CST_HOT_DRINKS = 1 Then
            CST_SC = CST_SC + 5
        End If
        ' Gondola sizes 1, 2 and 3 add 2, 4 and 6 points; any other value adds nothing.
        Select Case CST_GONDOLAS_SIZE
            Case 1 'small
                CST_SC = CST_SC + 2
            Case 2 'medium
                CST_SC = CST_SC + 4
            Case 3 'big
                CST_SC = CST_SC + 6
            Case Else
                CST_SC = CST_SC
        End Select

        CNG_Wash_CM_3 = 0

        CST_SC = CST_SC + CNG_Wash_CM_3

        ' The store-goods part is capped at 30 before it joins the total.
        If CST_SC > 30 Then
            CST_SC = 30
        End If

        MerchScoreJ8 = MerchScoreJ8 + CST_SC


        'QSR items
        Dim QSR_SC_CM_3, QSR_PIZZA1, QSR_HAMBURGER1, QSR_EMPANADAS1 As Object
        Dim QSR_CHICKEN1, QSR_DONUTS1, QSR_SANDWICH1, QSR_OTHER1 As Object
        Dim QSR_CHAIN_COUNT As Object
        QSR_SC_CM_3 = 0

        QSR_PIZZA1 = QSR_PIZZA
        If QSR_PIZZA1 = 1 Then
            QSR_SC_CM_3 = QSR_SC_CM_3 + 3
        End If
        QSR_HAMBURGER1 = QSR_HAMBURGER
        If QSR_HAMBURGER1 = 1 Then
            QSR_SC_CM_3 = QSR_SC_CM_3 + 3
        End If
        QSR_EMPANADAS1 = QSR_EMPANADAS
        If QSR_EMPANADAS1 = 1 Then
            QSR_SC_CM_3 = QSR_SC_CM_3 + 1
        End If
        QSR_CHICKEN1 = QSR_CHICKEN
        If QSR_CHICKEN1 = 1 Then
            QSR_SC_CM_3 = QSR_SC_CM_3 + 2
        End If
        QSR_DONUTS1 = QSR_DONUTS
        If QSR_DONUTS1 = 1 Then
            QSR_SC_CM_3 = QSR_SC_CM_3 + 1
        End If


        QSR_SANDWICH1 = QSR_SANDWICH
        If QSR_SANDWICH1 = 1 Then
            QSR_SC_CM_3 = QSR_SC_CM_3 + 3
        End If
        QSR_OTHER1 = QSR_OTHER
        If QSR_OTHER1 = 1 Then
            QSR_SC_CM_3 = QSR_SC_CM_3 + 1
        End If


        QSR_CHAIN_COUNT = 0
        ' A chain counts when its field is not DBNull; a field left as Nothing is not DBNull and
        ' so counts as a chain.
        If IsDBNull(QSR_CHAIN1) And IsDBNull(QSR_CHAIN2) Then
            QSR_CHAIN_COUNT = 0
        ElseIf Not IsDBNull(QSR_CHAIN1) And Not IsDBNull(QSR_CHAIN2) Then
            QSR_CHAIN_COUNT = 2
        Else
            QSR_CHAIN_COUNT = 1
        End If

        ' Food items earn points only past a threshold tied to the chain count: one chain with
        ' more than 4 points becomes 3, two chains with more than 6 become 4, and every other
        ' case, including no chain, becomes 0. For example, pizza, hamburger and sandwich (9) with
        ' one chain give 3.
        If QSR_CHAIN_COUNT = 1 And QSR_SC_CM_3 > 4 Then
            QSR_SC_CM_3 = 3
        ElseIf QSR_CHAIN_COUNT = 2 And QSR_SC_CM_3 > 6 Then
            QSR_SC_CM_3 = 4
        Else
            QSR_SC_CM_3 = 0
        End If

        ' Meal periods are added after the chain rule, so they count even when the item points
        ' were reset to 0.
        If QSR_BREAKFAST_SERVED = 1 Then
            QSR_SC_CM_3 = QSR_SC_CM_3 + 2
        End If
        If QSR_DINNER_SERVED = 1 Then
            QSR_SC_CM_3 = QSR_SC_CM_3 + 2
        End If

        If QSR_LUNCH_SERVED = 1 Then
            QSR_SC_CM_3 = QSR_SC_CM_3 + 3
        End If

        Dim QSR_SC_CM_4S As Object
        QSR_SC_CM_4S = 0
        ' Food sales relative to the market earn 2 points per multiple of the average, and the
        ' ratio is taken only when the check on the average is above 0.
        If NZ(MKT_QSR_SALES_AVG, 0) > 0 Then
            QSR_SC_CM_4S = 2 * (QSR_SALES / MKT_QSR_SALES_AVG)
        End If
        ' Capped at 4, reached at twice the market average.
        If QSR_SC_CM_4S > 4 Then
            QSR_SC_CM_4S = 4
        End If

        QSR_SC_CM_3 = QSR_SC_CM_3 + QSR_SC_CM_4S
        MerchScoreJ8 = MerchScoreJ8 + QSR_SC_CM_3
        'Convenience Wash per 5,000 sf
        '___________________________
        'Car wash
        If WSH_VOL > 0 Then
            ' Wash volume scores 4 per multiple of the market average, capped at 12 (three times
            ' the average); a zero average leaves the variable at 0.
            If MKT_WSH_VOL_AVG <> 0 Then
                MerchScore_fromstorevariable = 4 * (WSH_VOL / MKT_WSH_VOL_AVG)
            End If
            If MerchScore_fromstorevariable > 12 Then
                MerchScore_fromstorevariable = 12
            End If
            MerchScoreJ8 = MerchScoreJ8 + MerchScore_fromstorevariable
        End If

        '------------------------------------------------------------------
        Dim Scbankwireless As Object
        Scbankwireless = 0
        ' Country code 7 adds 2 on top of the 10 for a bank card, giving 12.
        If MKT_CNTRY_CODE = 7 And CREDIT_CARD_BANK = 1 Then
            Scbankwireless = Scbankwireless + 2
        End If
        If CREDIT_CARD_BANK = 1 Then
            Scbankwireless = Scbankwireless + 10
        End If
        MerchScoreJ8 = MerchScoreJ8 + Scbankwireless

        'Calculating Oil scores 
        CNG_OC_CM_3 = 0
        ' Oil change uses the same ratio rule and cap as the wash, but it is not gated on the
        ' store's own volume being positive.
        If MKT_OIL_CHANGE_AVG <> 0 Then
            CNG_OC_CM_3 = 4 * (OIL_CHANGE_VOL / MKT_OIL_CHANGE_AVG)
        End If
        If CNG_OC_CM_3 > 12 Then
            CNG_OC_CM_3 = 12
        End If
        MerchScoreJ8 = MerchScoreJ8 + CNG_OC_CM_3
        ' A restaurant earns 6 with a positive convenience rating and 3 otherwise.
        If SERV_RESTAURANT = 1 Then
            If INTERSTATE_CONVENIENCE_RATING > 0 Then

                MerchScoreJ8 = MerchScoreJ8 + 6
            Else
                MerchScoreJ8 = MerchScoreJ8 + 3
            End If
        End If


        ' Kiosk points stack: country code 9 adds 3, store type 0 adds 4 and type 2 adds 3.
        If SERV_KIOSK = 1 Then
            If MKT_CNTRY_CODE = 9 Then
                MerchScoreJ8 = MerchScoreJ8 + 3
            End If

            If CST_STORE_TYPE = 0 Then
                MerchScoreJ8 = MerchScoreJ8 + 4
            End If
            If CST_STORE_TYPE = 1 Then
                MerchScoreJ8 = MerchScoreJ8 + 0
            End If
            If CST_STORE_TYPE = 2 Then
                MerchScoreJ8 = MerchScoreJ8 + 3
            End If
            If CST_STORE_TYPE = 3 Then
                MerchScoreJ8 = MerchScoreJ8 + 0
            End If
        End If

        ' A lunch bar earns 2 with a positive rating and 1 with a rating of 0; a negative rating
        ' earns nothing.
        If SERV_LUNCH_BAR = 1 And INTERSTATE_CONVENIENCE_RATING > 0 Then
            MerchScoreJ8 = MerchScoreJ8 + 2
        ElseIf SERV_LUNCH_BAR = 1 And INTERSTATE_CONVENIENCE_RATING = 0 Then
            MerchScoreJ8 = MerchScoreJ8 + 1
        Else
            MerchScoreJ8 = MerchScoreJ8
        End If
        If SERV_TIRE_REPAIR = 1 Then
            MerchScoreJ8 = MerchScoreJ8 + 2
        End If
        If SERV_TBA = 1 Then
            MerchScoreJ8 = MerchScoreJ8 + 1
        End If
        If SERV_ATM = 1 Then
            MerchScoreJ8 = MerchScoreJ8 + 3
        End If
        If SERV_CHECK_CASHING = 1 Then
            MerchScoreJ8 = MerchScoreJ8 + 1
        End If

        ' Pre-pay alone cuts the total by 14%, and pre-pay with post-pay cuts it by 3%; the two
        ' tests exclude each other.
        If PMT_PRE_PAY = 1 And PMT_POST_PAY <> 1 Then
            MerchScoreJ8 = MerchScoreJ8 * 0.86
        End If
        If PMT_PRE_PAY = 1 And PMT_POST_PAY = 1 Then
            MerchScoreJ8 = MerchScoreJ8 * 0.97
        End If
        If PMT_EXACT_CHG_AFT_HRS = 1 Then
            MerchScoreJ8 = MerchScoreJ8 * 0.97
        End If
        ' These factors multiply together, so their order does not matter, e.g. 100 with pre-pay
        ' only and exact change becomes 100*0.86*0.97 = 83.42.
        If PAYMENT_LOCATION = 2 Then
            MerchScoreJ8 = MerchScoreJ8 * 0.96
        End If
        If PAYMENT_LOCATION = 4 Then
            MerchScoreJ8 = MerchScoreJ8 * 1.16
        End If

        Dim CreditCardBox As Object
        CreditCardBox = 1
        ' Only payment location 1 together with a card acceptor raises the total by 10%.
        If PAYMENT_LOCATION = 1 AndAlso PMT_CRED_CARD_ACCEPTOR = 1 Then CreditCardBox = CreditCardBox * 1.1


        MerchScoreJ8 = MerchScoreJ8 * CreditCardBox

        MerchScore = MerchScoreJ8
        CNG_MerchScore = MerchScore
    End Function

End Module

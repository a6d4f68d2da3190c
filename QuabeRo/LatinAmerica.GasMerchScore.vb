' Scores a fuel station's merchandising and credit offer by adding points section by section, then
' scaling the total for payment rules. The sections are unpriced fuel grades, posted octane,
' opening hours, convenience store, quick-service food, car wash, card bank, oil change, credit
' terms and extra services. The only function reads module-level values: market averages (MKT_...)
' and station attributes (GAS_..., HOURS_..., CST_..., QSR_..., SERV_..., PMT_...). These must
' hold the current station's data before it is called. Every multiplier runs after all the
' additions, so the multipliers scale the whole sum.
Partial Public Module LatinAmerica

    ''' <summary>
    ''' Has no As clause, so it returns Object, and the Object locals do late-bound arithmetic. The
    ''' result is the sum of the section points, scaled by the payment multipliers at the end.
    ''' </summary>
    Private Function Gas_MerchScore()

        Dim MerchScore_OctCredit As Object
        ' Stays 0 unless there is wash volume and a nonzero market wash average, so the car-wash
        ' section can add 0 safely.
        Dim DescWSHVol As Double = 0

        Dim SalesAverageCST As Object
        Dim SalesAverageQSR As Object
        Dim OilChangeAverage As Object

        Dim WashVolAverage As Object
        Dim WashPriceAvg As Object

        Dim ServiceRatioAttdGas As Object
        Dim ServiceRatioSelfGas As Object

        Dim ProductRatioGasGrd1 As Object
        Dim ProductRatioGasGrd2 As Object
        Dim ProductRatioGasGrd3 As Object

        Dim GasAttdGrd1Rent As Object
        Dim GasAttdGrd2Rent As Object
        Dim GasAttdGrd3Rent As Object

        Dim GasSelfGrd1Rent As Object
        Dim GasSelfGrd2Rent As Object
        Dim GasSelfGrd3Rent As Object

        Dim GasRent As Object
        Dim HoursRent As Object

        Dim CSTRent As Object
        Dim Rent As Object

        Dim RentMon As Object
        Dim RentSat As Object
        Dim RentSun As Object

        Dim QSRRent As Object
        Dim QSRFastFood As Object

        Dim RentBkfstMrtVol As Object

        Dim CreditCardBankScore As Object
        Dim RentOilChange As Object

        Dim CreditDaysRent As Object
        Dim CreditPCTRent As Object

        Dim HoursAttdNotOffered As Object

        Dim RentHoursMonFri As Object
        Dim RentHoursSat As Object
        Dim RentHoursSun As Object
        Dim HoursOpenSat As Object
        Dim HoursOpenSun As Object

        Dim CSTYes As Object

        SalesAverageCST = MKT_CST_SALES_AVG
        SalesAverageQSR = MKT_QSR_SALES_AVG
        OilChangeAverage = MKT_OIL_CHANGE_AVG

        WashVolAverage = MKT_WSH_VOL_AVG
        WashPriceAvg = MKT_WASH_PRICE_AVG


        ServiceRatioAttdGas = MKT_SERVICE_RATIO_ATTD_GAS
        ServiceRatioSelfGas = MKT_SERVICE_RATIO_SELF_GAS

        'Step 1 Rent Gas Gr1 based on Price
        ProductRatioGasGrd1 = MKT_PRODUCT_RATIO_GAS_GRD1
        ProductRatioGasGrd2 = MKT_PRODUCT_RATIO_GAS_GRD2
        ProductRatioGasGrd3 = MKT_PRODUCT_RATIO_GAS_GRD3

        MerchScore_OctCredit = 0

        ' Each grade with neither an attendant nor a self-service price loses 0.2 of its product
        ' ratio; for example, a grade ratio of 40 with both prices 0 gives -8.
        Dim GasNoPriceRent As Object = 0

        'Add a penalty -0.2
        If GAS_ATTD_GRD1_PRICE = 0 And GAS_SELF_GRD1_PRICE = 0 Then
            GasNoPriceRent = GasNoPriceRent + ProductRatioGasGrd1 * -0.2
        End If
        If GAS_ATTD_GRD2_PRICE = 0 And GAS_SELF_GRD2_PRICE = 0 Then
            GasNoPriceRent = GasNoPriceRent + ProductRatioGasGrd2 * -0.2
        End If
        If GAS_ATTD_GRD3_PRICE = 0 And GAS_SELF_GRD3_PRICE = 0 Then
            GasNoPriceRent = GasNoPriceRent + ProductRatioGasGrd3 * -0.2
        End If

        MerchScore_OctCredit = MerchScore_OctCredit + GasNoPriceRent

        ' Splits each grade's product ratio by the attendant and self-service shares, both read as
        ' percentages; for example, ratio 50 with an attendant share of 60 gives 30.
        GasAttdGrd1Rent = ProductRatioGasGrd1 * ServiceRatioAttdGas / 100
        GasAttdGrd2Rent = ProductRatioGasGrd2 * ServiceRatioAttdGas / 100
        GasAttdGrd3Rent = ProductRatioGasGrd3 * ServiceRatioAttdGas / 100
        GasSelfGrd1Rent = ProductRatioGasGrd1 * ServiceRatioSelfGas / 100
        GasSelfGrd2Rent = ProductRatioGasGrd2 * ServiceRatioSelfGas / 100
        GasSelfGrd3Rent = ProductRatioGasGrd3 * ServiceRatioSelfGas / 100

        GasRent = 0

        ' Each posted octane adds 5% of its split share; for example, a share of 30 adds 30 / 100
        ' * 5 = 1.5. If the grade ratios and the service ratios each sum to 100, posting
        ' everything adds 5.
        If GAS_ATTD_OCT1_POSTED = 1 Then
            GasRent = GasRent + GasAttdGrd1Rent / 100 * 5
        End If
        If GAS_ATTD_OCT2_POSTED = 1 Then
            GasRent = GasRent + GasAttdGrd2Rent / 100 * 5
        End If
        If GAS_ATTD_OCT3_POSTED = 1 Then
            GasRent = GasRent + GasAttdGrd3Rent / 100 * 5
        End If

        If GAS_SELF_OCT1_POST = 1 Then
            GasRent = GasRent + GasSelfGrd1Rent / 100 * 5
        End If
        If GAS_SELF_OCT2_POST = 1 Then
            GasRent = GasRent + GasSelfGrd2Rent / 100 * 5
        End If
        If GAS_SELF_OCT3_POST = 1 Then
            GasRent = GasRent + GasSelfGrd3Rent / 100 * 5
        End If

        MerchScore_OctCredit = MerchScore_OctCredit + GasRent

        'End gas price

        'day part
        RentMon = 0

        HoursRent = HOURS_OPEN_MON_FRI
        HoursAttdNotOffered = HOURS_ATTD_NOT_OFRD

        ' Effective weekday hours drop by the attendant-not-offered hours, weighted by the
        ' attendant share; for example, 14 open hours, 4 not offered and a 60% share give 14 - 2.4
        ' = 11.6.
        RentHoursMonFri = HoursRent - HoursAttdNotOffered * ServiceRatioAttdGas * 0.01

        ' The piecewise curve is continuous at its breakpoints: 3 h gives 18, 10 h gives 46, 13 h
        ' gives 70, 16 h gives 89.5, 18 h gives 98.5 and 24 h gives 113.5. For example, 11.6 h
        ' gives 46 + 1.6 * 8 = 58.8. Effective hours below zero give negative points.
        If RentHoursMonFri <= 3 Then
            RentMon = RentHoursMonFri * 6
        ElseIf RentHoursMonFri > 3 And RentHoursMonFri <= 10 Then
            RentMon = 18 + (RentHoursMonFri - 3) * 4
        ElseIf RentHoursMonFri > 10 And RentHoursMonFri <= 13 Then
            RentMon = 46 + (RentHoursMonFri - 10) * 8
        ElseIf RentHoursMonFri > 13 And RentHoursMonFri <= 16 Then
            RentMon = 70 + (RentHoursMonFri - 13) * 6.5
        ElseIf RentHoursMonFri > 16 And RentHoursMonFri <= 18 Then
            RentMon = 89.5 + (RentHoursMonFri - 16) * 4.5
        Else
            RentMon = 98.5 + (RentHoursMonFri - 18) * 2.5
        End If

        RentSat = 0

        HoursOpenSat = HOURS_OPEN_SAT
        HoursAttdNotOffered = HOURS_ATTD_NOT_OFRD

        ' Uses the same adjustment and curve as the weekday block, so a change to one curve must
        ' be made in all three.
        RentHoursSat = HoursOpenSat - HoursAttdNotOffered * ServiceRatioAttdGas * 0.01

        If RentHoursSat <= 3 Then
            RentSat = RentHoursSat * 6
        ElseIf RentHoursSat > 3 And RentHoursSat <= 10 Then
            RentSat = 18 + (RentHoursSat - 3) * 4
        ElseIf RentHoursSat > 10 And RentHoursSat <= 13 Then
            RentSat = 46 + (RentHoursSat - 10) * 8
        ElseIf RentHoursSat > 13 And RentHoursSat <= 16 Then
            RentSat = 70 + (RentHoursSat - 13) * 6.5
        ElseIf RentHoursSat > 16 And RentHoursSat <= 18 Then
            RentSat = 89.5 + (RentHoursSat - 16) * 4.5
        Else
            RentSat = 98.5 + (RentHoursSat - 18) * 2.5
        End If

        RentSun = 0

        HoursOpenSun = HOURS_OPEN_SUN
        HoursAttdNotOffered = HOURS_ATTD_NOT_OFRD
        ' Sunday repeats the weekday curve as well.
        RentHoursSun = HoursOpenSun - HoursAttdNotOffered * ServiceRatioAttdGas * 0.01
        If RentHoursSun <= 3 Then
            RentSun = RentHoursSun * 6
        ElseIf RentHoursSun > 3 And RentHoursSun <= 10 Then
            RentSun = 18 + (RentHoursSun - 3) * 4
        ElseIf RentHoursSun > 10 And RentHoursSun <= 13 Then
            RentSun = 46 + (RentHoursSun - 10) * 8
        ElseIf RentHoursSun > 13 And RentHoursSun <= 16 Then
            RentSun = 70 + (RentHoursSun - 13) * 6.5
        ElseIf RentHoursSun > 16 And RentHoursSun <= 18 Then
            RentSun = 89.5 + (RentHoursSun - 16) * 4.5
        Else
            RentSun = 98.5 + (RentHoursSun - 18) * 2.5
        End If

        ' The day weights 0.69, 0.16 and 0.15 sum to 1, so the day part adds at most 0.65 of the
        ' weighted curve value; for example, 58.8 on every day adds 38.22.
        MerchScore_OctCredit = MerchScore_OctCredit + 0.65 * (0.69 * RentMon + 0.16 * RentSat + 0.15 * RentSun)


        ' These bonuses test the raw opening hours, not the effective hours, so a 24-hour station
        ' earns them even when attendant service is partial.
        If HOURS_OPEN_MON_FRI = 24 Then
            MerchScore_OctCredit = MerchScore_OctCredit + 3
        End If
        If HOURS_OPEN_SAT = 24 Then
            MerchScore_OctCredit = MerchScore_OctCredit + 1
        End If
        If HOURS_OPEN_SUN = 24 Then
            MerchScore_OctCredit = MerchScore_OctCredit + 1
        End If

        'End day part

        'Convenience Store

        CSTYes = 0

        ' Store points are wine/liquor 10, hot drinks 5 and gondola size up to 6, so the most
        ' reached here is 21.
        If CST_WINE_LIQUOR = 1 Then
            CSTYes = CSTYes + 10
        End If

        If CST_HOT_DRINKS = 1 Then
            CSTYes = CSTYes + 5
        End If

        ' Gondola sizes other than 1, 2 or 3 add nothing.
        Select Case CST_GONDOLAS_SIZE
            Case 1
                CSTYes = CSTYes + 2
            Case 2
                CSTYes = CSTYes + 4
            Case 3
                CSTYes = CSTYes + 6
            Case Else
                CSTYes = CSTYes
        End Select

        CSTRent = 0

        CSTYes = CSTYes + CSTRent

        ' The cap of 30 applies only after CSTRent is added.
        If CSTYes > 30 Then
            CSTYes = 30
        End If

        MerchScore_OctCredit = MerchScore_OctCredit + CSTYes

        'End CST

        'Q S R

        QSRRent = 0

        ' Each food type adds fixed points, each flag checked against 1, for at most 14 across the
        ' seven types.
        QSRFastFood = QSR_PIZZA

        If QSRFastFood = 1 Then
            QSRRent = QSRRent + 3
        End If

        QSRFastFood = QSR_HAMBURGER

        If QSRFastFood = 1 Then
            QSRRent = QSRRent + 3
        End If

        QSRFastFood = QSR_EMPANADAS

        If QSRFastFood = 1 Then
            QSRRent = QSRRent + 1
        End If

        QSRFastFood = QSR_CHICKEN

        If QSRFastFood = 1 Then
            QSRRent = QSRRent + 2
        End If

        QSRFastFood = QSR_DONUTS

        If QSRFastFood = 1 Then
            QSRRent = QSRRent + 1
        End If

        QSRFastFood = QSR_SANDWICH

        If QSRFastFood = 1 Then
            QSRRent = QSRRent + 3
        End If

        QSRFastFood = QSR_OTHER

        If QSRFastFood = 1 Then
            QSRRent = QSRRent + 1
        End If


        'QSR Chains Walmart
        Dim QsrWalmart As Object = 0


        ' Counts how many of the two chain fields hold a value rather than DBNull, giving 0, 1 or
        ' 2.
        If IsDBNull(QSR_CHAIN1) And IsDBNull(QSR_CHAIN2) Then
            QsrWalmart = 0
        ElseIf Not IsDBNull(QSR_CHAIN1) And Not IsDBNull(QSR_CHAIN2) Then
            QsrWalmart = 2
        Else
            QsrWalmart = 1
        End If

        ' The cuisine sum is replaced, not added to. With one chain and more than 4 points it
        ' becomes 3; with two chains and more than 6 points it becomes 4; otherwise it becomes 0.
        ' For example, pizza plus hamburger is 6, which becomes 3 with one chain and 0 with none.
        If QsrWalmart = 1 And QSRRent > 4 Then
            QSRRent = 3
        ElseIf QsrWalmart = 2 And QSRRent > 6 Then
            QSRRent = 4
        Else
            QSRRent = 0
        End If

        'Breakfast served
        If QSR_BREAKFAST_SERVED = 1 Then
            ' Meal-period points are added after the replacement, so they count even with no
            ' chain, up to 7 in total.
            QSRRent = QSRRent + 2
        End If
        'Dinner serve
        If QSR_DINNER_SERVED = 1 Then
            QSRRent = QSRRent + 2
        End If
        'Lunch served
        If QSR_LUNCH_SERVED = 1 Then
            QSRRent = QSRRent + 3
        End If

        RentBkfstMrtVol = 0

        ' Station QSR sales relative to the market average, times 2 and capped at 4; for example,
        ' 150 against 100 gives 3. A null or zero average leaves 0.
        If Nulls.NZ(MKT_QSR_SALES_AVG, 0) > 0 Then
            RentBkfstMrtVol = 2 * (QSR_SALES / MKT_QSR_SALES_AVG)
        End If

        If RentBkfstMrtVol > 4 Then
            RentBkfstMrtVol = 4
        End If

        QSRRent = QSRRent + RentBkfstMrtVol

        MerchScore_OctCredit = MerchScore_OctCredit + QSRRent

        'End QSR

        'Car Wash

        If WSH_VOL > 0 Then
            ' Car wash points are 4 times the volume ratio, capped at 12; for example, 200 against
            ' an average of 100 gives 8. Stations with no wash volume skip the section entirely.
            If MKT_WSH_VOL_AVG <> 0 Then
                DescWSHVol = 4 * (WSH_VOL / MKT_WSH_VOL_AVG)
            End If

            If DescWSHVol > 12 Then
                DescWSHVol = 12
            End If

            MerchScore_OctCredit = MerchScore_OctCredit + DescWSHVol
        End If

        ' Credit Card Bank
        CreditCardBankScore = 0

        ' Country code 7 with a card bank adds 2 on top of the general 10, so that case scores 12.
        If MKT_CNTRY_CODE = 7 And CREDIT_CARD_BANK = 1 Then
            CreditCardBankScore = CreditCardBankScore + 2
        End If

        If CREDIT_CARD_BANK = 1 Then
            CreditCardBankScore = CreditCardBankScore + 10
        End If

        MerchScore_OctCredit = MerchScore_OctCredit + CreditCardBankScore


        'Oil Change
        RentOilChange = 0

        ' Oil change uses the same 4-times-ratio rule with a cap of 12, but unlike the car wash it
        ' has no check for positive volume.
        If Nulls.NZ(MKT_OIL_CHANGE_AVG, 0) <> 0 Then
            RentOilChange = 4 * (OIL_CHANGE_VOL / MKT_OIL_CHANGE_AVG)
        End If

        If RentOilChange > 12 Then
            RentOilChange = 12
        End If
        MerchScore_OctCredit = MerchScore_OctCredit + RentOilChange


        ' Terms Credit retrieved before

        If GAS_CREDIT_DAYS > 45 Then
            ' Credit days above 45 count as 45.
            CreditDaysRent = 45
        Else
            CreditDaysRent = GAS_CREDIT_DAYS
        End If

        ' Days are scaled against 20 and the percentage against 30; for example, 20 days at 30%
        ' gives 1 * 15 = 15, and 45 days at 30% gives about 1.275 * 15 ≈ 19.1. Zero days or zero
        ' percent gives 0.
        CreditPCTRent = (CreditDaysRent / 20) ^ 0.3 * (15 * (GAS_CREDIT_PCT / 30) ^ 0.55)

        MerchScore_OctCredit = MerchScore_OctCredit + CreditPCTRent

        'Restaurant
        If SERV_RESTAURANT = 1 Then
            ' A restaurant earns double (6 instead of 3) when the convenience rating is positive;
            ' a null rating counts as 0.
            If Nulls.NZ(INTERSTATE_CONVENIENCE_RATING, 0) > 0 Then
                MerchScore_OctCredit = MerchScore_OctCredit + 6
            Else
                MerchScore_OctCredit = MerchScore_OctCredit + 3
            End If
        End If

        'ATM
        If SERV_KIOSK = 1 Then

            ' Kiosk points combine a country 9 bonus of 3 with the store-type points: type 0 adds
            ' 4, type 2 adds 3, and types 1 and 3 add nothing.
            If MKT_CNTRY_CODE = 9 Then
                MerchScore_OctCredit = MerchScore_OctCredit + 3
            End If

            If CST_STORE_TYPE = 0 Then
                MerchScore_OctCredit = MerchScore_OctCredit + 4
            End If

            If CST_STORE_TYPE = 1 Then
                MerchScore_OctCredit = MerchScore_OctCredit + 0
            End If

            If CST_STORE_TYPE = 2 Then
                MerchScore_OctCredit = MerchScore_OctCredit + 3
            End If

            If CST_STORE_TYPE = 3 Then
                MerchScore_OctCredit = MerchScore_OctCredit + 0
            End If

        End If

        ' The lunch bar scores 2 with a positive convenience rating and 1 without; a null rating
        ' counts as 0.
        If SERV_LUNCH_BAR = 1 And Nulls.NZ(INTERSTATE_CONVENIENCE_RATING, 0) > 0 Then
            MerchScore_OctCredit = MerchScore_OctCredit + 2
        ElseIf SERV_LUNCH_BAR = 1 And Nulls.NZ(INTERSTATE_CONVENIENCE_RATING, 0) = 0 Then
            MerchScore_OctCredit = MerchScore_OctCredit + 1
        Else
            MerchScore_OctCredit = MerchScore_OctCredit
        End If

        If SERV_TIRE_REPAIR = 1 Then
            MerchScore_OctCredit = MerchScore_OctCredit + 2
        End If

        If SERV_TBA = 1 Then
            MerchScore_OctCredit = MerchScore_OctCredit + 1
        End If

        If SERV_ATM = 1 Then
            MerchScore_OctCredit = MerchScore_OctCredit + 3
        End If

        If SERV_CHECK_CASHING = 1 Then
            MerchScore_OctCredit = MerchScore_OctCredit + 1
        End If

        ' Here we'll check for PMT_PRE_PAY and PMT_POST_PAY

        If PMT_PRE_PAY = 1 And PMT_POST_PAY <> 1 Then
            ' The payment multipliers compound on the full sum; for example, 100 points with
            ' prepay only becomes 86, and exact change after hours then makes it 83.42.
            MerchScore_OctCredit = MerchScore_OctCredit * 0.86
        End If

        If PMT_PRE_PAY = 1 And PMT_POST_PAY = 1 Then
            MerchScore_OctCredit = MerchScore_OctCredit * 0.97
        End If

        'PMT_EXACT_CHG_AFT_HRS - Exact change after hours

        If PMT_EXACT_CHG_AFT_HRS = 1 Then
            MerchScore_OctCredit = MerchScore_OctCredit * 0.97
        End If


        ' PAYMENT_LOCATION - Kiosk (outdoor) only = 2; Indoor = 1; Pump only =  3
        ' 3 was changed to 0; 1 and 0 was changed to 1

        If PAYMENT_LOCATION = 2 Then
            ' Kiosk-only payment scales the score by 0.96.
            MerchScore_OctCredit = MerchScore_OctCredit * 0.96
        End If

        Dim PayLocationInside As Object = 1

        ' PMT_CRED_CARD_ACCEPTOR N = 0, Y = 1

        If PAYMENT_LOCATION = 1 AndAlso PMT_CRED_CARD_ACCEPTOR = 1 Then
            ' Indoor payment with a card acceptor scales the score up by 10%; every other case
            ' multiplies by 1.
            PayLocationInside = PayLocationInside * 1.1
        End If

        MerchScore_OctCredit = MerchScore_OctCredit * PayLocationInside

        Rent = MerchScore_OctCredit

        ' Assigning to the function name sets the returned value.
        Gas_MerchScore = Rent

    End Function

End Module

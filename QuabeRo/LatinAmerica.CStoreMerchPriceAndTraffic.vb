' Computes three convenience-store scores for a site: merchandise, price and traffic. Each
' function reads module-level fields and other shared values directly and returns a late-bound
' Object. Cst_MerchScore maps weekday, Saturday and Sunday hours through one piecewise scale. It
' then adds bonuses for 24-hour opening, bank cards, amenities, merchant rate and quick-service
' restaurants, and multiplies by payment factors. Cst_PriceScore picks a rating lookup or a
' ratio-scaled gas price score depending on Version1. Cst_TrafficScore adds a weighted pedestrian
' rate to New_Traffic.
Imports QuabeRo.Utilitarios
Partial Public Module LatinAmerica
    ''' <summary>
    ''' These fields are untyped Object and none is assigned in this file, so every comparison and
    ''' arithmetic step on them is resolved late-bound at run time.
    ''' </summary>
    Dim CST_PED_RATE As Object
    Dim HOURS_CST_NOT_OFRD As Object
    Dim P1_OFFR_ANS As Object
    Dim MKT_CST_PRICE_1_AVG As Object
    Dim MKT_CST_PRICE_2_AVG As Object
    Dim MKT_CST_PRICE_3_AVG As Object
    Dim CST_PRICE_Rate As Object
    Dim CST_PRICE_1 As Object
    Dim CST_PRICE_2 As Object
    Dim CST_PRICE_3 As Object
    Dim MKT_PRODUCT_RATIO_GAS_GRD1 As Object
    Dim MKT_PRODUCT_RATIO_GAS_GRD2 As Object
    Dim MKT_PRODUCT_RATIO_GAS_GRD3 As Object
    Dim MKT_SERVICE_RATIO_ATTD_GAS As Object
    Dim MKT_SERVICE_RATIO_SELF_GAS As Object

    Private Function Cst_MerchScore() As Object
        '-------------------------- Merchandise Score Consideration based on hours open and self vs full service
        Dim CST_MSCORE As Double = 0
        Dim MSCORE_GAS_SELF, MSCORE_GAS_FULL, MSCORE_SCORE_GRD1, MSCORE_SCORE_GRD2, MSCORE_SCORE_GRD3, CST_MRCH_HRS, CST_MSCORE_GAS_1, CST_MSCORE_GAS_2, CST_MSCORE_GAS_3 As Object
        Dim CST_MSCORE_QSRS As Double
        CST_MSCORE_QSRS = 0

        MSCORE_GAS_FULL = MKT_SERVICE_RATIO_ATTD_GAS
        MSCORE_GAS_SELF = MKT_SERVICE_RATIO_SELF_GAS
        MSCORE_SCORE_GRD1 = MKT_PRODUCT_RATIO_GAS_GRD1
        MSCORE_SCORE_GRD2 = MKT_PRODUCT_RATIO_GAS_GRD2
        MSCORE_SCORE_GRD3 = MKT_PRODUCT_RATIO_GAS_GRD3

        '---------------------------------------- Merchandise Score based on Monday to Friday hours ----------------------------------------
        CST_MSCORE_GAS_1 = 0
        ' From Version1 5 on, the not-offered hours value is used directly as merchandise hours.
        ' Otherwise open hours are reduced by the not-offered hours weighted by the
        ' attended-service percentage, e.g. 16 - (4 * 50 * 0.01) = 14.
        If Version1 >= 5 Then CST_MRCH_HRS = HOURS_CST_NOT_OFRD Else CST_MRCH_HRS = HOURS_OPEN_MON_FRI - (HOURS_CST_NOT_OFRD * MSCORE_GAS_FULL * 0.01)
        ' The scale is continuous: breakpoints 3, 10, 13, 16 and 18 hours score 18, 46, 70, 89.5
        ' and 98.5. For example, 14 hours gives 70 + 1 * 6.5 = 76.5 and 24 hours gives 113.5.
        ' Negative hours give a negative score.
        If CST_MRCH_HRS <= 3 Then CST_MSCORE_GAS_1 = CST_MRCH_HRS * 6 _
            Else If CST_MRCH_HRS > 3 And CST_MRCH_HRS <= 10 Then CST_MSCORE_GAS_1 = 18 + ((CST_MRCH_HRS - 3) * 4) _
            Else If CST_MRCH_HRS > 10 And CST_MRCH_HRS <= 13 Then CST_MSCORE_GAS_1 = 46 + ((CST_MRCH_HRS - 10) * 8) _
            Else If CST_MRCH_HRS > 13 And CST_MRCH_HRS <= 16 Then CST_MSCORE_GAS_1 = 70 + ((CST_MRCH_HRS - 13) * 6.5) _
            Else If CST_MRCH_HRS > 16 And CST_MRCH_HRS <= 18 Then CST_MSCORE_GAS_1 = 89.5 + ((CST_MRCH_HRS - 16) * 4.5) _
            Else CST_MSCORE_GAS_1 = 98.5 + ((CST_MRCH_HRS - 18) * 2.5)

        '---------------------------------------- Merchandise Score based on Saturday hours ----------------------------------------
        CST_MSCORE_GAS_2 = 0
        ' Saturday uses the same hour adjustment and scale as weekdays.
        If Version1 >= 5 Then CST_MRCH_HRS = HOURS_CST_NOT_OFRD Else CST_MRCH_HRS = HOURS_OPEN_SAT - (HOURS_CST_NOT_OFRD * MSCORE_GAS_FULL * 0.01)
        If CST_MRCH_HRS <= 3 Then CST_MSCORE_GAS_2 = CST_MRCH_HRS * 6 _
            Else If CST_MRCH_HRS > 3 And CST_MRCH_HRS <= 10 Then CST_MSCORE_GAS_2 = 18 + ((CST_MRCH_HRS - 3) * 4) _
            Else If CST_MRCH_HRS > 10 And CST_MRCH_HRS <= 13 Then CST_MSCORE_GAS_2 = 46 + ((CST_MRCH_HRS - 10) * 8) _
            Else If CST_MRCH_HRS > 13 And CST_MRCH_HRS <= 16 Then CST_MSCORE_GAS_2 = 70 + ((CST_MRCH_HRS - 13) * 6.5) _
            Else If CST_MRCH_HRS > 16 And CST_MRCH_HRS <= 18 Then CST_MSCORE_GAS_2 = 89.5 + ((CST_MRCH_HRS - 16) * 4.5) _
            Else CST_MSCORE_GAS_2 = 98.5 + ((CST_MRCH_HRS - 18) * 2.5)

        '---------------------------------------- Merchandise Score based on Sunday hours ----------------------------------------
        CST_MSCORE_GAS_3 = 0
        ' Sunday uses the same hour adjustment and scale as weekdays.
        If Version1 >= 5 Then CST_MRCH_HRS = HOURS_CST_NOT_OFRD Else CST_MRCH_HRS = HOURS_OPEN_SUN - (HOURS_CST_NOT_OFRD * MSCORE_GAS_FULL * 0.01)
        If CST_MRCH_HRS <= 3 Then CST_MSCORE_GAS_3 = CST_MRCH_HRS * 6 _
            Else If CST_MRCH_HRS > 3 And CST_MRCH_HRS <= 10 Then CST_MSCORE_GAS_3 = 18 + ((CST_MRCH_HRS - 3) * 4) _
            Else If CST_MRCH_HRS > 10 And CST_MRCH_HRS <= 13 Then CST_MSCORE_GAS_3 = 46 + ((CST_MRCH_HRS - 10) * 8) _
            Else If CST_MRCH_HRS > 13 And CST_MRCH_HRS <= 16 Then CST_MSCORE_GAS_3 = 70 + ((CST_MRCH_HRS - 13) * 6.5) _
            Else If CST_MRCH_HRS > 16 And CST_MRCH_HRS <= 18 Then CST_MSCORE_GAS_3 = 89.5 + ((CST_MRCH_HRS - 16) * 4.5) _
            Else CST_MSCORE_GAS_3 = 98.5 + ((CST_MRCH_HRS - 18) * 2.5)

        'Hours are 75% of merchandise score
        CST_MSCORE += 0.75 * ((0.69 * CST_MSCORE_GAS_1) + (0.16 * CST_MSCORE_GAS_2) + (0.15 * CST_MSCORE_GAS_3))

        '24 hour opening bonus
        If HOURS_OPEN_MON_FRI = 24 Then CST_MSCORE += 10.0
        ' Together with the weekday bonus, opening 24 hours on every day adds 18 points on top of
        ' the 75% hours share.
        If HOURS_OPEN_SAT = 24 Then CST_MSCORE += 5.0
        If HOURS_OPEN_SUN = 24 Then CST_MSCORE += 3.0

        'Credit Card Bank is a bonus
        Dim CST_BANKACCEPT As Object
        CST_BANKACCEPT = 0
        ' A bank card flag of 1 adds a flat 15 points. Any other value adds nothing.
        If CREDIT_CARD_BANK = 1 Then CST_BANKACCEPT += 15
        CST_MSCORE += CST_BANKACCEPT

        'Store amenities
        Dim CST_MSCORE_AMEN
        CST_MSCORE_AMEN = 0
        ' The Else belongs to the inner If. A restaurant scores 8 with a positive interstate
        ' rating and 6 without one. No restaurant scores nothing.
        If SERV_RESTAURANT = 1 Then If INTERSTATE_CONVENIENCE_RATING > 0 Then CST_MSCORE_AMEN += 8 Else CST_MSCORE_AMEN += 6
        If SERV_KIOSK = 1 Then CST_MSCORE_AMEN -= 5
        If SERV_ATM = 1 Then CST_MSCORE_AMEN += 10
        If SERV_CHECK_CASHING = 1 Then CST_MSCORE_AMEN += 5
        ' Amenity points range from -5 to 23 before the 1.5 weight. For example, a restaurant (6)
        ' plus an ATM (10) adds 24.
        CST_MSCORE += (1.5 * CST_MSCORE_AMEN)

        'CST Merchandise Merchant Rate ratio
        Select Case CST_MERCH_RATE
            ' Merchant rates outside 1 to 5 leave the score unchanged.
            Case 1 : CST_MSCORE -= 5.0
            Case 2 : CST_MSCORE += 6.0
            Case 3 : CST_MSCORE += 14.0
            Case 4 : CST_MSCORE += 26.0
            Case 5 : CST_MSCORE += 30.0
        End Select

        'QSR
        Dim CST_NO_QSRS, MSCORE_BRND_CHN As Object
        CST_NO_QSRS = 0
        ' QSR types are weighted by kind. For example, pizza, hamburger and sandwich together make
        ' 9 points.
        If QSR_PIZZA = 1 Then CST_NO_QSRS += 3
        If QSR_HAMBURGER = 1 Then CST_NO_QSRS += 3
        If QSR_EMPANADAS = 1 Then CST_NO_QSRS += 1
        If QSR_CHICKEN = 1 Then CST_NO_QSRS += 2
        If QSR_DONUTS = 1 Then CST_NO_QSRS += 1
        If QSR_SANDWICH = 1 Then CST_NO_QSRS += 3
        If QSR_OTHER = 1 Then CST_NO_QSRS += 1

        MSCORE_BRND_CHN = 0
        ' Counts how many of the two chain fields hold a value: 0, 1 or 2.
        If IsDBNull(QSR_CHAIN1) And IsDBNull(QSR_CHAIN2) Then MSCORE_BRND_CHN = 0 _
            Else If Not IsDBNull(QSR_CHAIN1) And Not IsDBNull(QSR_CHAIN2) Then MSCORE_BRND_CHN = 2 _
            Else MSCORE_BRND_CHN = 1

        ' Type points survive only as a capped value: 3 with one chain and more than 4 points, 4
        ' with two chains and more than 6. Every other case, including no chain, resets them to 0.
        ' For example, two chains with 9 points give 4, and one chain with 4 points gives 0.
        If MSCORE_BRND_CHN = 1 And CST_NO_QSRS > 4 Then
            CST_NO_QSRS = 3
        ElseIf MSCORE_BRND_CHN = 2 And CST_NO_QSRS > 6 Then
            CST_NO_QSRS = 4
        Else
            CST_NO_QSRS = 0
        End If

        If QSR_BREAKFAST_SERVED = 1 Then CST_NO_QSRS += 2
        If QSR_DINNER_SERVED = 1 Then CST_NO_QSRS += 2
        If QSR_LUNCH_SERVED = 1 Then CST_NO_QSRS += 3
        ' The sales ratio is doubled and only computed when the market average is positive. Sales
        ' at 1.5 times the average give 3, and at 3 times the average give 6, which the next line
        ' caps to 4.
        If Nulls.NZ(MKT_QSR_SALES_AVG, 0) > 0 Then CST_MSCORE_QSRS = 2 * (QSR_SALES / MKT_QSR_SALES_AVG)
        If CST_MSCORE_QSRS > 4 Then CST_MSCORE_QSRS = 4
        CST_NO_QSRS += CST_MSCORE_QSRS
        ' Meal-period points and the capped sales term join the reset chain value before the 1.5
        ' weight.
        CST_MSCORE += (CST_NO_QSRS * 1.5)

        'Payment method adjustment
        If PMT_PRE_PAY = 1 And PMT_POST_PAY <> 1 Then CST_MSCORE *= 0.86
        If PMT_PRE_PAY = 1 And PMT_POST_PAY = 1 Then CST_MSCORE *= 0.97
        If PMT_EXACT_CHG_AFT_HRS = 1 Then CST_MSCORE *= 0.97
        If PAYMENT_LOCATION = 1 Then CST_MSCORE *= 0.9

        'Credit card acceptor consideration
        Dim CST_CREDCARD As Object
        CST_CREDCARD = 1
        ' The 3% card-acceptor uplift is applied last, so it scales every bonus added above.
        If PMT_CRED_CARD_ACCEPTOR = 1 Then CST_CREDCARD *= 1.03
        CST_MSCORE *= CST_CREDCARD

        Dim MSCORE_RESULT As Object = CST_MSCORE
        Return MSCORE_RESULT
    End Function

    Private Function Cst_PriceScore() As Object
        Dim PRICE_RATIO_1, PRICE_RATIO_2, PRICE_RATIO_3, CST_PRICE_RATIO, CST_GAS_SCORE_PRICE As Object
        ' An Integer, so in the rating branch a rate outside 1 to 5 leaves the score at 0.
        Dim CST_PRICE_SCORE As Integer = 0

        CST_GAS_SCORE_PRICE = Gas_PriceScore()
        ' The gas score only feeds the older ratio branch. There it is replaced by 100 when
        ' P1_OFFR_ANS is 0.
        If P1_OFFR_ANS = 0 Then CST_GAS_SCORE_PRICE = 100


        If Version1 >= 6 Then
            Select Case CST_PRICE_Rate
                Case 1 : CST_PRICE_SCORE = 50
                Case 2 : CST_PRICE_SCORE = 80
                Case 3 : CST_PRICE_SCORE = 100
                Case 4 : CST_PRICE_SCORE = 130
                Case 5 : CST_PRICE_SCORE = 180
            End Select
        Else

            ' Each ratio is market average over store price, so a cheaper store raises it. A zero
            ' on either side yields a neutral 1 and avoids division by zero.
            If (CST_PRICE_1 <> 0 And MKT_CST_PRICE_1_AVG <> 0) Then PRICE_RATIO_1 = MKT_CST_PRICE_1_AVG / CST_PRICE_1 Else PRICE_RATIO_1 = 1
            If (CST_PRICE_2 <> 0 And MKT_CST_PRICE_2_AVG <> 0) Then PRICE_RATIO_2 = MKT_CST_PRICE_2_AVG / CST_PRICE_2 Else PRICE_RATIO_2 = 1
            If (CST_PRICE_3 <> 0 And MKT_CST_PRICE_3_AVG <> 0) Then PRICE_RATIO_3 = MKT_CST_PRICE_3_AVG / CST_PRICE_3 Else PRICE_RATIO_3 = 1
            CST_PRICE_RATIO = PRICE_RATIO_1 * PRICE_RATIO_2 * PRICE_RATIO_3

            ' Adding 0.5 before Int rounds positive values half up. For example, 100 * 1.05 * 1.0
            ' * 0.98 = 102.9 becomes 103.
            CST_PRICE_SCORE = Int((CST_GAS_SCORE_PRICE * CST_PRICE_RATIO) + 0.5)
        End If

        Dim PRICE_RESULT As Object = CST_PRICE_SCORE
        Return PRICE_RESULT
    End Function

    Private Function Cst_TrafficScore() As Object
        ' The pedestrian rate is weighted by 6 and added to the New_Traffic result.
        Dim CST_TRAFFIC As Object = New_Traffic() + (CST_PED_RATE * 6)
        Return CST_TRAFFIC
    End Function

End Module

' Computes a diesel merchandising score by adding points from many module-level inputs into one
' running total, AVG_FACINGS, then scaling that total and clamping it. Points come in a fixed
' order: price-posting shares, an opening-hours curve weighted by weekday, store amenities, food
' service, sales and wash volume ratios, the card bonus, Credit_New(), and service flags.
' Payment-form factors are then multiplied in, followed by a forecourt card bonus, and the result
' is limited to the range 10 to 300. The function keeps no state of its own; it only reads shared
' module fields and returns the score.
Partial Public Module LatinAmerica

#Region "DISPLAY ROUTINES (CONT'D)"
    ''' <summary>
    ''' Every value is declared As Object, so all arithmetic and comparisons are late-bound and take
    ''' their numeric type from the module fields at run time.
    ''' </summary>
    Private Function DSL_MERCH_SCR()

        Dim AVG_FACINGS, AVG_DEPTH, AVG_GONDOLA As Object

        Dim ATTD_SERV_PRC_RATIO As Object = MKT_SERVICE_RATIO_ATTD_DSL
        Dim SELF_SERV_PRC_RATIO As Object = MKT_SERVICE_RATIO_SELF_DSL
        Dim GRD_1 As Object = MKT_PRODUCT_RATIO_DSL_GRD1
        Dim GRD_2 As Object = MKT_PRODUCT_RATIO_DSL_GRD2

        AVG_FACINGS = 0

        ' Each grade ratio is scaled by a service ratio read as a percent; for example, GRD_1 = 60
        ' and an attendant ratio of 50 give 30.
        Dim AVG_FACINGS_ATTD_GRD1 As Object = (GRD_1 * ATTD_SERV_PRC_RATIO) / 100
        Dim AVG_FACINGS_ATTD_GRD2 As Object = (GRD_2 * ATTD_SERV_PRC_RATIO) / 100
        Dim AVG_FACINGS_SELF_GRD1 As Object = (GRD_1 * SELF_SERV_PRC_RATIO) / 100
        Dim AVG_FACINGS_SELF_GRD2 As Object = (GRD_2 * SELF_SERV_PRC_RATIO) / 100

        Dim PTS_CALC As Object = 0

        If DSL_ATTD_GRD1_PRICE_POST = 1 Then
            ' A posted price earns 5 percent of its share, so a share of 30 adds 1.5 points.
            PTS_CALC = PTS_CALC + AVG_FACINGS_ATTD_GRD1 / 100 * 5
        End If

        If DSL_ATTD_GRD2_PRICE_POST = 1 Then
            PTS_CALC = PTS_CALC + AVG_FACINGS_ATTD_GRD2 / 100 * 5
        End If

        If DSL_SELF_GRD1_PRICE_POST = 1 Then
            PTS_CALC = PTS_CALC + AVG_FACINGS_SELF_GRD1 / 100 * 5
        End If

        If DSL_SELF_GRD2_PRICE_POST = 1 Then
            PTS_CALC = PTS_CALC + AVG_FACINGS_SELF_GRD2 / 100 * 5
        End If

        AVG_FACINGS = AVG_FACINGS + PTS_CALC

        Dim HRS_DAY As Object = 0

        Dim OPEN_MON_FRI As Object = HOURS_OPEN_MON_FRI
        Dim HRS_MON_FRI As Object = HOURS_ATTD_NOT_OFRD
        ' Hours offered are the open hours less the not-offered hours, weighted by the attendant
        ' ratio as a percent; for example, 14 open hours, 4 not offered and a ratio of 50 give 14
        ' - 2 = 12.
        Dim HRS_MON_FRI_OFRD As Object = OPEN_MON_FRI - (HRS_MON_FRI * ATTD_SERV_PRC_RATIO * 0.01)

        ' This piecewise-linear curve meets at each breakpoint (3→18, 10→46, 13→70, 16→89.5,
        ' 18→98.5), and its slope falls after 13 hours; 12 hours gives 46 + 2*8 = 62. The first
        ' branch has no floor, so negative hours yield negative points.
        If HRS_MON_FRI_OFRD <= 3 Then
            HRS_DAY = HRS_MON_FRI_OFRD * 6
        ElseIf HRS_MON_FRI_OFRD > 3 And HRS_MON_FRI_OFRD <= 10 Then
            HRS_DAY = 18 + (HRS_MON_FRI_OFRD - 3) * 4
        ElseIf HRS_MON_FRI_OFRD > 10 And HRS_MON_FRI_OFRD <= 13 Then
            HRS_DAY = 46 + (HRS_MON_FRI_OFRD - 10) * 8
        ElseIf HRS_MON_FRI_OFRD > 13 And HRS_MON_FRI_OFRD <= 16 Then
            HRS_DAY = 70 + (HRS_MON_FRI_OFRD - 13) * 6.5
        ElseIf HRS_MON_FRI_OFRD > 16 And HRS_MON_FRI_OFRD <= 18 Then
            HRS_DAY = 89.5 + (HRS_MON_FRI_OFRD - 16) * 4.5
        Else
            HRS_DAY = 98.5 + (HRS_MON_FRI_OFRD - 18) * 2.5
        End If

        Dim HRS_DAY_SAT As Object = 0

        Dim OPEN_SAT As Object = HOURS_OPEN_SAT
        ' Saturday and Sunday subtract the same not-offered hours as weekdays; only their opening
        ' hours differ.
        Dim HRS_SAT As Object = HOURS_ATTD_NOT_OFRD
        Dim HRS_SAT_OFRD As Object = OPEN_SAT - (HRS_SAT * ATTD_SERV_PRC_RATIO * 0.01)

        If HRS_SAT_OFRD <= 3 Then
            HRS_DAY_SAT = HRS_SAT_OFRD * 6
        ElseIf HRS_SAT_OFRD > 3 And HRS_SAT_OFRD <= 10 Then
            HRS_DAY_SAT = 18 + (HRS_SAT_OFRD - 3) * 4
        ElseIf HRS_SAT_OFRD > 10 And HRS_SAT_OFRD <= 13 Then
            HRS_DAY_SAT = 46 + (HRS_SAT_OFRD - 10) * 8
        ElseIf HRS_SAT_OFRD > 13 And HRS_SAT_OFRD <= 16 Then
            HRS_DAY_SAT = 70 + (HRS_SAT_OFRD - 13) * 6.5
        ElseIf HRS_SAT_OFRD > 16 And HRS_SAT_OFRD <= 18 Then
            HRS_DAY_SAT = 89.5 + (HRS_SAT_OFRD - 16) * 4.5
        Else
            HRS_DAY_SAT = 98.5 + (HRS_SAT_OFRD - 18) * 2.5
        End If

        Dim HRS_DAY_SUN As Object = 0

        Dim OPEN_SUN As Object = HOURS_OPEN_SUN
        Dim HRS_SUN As Object = HOURS_ATTD_NOT_OFRD
        Dim HRS_SUN_OFRD As Object = OPEN_SUN - (HRS_SUN * ATTD_SERV_PRC_RATIO * 0.01)

        If HRS_SUN_OFRD <= 3 Then
            HRS_DAY_SUN = HRS_SUN_OFRD * 6
        ElseIf HRS_SUN_OFRD > 3 And HRS_SUN_OFRD <= 10 Then
            HRS_DAY_SUN = 18 + (HRS_SUN_OFRD - 3) * 4
        ElseIf HRS_SUN_OFRD > 10 And HRS_SUN_OFRD <= 13 Then
            HRS_DAY_SUN = 46 + (HRS_SUN_OFRD - 10) * 8
        ElseIf HRS_SUN_OFRD > 13 And HRS_SUN_OFRD <= 16 Then
            HRS_DAY_SUN = 70 + (HRS_SUN_OFRD - 13) * 6.5
        ElseIf HRS_SUN_OFRD > 16 And HRS_SUN_OFRD <= 18 Then
            HRS_DAY_SUN = 89.5 + (HRS_SUN_OFRD - 16) * 4.5
        Else
            HRS_DAY_SUN = 98.5 + (HRS_SUN_OFRD - 18) * 2.5
        End If

        ' Weekdays weigh 0.85, Saturday 0.1 and Sunday 0.05, and the blend is scaled by 0.6; if
        ' each day scores 62, this adds 0.6*62 = 37.2.
        AVG_FACINGS = AVG_FACINGS + (0.6 * (0.85 * HRS_DAY + 0.1 * HRS_DAY_SAT + 0.05 * HRS_DAY_SUN))

        AVG_GONDOLA = 0

        If CST_WINE_LIQUOR = 1 Then
            AVG_GONDOLA = AVG_GONDOLA + 7
        End If

        If CST_HOT_DRINKS = 1 Then
            AVG_GONDOLA = AVG_GONDOLA + 5
        End If

        ' Sizes 1 to 3 add 2 points per step; any other size adds nothing.
        Select Case CST_GONDOLAS_SIZE
            Case Is = 1
                AVG_GONDOLA = AVG_GONDOLA + 2
            Case Is = 2
                AVG_GONDOLA = AVG_GONDOLA + 4
            Case Is = 3
                AVG_GONDOLA = AVG_GONDOLA + 6
            Case Else
                AVG_GONDOLA = AVG_GONDOLA
        End Select

        AVG_FACINGS = AVG_FACINGS + AVG_GONDOLA

        Dim FACINGS_SCR, WSH_CALC, OIL_CHG_CALC, SALES_VOL As Object

        FACINGS_SCR = 0

        If QSR_PIZZA = 1 Then
            FACINGS_SCR = FACINGS_SCR + 3
        End If

        If QSR_HAMBURGER = 1 Then
            FACINGS_SCR = FACINGS_SCR + 3
        End If

        If QSR_EMPANADAS = 1 Then
            FACINGS_SCR = FACINGS_SCR + 1
        End If

        If QSR_CHICKEN = 1 Then
            FACINGS_SCR = FACINGS_SCR + 2
        End If

        If QSR_DONUTS = 1 Then
            FACINGS_SCR = FACINGS_SCR + 1
        End If

        If QSR_SANDWICH = 1 Then
            FACINGS_SCR = FACINGS_SCR + 3
        End If

        If QSR_OTHER = 1 Then
            FACINGS_SCR = FACINGS_SCR + 1
        End If

        Dim CHAINS As Object = 0

        ' Only DBNull counts as an absent chain, so a non-null empty value still counts as one
        ' chain.
        If IsDBNull(QSR_CHAIN1) And IsDBNull(QSR_CHAIN2) Then
            CHAINS = 0
        ElseIf Not IsDBNull(QSR_CHAIN1) And Not IsDBNull(QSR_CHAIN2) Then
            CHAINS = 2
        Else
            CHAINS = 1
        End If

        ' The chain bonus applies only when the food-type points so far pass a threshold: above 4
        ' for one chain, above 6 for two.
        If CHAINS = 1 And FACINGS_SCR > 4 Then
            FACINGS_SCR = FACINGS_SCR + 3
        ElseIf CHAINS = 2 And FACINGS_SCR > 6 Then
            FACINGS_SCR = FACINGS_SCR + 4
        Else
            FACINGS_SCR = FACINGS_SCR + 0
        End If

        If QSR_BREAKFAST_SERVED = 1 Then
            FACINGS_SCR = FACINGS_SCR + 2
        End If

        If QSR_DINNER_SERVED = 1 Then
            FACINGS_SCR = FACINGS_SCR + 2
        End If

        If QSR_LUNCH_SERVED = 1 Then
            FACINGS_SCR = FACINGS_SCR + 3
        End If

        SALES_VOL = 0

        ' Sales are measured against the market average times 2, and the Nz check skips a null or
        ' zero average; sales equal to twice the average give 4, which is also the cap.
        If Nulls.NZ(MKT_QSR_SALES_AVG, 0) > 0 Then
            SALES_VOL = 2 * (QSR_SALES / MKT_QSR_SALES_AVG)
        End If

        If SALES_VOL > 4 Then
            SALES_VOL = 4
        End If

        FACINGS_SCR = FACINGS_SCR + SALES_VOL

        AVG_FACINGS = AVG_FACINGS + FACINGS_SCR

        WSH_CALC = 0

        If WSH_TRUCKS = 1 Then

            ' Wash volume earns 4 points per multiple of the market average and is capped at 12,
            ' which is reached at three times the average; nothing is added unless the trucks flag
            ' is set.
            If MKT_WSH_VOL_AVG > 0 Then
                WSH_CALC = 4 * (WSH_VOL / MKT_WSH_VOL_AVG)
            End If

            If WSH_CALC > 12 Then
                WSH_CALC = 12
            End If

        End If

        AVG_FACINGS = AVG_FACINGS + WSH_CALC
        AVG_DEPTH = 0

        '#### ABM-171 HUB CARD PROGRAM

        If CREDIT_CARD_BANK = 1 Then
            AVG_DEPTH = AVG_DEPTH + 10
        End If
        AVG_FACINGS = AVG_FACINGS + AVG_DEPTH

        ' Whatever Credit_New returns is added directly, after the card bonus.
        AVG_FACINGS = AVG_FACINGS + Credit_New()

        ' The restaurant bonus doubles from 10 to 20 when the convenience rating is positive.
        If SERV_RESTAURANT = 1 Then
            If INTERSTATE_CONVENIENCE_RATING > 0 Then
                AVG_FACINGS = AVG_FACINGS + 20
            Else
                AVG_FACINGS = AVG_FACINGS + 10
            End If
        End If

        If SERV_KIOSK = 1 Then
            ' The country-code bonus stacks with the store-type bonus below, so a kiosk can gain
            ' up to 7.
            If MKT_CNTRY_CODE = 9 Then
                AVG_FACINGS = AVG_FACINGS + 3
            End If
            If CST_STORE_TYPE = 1 Then
                AVG_FACINGS = AVG_FACINGS + 0
            ElseIf CST_STORE_TYPE = 2 Then
                AVG_FACINGS = AVG_FACINGS + 3
            ElseIf CST_STORE_TYPE = 0 Then
                AVG_FACINGS = AVG_FACINGS + 4
            Else
                AVG_FACINGS = AVG_FACINGS
            End If
        End If

        If SERV_TIRE_REPAIR = 1 Then
            AVG_FACINGS = AVG_FACINGS + 2
        End If

        If SERV_TRUCK_OIL_CHG = 1 Then
            ' The truck oil-change flag adds these 10 points and also turns on the volume-based
            ' oil-change points further down, so both apply.
            AVG_FACINGS = AVG_FACINGS + 10
        End If

        '' LUNCH BAR FACINGS

        If SERV_LUNCH_BAR = 1 And INTERSTATE_CONVENIENCE_RATING > 0 Then
            ' A negative convenience rating with a lunch bar matches neither branch and adds
            ' nothing.
            AVG_FACINGS = AVG_FACINGS + 10
        ElseIf SERV_LUNCH_BAR = 1 And INTERSTATE_CONVENIENCE_RATING = 0 Then
            AVG_FACINGS = AVG_FACINGS + 5
        Else
            AVG_FACINGS = AVG_FACINGS
        End If

        If SERV_ATM = 1 Then
            AVG_FACINGS = AVG_FACINGS + 5
        End If

        If SERV_CHECK_CASHING = 1 Then
            AVG_FACINGS = AVG_FACINGS + 3
        End If

        ' TO BE ANNOUNCED'

        If SERV_TBA = 1 Then
            AVG_FACINGS = AVG_FACINGS + 10
        End If

        ' OIL CHANGE CALCULATION

        OIL_CHG_CALC = 0

        If SERV_TRUCK_OIL_CHG = 1 Then

            If MKT_OIL_CHANGE_AVG > 0 Then
                ' Oil-change volume earns 6 points per multiple of the market average and is
                ' capped at 18.
                OIL_CHG_CALC = 6 * (OIL_CHANGE_VOL / MKT_OIL_CHANGE_AVG)
            End If

            If OIL_CHG_CALC > 18 Then
                OIL_CHG_CALC = 18
            End If

        End If

        AVG_FACINGS = AVG_FACINGS + OIL_CHG_CALC

        'HERE WE MULTIPLY BY FACTORS IN SCORE PAYMENT FORMS

        If PAYMENT_LOCATION = 2 Then
            ' These factors compound in order; payment location 2 together with pre-pay only gives
            ' 0.96*0.86 = 0.8256 of the total, and the exact-change factor can apply on top.
            AVG_FACINGS = AVG_FACINGS * 0.96
        End If

        ' The two pre-pay conditions exclude each other: pre-pay alone takes 0.86, and pre-pay
        ' with post-pay takes 0.97.
        If PMT_PRE_PAY = 1 And PMT_POST_PAY <> 1 Then
            AVG_FACINGS = AVG_FACINGS * 0.86
        End If
        If PMT_PRE_PAY = 1 And PMT_POST_PAY = 1 Then
            AVG_FACINGS = AVG_FACINGS * 0.97
        End If
        If PMT_EXACT_CHG_AFT_HRS = 1 Then
            AVG_FACINGS = AVG_FACINGS * 0.97
        End If

        'MULTIPLIERS
        Dim TOTAL_MULT As Object = 1.0
        ' The 10 percent bonus is applied after all reductions, so it scales the already-reduced
        ' total.
        If PAYMENT_LOCATION = 1 AndAlso PMT_CRED_CARD_ACCEPTOR = 1 Then
            TOTAL_MULT = TOTAL_MULT * 1.1 'ADD 10% BONUS IF ACCEPTS CREDIT CARD AND SELLS IN FORECOURT - NEW
        End If
        AVG_FACINGS = AVG_FACINGS * TOTAL_MULT

        ' The final clamp turns 320 into 300 and 4 into 10, so the returned score always lies
        ' between 10 and 300.
        If AVG_FACINGS > 300 Then
            AVG_FACINGS = 300
        ElseIf AVG_FACINGS < 10 Then
            AVG_FACINGS = 10
        Else
            AVG_FACINGS = AVG_FACINGS
        End If

        ' Assigning to the function name sets the value the function returns.
        DSL_MERCH_SCR = AVG_FACINGS

    End Function
#End Region

End Module

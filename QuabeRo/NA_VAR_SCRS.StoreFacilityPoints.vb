' Computes facility points and fuel-volume scores from values such as CST_COOL_DOOR_CNT that are
' not passed as parameters, so each result reflects whatever those values hold when it is called,
' and no function keeps state between calls. Cst_Fac_08 to Cst_Fac_14 turn ratings and counts into
' points, and Cst_Fac_15 sums them. Cst_Fac_16 to Cst_Fac_19 turn parking and fueling-position
' counts into a multiplier that Cst_Fac_20 applies, and Cst_Fac_23 adds that product to other
' factor scores. Cstore_Attd and CStore_Self run the same three-octane price-response curve over
' attended or self-serve prices. The remaining functions map card, octane and QSR site answers to
' fixed points.
Partial Public Module NA_VAR_SCRS
    ''' <summary>
    ''' Ratings 1 to 5 map to -5, 0, 5, 10 and 14, and any other value scores 0, the same as rating
    ''' 2. The boxed Object is converted back with CDbl.
    ''' </summary>
    Public Function Cst_Fac_08_InsideApp() As Double
        Dim points As Object
        Select Case CST_INSIDE_APP_RATE
            Case 1 : points = -5
            Case 2 : points = 0
            Case 3 : points = 5
            Case 4 : points = 10
            Case 5 : points = 14
            Case Else : points = 0
        End Select
        Return CDbl(points)
    End Function
    ''' <summary>
    ''' Each of the first 12 doors earns 2.5 points and each door beyond that earns 1 point. For
    ''' example, 12 doors give 30 and 20 doors give 30 + 8 = 38.
    ''' </summary>
    Public Function Cst_Fac_09_CoolerDoors() As Double
        Dim dTmp As Double
        If CST_COOL_DOOR_CNT <= 12 Then
            dTmp = 2.5 * CST_COOL_DOOR_CNT
        Else
            dTmp = 30 + ((CST_COOL_DOOR_CNT - 12) * 1.0)
        End If
        ' The cap is first reached at 25 doors (30 + 13), so 30 doors also score 43 rather than
        ' 48.
        If dTmp > 43 Then dTmp = 43
        Return dTmp
    End Function
    ''' <summary>
    ''' Only an answer of exactly 1 earns the 10 points, and every other value, including 0, earns
    ''' none.
    ''' </summary>
    Public Function Cst_Fac_10_Deli() As Double
        Dim points As Object
        Select Case CST_DELI_ANS
            Case 1 : points = 10
            Case Else : points = 0
        End Select
        Return CDbl(points)
    End Function
    ''' <summary>
    ''' Uses the same 10-or-0 rule as the deli, keyed on CST_BAKERY_ANS.
    ''' </summary>
    Public Function Cst_Fac_11_Bakery() As Double
        Dim points As Object
        Select Case CST_BAKERY_ANS
            Case 1 : points = 10
            Case Else : points = 0
        End Select
        Return CDbl(points)
    End Function

    ''' <summary>
    ''' Rack levels 1 to 3 earn 4 points each, up to 12, and any other value earns 0.
    ''' </summary>
    Public Function Cst_Fac_12_Bread() As Double
        Dim points As Object
        Select Case CST_BREAD_RACK_LK
            Case 1 : points = 4
            Case 2 : points = 8
            Case 3 : points = 12
            Case Else : points = 0
        End Select
        Return CDbl(points)
    End Function
    ''' <summary>
    ''' Rack levels 1 to 3 earn 3 points each, up to 9.
    ''' </summary>
    Public Function Cst_Fac_13_Chip() As Double
        Dim points As Object
        Select Case CST_CHIP_RACK_LK
            Case 1 : points = 3
            Case 2 : points = 6
            Case 3 : points = 9
            Case Else : points = 0
        End Select
        Return CDbl(points)
    End Function

    ''' <summary>
    ''' Rack levels 1 to 3 earn 2 points each, up to 6.
    ''' </summary>
    Public Function Cst_Fac_14_Cake() As Double
        Dim points As Object
        Select Case CST_CAKE_RACK_LK
            Case 1 : points = 2
            Case 2 : points = 4
            Case 3 : points = 6
            Case Else : points = 0
        End Select
        Return CDbl(points)
    End Function
    ''' <summary>
    ''' Sums factor scores 05 through 14 unweighted. Cst_Fac_20 later scales this total by the
    ''' parking multiplier, so changing any of these factors also changes Cst_Fac_20 and Cst_Fac_23.
    ''' </summary>
    Public Function Cst_Fac_15_ProductPoints() As Double
        Return Cst_Fac_05_Registers() + _
               Cst_Fac_06_SellSpace() + _
               Cst_Fac_07_Spigots() + _
               Cst_Fac_08_InsideApp() + _
               Cst_Fac_09_CoolerDoors() + _
               Cst_Fac_10_Deli() + _
               Cst_Fac_11_Bakery() + _
               Cst_Fac_12_Bread() + _
               Cst_Fac_13_Chip() + _
               Cst_Fac_14_Cake()
    End Function
    Public Function Cst_Fac_16_OutletLoc() As Double
        Dim dTmp As Double
        ' Each dedicated parking space counts 1 and each fueling position counts 0.25. For
        ' example, 2 spaces plus 8 positions give (2 + 2) / 10 = 0.4.
        dTmp = (CST_DED_PARK_CNT + 0.25 * (GAS_SF_C_FPOS_CNT + GAS_SF_NC_FPOS_CNT)) / 10
        ' The floor keeps the later power positive and stops a site with no parking and no
        ' positions from scoring 0.
        If dTmp < 0.2 Then dTmp = 0.2
        Return dTmp
    End Function
    Public Function Cst_Fac_17_Loctyp() As Double
        ' The 0.3 power compresses the range: 0.4 becomes about 0.76, and the 0.2 floor becomes
        ' about 0.62.
        Return Math.Pow(Cst_Fac_16_OutletLoc(), 0.3)
    End Function
    Public Function Cst_Fac_18_StoreType() As Double
        ' For store type 3 at location type 1, the factor is raised to at least 0.8. VB's And
        ' evaluates every operand, and Cst_Fac_17_Loctyp is evaluated again for the false branch.
        Return If(CST_STORE_TYPE_LK = 3 And _
                  LOCTYP_LK = 1 And _
                  Cst_Fac_17_Loctyp() < 0.8, 0.8, Cst_Fac_17_Loctyp())
    End Function
    Public Function Cst_Fac_19_DedParking() As Double
        ' For example, the 0.8 floor becomes 1.0 here, and 0.4 parking becomes about 0.95.
        Return 1.25 * Cst_Fac_18_StoreType()
    End Function
    Public Function Cst_Fac_20_CstPoints() As Double
        ' Product points are scaled by the parking multiplier. For example, 60 points times 0.95
        ' gives about 57.
        Return Cst_Fac_15_ProductPoints() * Cst_Fac_19_DedParking()
    End Function
    Public Function Cst_Fac_21_FastFood() As Double
        Dim dTmp As Double
        ' Each inside seat subtracts 0.25 point, so 20 seats give -5, and 50 seats give -12.5,
        ' which the next line limits to -10.
        dTmp = QSR_INSIDE_SEAT_CNT * -0.25
        If QSR_INSIDE_SEAT_CNT > 0 And dTmp < -10 Then dTmp = -10
        ' The store type 3, location type 1 pair that gets the floor in Cst_Fac_18 and the uplift
        ' in Cst_Fac_23 gets no seating penalty at all.
        If CST_STORE_TYPE_LK = 3 And LOCTYP_LK = 1 Then dTmp = 0
        Return dTmp
    End Function
    Public Function Cst_Fac_22_FuelPosPts() As Double
        ' Adds a tenth of the fueling score only when the selling-area lookup is 3 or more;
        ' otherwise it adds 0.
        Return If(CST_SELL_AREA_LK >= 3, 0.1 * Cst_Fac_04_Fueling(), 0)
    End Function
    Public Function Cst_Fac_23_FacilityScore() As Double
        Dim TmpTTL As Object
        ' Access, visibility and appearance are added directly, while the product factors reach
        ' this sum only through the parking-scaled Cst_Fac_20.
        TmpTTL = Cst_Fac_01_Access() + _
                 Cst_Fac_02_Vis() + _
                 Cst_Fac_03_Appear() + _
                 Cst_Fac_20_CstPoints() + _
                 Cst_Fac_21_FastFood() + _
                 Cst_Fac_22_FuelPosPts()
        ' The same type 3, location type 1 pair gets an 8% uplift on the whole total. TmpTTL is an
        ' Object and is converted to Double on return.
        If LOCTYP_LK = 1 And CST_STORE_TYPE_LK = 3 Then TmpTTL *= 1.08
        Return TmpTTL
    End Function

    ''' <summary>
    ''' Scores attended-service volume by running each of three octane prices through a piecewise
    ''' exponential response curve. Each octane's result is weighted by its share of stores, and the
    ''' weighted results are summed.
    ''' </summary>
    Public Function Cstore_Attd() As Double
        Dim X As Double
        Dim CPGDIP As Double
        Dim CPGDIM As Double
        Dim CPGDIV As Double
        Dim DIP As Double
        Dim WTROCV As Double
        Dim ROCV As Double
        Dim RCI As Double
        Dim WRKRCI As Double
        Dim CPWTROCV As Double
        Dim TOTAL_NO_OF_STORES As Double
        Dim PRICE0 As Double : Dim PRICE1 As Double : Dim PRICE2 As Double
        Dim PRICE3 As Double : Dim PRICE4 As Double : Dim PRICE5 As Double
        ' When P1_OFFR_ANS is not 0, every PRICE stays 0, no slot is counted or scored, and the
        ' function returns 0.
        If P1_OFFR_ANS = 0 Then
            PRICE0 = MKT_Gas_Base_AT_Oct1_Prc_AMT : PRICE1 = MKT_Gas_Base_AT_Oct2_Prc_AMT : PRICE2 = MKT_Gas_Base_AT_Oct3_Prc_AMT
            PRICE3 = MKT_Gas_Base_SF_Oct1_Prc_AMT : PRICE4 = MKT_Gas_Base_SF_Oct2_Prc_AMT : PRICE5 = MKT_Gas_Base_SF_Oct3_Prc_AMT
        End If
        Dim X1 As Double : Dim X2 As Double : Dim X3 As Double
        Dim X4 As Double : Dim X5 As Double : Dim X6 As Double
        Dim Y1 As Double : Dim Y2 As Double : Dim Y3 As Double
        Dim Y4 As Double : Dim Y5 As Double : Dim Y6 As Double
        Dim Z1 As Double : Dim Z2 As Double : Dim Z3 As Double
        Dim Z4 As Double : Dim Z5 As Double : Dim Z6 As Double
        Dim Per1 As Double : Dim Per2 As Double : Dim Oct1 As Double : Dim Oct2 As Double : Dim Oct3 As Double
        Dim CmpDIP1 As Double : Dim CmpDIP2 As Double : Dim CmpDIP3 As Double
        Dim CmpDIP4 As Double : Dim CmpDIP5 As Double : Dim CmpDIP6 As Double
        Dim CmpDIV1 As Double : Dim CmpDIV2 As Double : Dim CmpDIV3 As Double
        Dim CmpDIV4 As Double : Dim CmpDIV5 As Double : Dim CmpDIV6 As Double
        Dim CmpDIM1 As Double : Dim CmpDIM2 As Double : Dim CmpDIM3 As Double
        Dim CmpDIM4 As Double : Dim CmpDIM5 As Double : Dim CmpDIM6 As Double
        Dim NO_OF_STORES_0 As Double : Dim NO_OF_STORES_1 As Double : Dim NO_OF_STORES_2 As Double
        Dim NO_OF_STORES_3 As Double : Dim NO_OF_STORES_4 As Double : Dim NO_OF_STORES_5 As Double
        ' Per1 and Per2 are the attended and self-serve shares, and Oct1 to Oct3 are the octane
        ' shares.
        Per1 = MKT_Gas_AT_Pct : Per2 = MKT_Gas_SF_Pct : Oct1 = MKT_Gas_OCT1_Pct : Oct2 = MKT_Gas_OCT2_Pct : Oct3 = MKT_Gas_OCT3_Pct ' OUTPUT FROM: MARKET
        X1 = MKT_Gas_Base_AT_Oct1_Prc_AMT : X2 = MKT_Gas_Base_AT_Oct2_Prc_AMT : X3 = MKT_Gas_Base_AT_Oct3_Prc_AMT
        ' Y and Z are the prices 6% above and below each base price, and they set the width of the
        ' curve's bands.
        Y1 = 1.06 * X1 : Y2 = 1.06 * X2 : Y3 = 1.06 * X3
        Z1 = 0.94 * X1 : Z2 = 0.94 * X2 : Z3 = 0.94 * X3
        CPGDIP = 1.82547 : CPGDIV = 1.164 : CPGDIM = -.6931

        ' Taking X1 = 3.00 as an example, Z1 = 2.82 and Y1 = 3.18, so CmpDIP1 = 0.18 × 0.62895 ≈
        ' 0.1132 and CmpDIM1 = -0.18.
        CmpDIP1 = (X1 - Z1) * .62895 : CmpDIV1 = 0 : CmpDIM1 = X1 - Y1 ' OCT 1
        CmpDIP2 = (X2 - Z2) * .62895 : CmpDIV2 = 0 : CmpDIM2 = X2 - Y2 ' OCT 2
        CmpDIP3 = (X3 - Z3) * .62895 : CmpDIV3 = 0 : CmpDIM3 = X3 - Y3 ' OCT 3

        CmpDIP4 = (X4 - Z4) * .62895 : CmpDIV4 = 0 : CmpDIM4 = X4 - Y4
        CmpDIP5 = (X5 - Z5) * .62895 : CmpDIV5 = 0 : CmpDIM5 = X5 - Y5
        CmpDIP6 = (X6 - Z6) * .62895 : CmpDIV6 = 0 : CmpDIM6 = X6 - Y6

        ' Store weights come from share products. For example, Per1 = 60 and Oct1 = 80 give 60 ×
        ' 80 × 0.02 = 96.
        NO_OF_STORES_0 = Per1 * Oct1 * .02 : NO_OF_STORES_1 = Per1 * Oct2 * .02 : NO_OF_STORES_2 = Per1 * Oct3 * .02
        NO_OF_STORES_3 = Per2 * Oct1 * .02 : NO_OF_STORES_4 = Per2 * Oct2 * .02 : NO_OF_STORES_5 = Per2 * Oct3 * .02

        RCI = 0 : TOTAL_NO_OF_STORES = 0 : CPWTROCV = 0
        ' All six slots with a positive price enter the total, but only slots 0 to 2 are scored
        ' below. The result is therefore those slots' share of the total, scaled to 200.
        If PRICE0 > 0 Then _
            TOTAL_NO_OF_STORES = TOTAL_NO_OF_STORES + NO_OF_STORES_0
        If PRICE1 > 0 Then _
            TOTAL_NO_OF_STORES = TOTAL_NO_OF_STORES + NO_OF_STORES_1
        If PRICE2 > 0 Then _
            TOTAL_NO_OF_STORES = TOTAL_NO_OF_STORES + NO_OF_STORES_2
        If PRICE3 > 0 Then _
            TOTAL_NO_OF_STORES = TOTAL_NO_OF_STORES + NO_OF_STORES_3
        If PRICE4 > 0 Then _
            TOTAL_NO_OF_STORES = TOTAL_NO_OF_STORES + NO_OF_STORES_4
        If PRICE5 > 0 Then _
            TOTAL_NO_OF_STORES = TOTAL_NO_OF_STORES + NO_OF_STORES_5

        ' ----- OCTANE ONE ENGINE CALL ----- '
        If PRICE0 > 0 And X1 > 0 Then
            ' PRICE0 and X1 are read from the same market price, so DIP is 0 here. With X1 > 0,
            ' CmpDIM1 is nonzero, so the CmpDIM1 branch applies and gives exp(1.164) ≈ 3.20.
            WTROCV = 0 : ROCV = 0 : DIP = X1 - PRICE0
            ' Above CmpDIP1 and between 0 and CmpDIP1, the exponent follows the same line, 1.164 +
            ' DIP × 0.66147 / CmpDIP1. The two ranges differ only in their clamps: 9.21 above, and
            ' 0.5 to 6.2 between. At DIP = CmpDIP1 the exponent is 1.82547, giving about 6.21.
            If DIP > CmpDIP1 Then
                X = (DIP * (CPGDIP - CPGDIV) + CmpDIP1 * CPGDIV) / CmpDIP1
                ' The exponent is limited to 174 before Math.Exp, so the Double result stays
                ' finite before it is clamped.
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV > 9.21 Then WTROCV = 9.21
            ElseIf DIP < CmpDIM1 Then
                WTROCV = 0
            ElseIf DIP > 0 Then
                X = (DIP - CmpDIP1) * (CPGDIV - CPGDIP) / (CmpDIV1 - CmpDIP1) + CPGDIP
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV < .5 Then WTROCV = .5
                If WTROCV > 6.2 Then WTROCV = 6.2
            ElseIf CmpDIM1 <> 0 Then
                X = (DIP - CmpDIV1) * (CPGDIM - CPGDIV) / (CmpDIM1 - CmpDIV1) + CPGDIV
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV < .5 Then WTROCV = .5
                If WTROCV > 6.2 Then WTROCV = 6.2
            Else
                WTROCV = 3.2
            End If

            ' A base of 5% of the store weight, plus the weight above 0.5 per sixth. With WTROCV ≈
            ' 3.2027, this gives about 0.5005 × NO_OF_STORES_0.
            ROCV = .05 * NO_OF_STORES_0 + (WTROCV - .5) * (NO_OF_STORES_0 / 6)

            ' As a worked case, if Per1 equals Per2 and all six prices are positive, slots 0 to 2
            ' make up half the total, and the three octanes sum to about 0.5005 × 200 × 0.5 ≈ 50.
            ROCV = ROCV * (200 / TOTAL_NO_OF_STORES)
            CPWTROCV += ROCV
        End If

        ' ----- OCTANE TWO ENGINE CALL ----- '
        If PRICE1 > 0 And X2 > 0 Then
            ' Repeats the octane one steps, using X2, PRICE1, the octane two band limits and
            ' NO_OF_STORES_1.
            WTROCV = 0 : ROCV = 0 : DIP = X2 - PRICE1
            If DIP > CmpDIP2 Then
                X = (DIP * (CPGDIP - CPGDIV) + CmpDIP2 * CPGDIV) / CmpDIP2
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV > 9.21 Then WTROCV = 9.21
            ElseIf DIP < CmpDIM2 Then
                WTROCV = 0
            ElseIf DIP > 0 Then
                X = (DIP - CmpDIP2) * (CPGDIV - CPGDIP) / (CmpDIV2 - CmpDIP2) + CPGDIP
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV < .5 Then WTROCV = .5
                If WTROCV > 6.2 Then WTROCV = 6.2
            ElseIf CmpDIM2 <> 0 Then
                X = (DIP - CmpDIV2) * (CPGDIM - CPGDIV) / (CmpDIM2 - CmpDIV2) + CPGDIV
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV < .5 Then WTROCV = .5
                If WTROCV > 6.2 Then WTROCV = 6.2
            Else
                WTROCV = 3.2
            End If

            ROCV = .05 * NO_OF_STORES_1 + (WTROCV - .5) * (NO_OF_STORES_1 / 6)

            ROCV = ROCV * (200 / TOTAL_NO_OF_STORES)
            CPWTROCV += ROCV
        End If

        ' ----- OCTANE THREE ENGINE CALL ----- '
        If PRICE2 > 0 And X3 > 0 Then
            ' Repeats the octane one steps, using X3, PRICE2, the octane three band limits and
            ' NO_OF_STORES_2.
            WTROCV = 0 : ROCV = 0 : DIP = X3 - PRICE2
            If DIP > CmpDIP3 Then
                X = (DIP * (CPGDIP - CPGDIV) + CmpDIP3 * CPGDIV) / CmpDIP3
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV > 9.21 Then WTROCV = 9.21
            ElseIf DIP < CmpDIM3 Then
                WTROCV = 0
            ElseIf DIP > 0 Then
                X = (DIP - CmpDIP3) * (CPGDIV - CPGDIP) / (CmpDIV3 - CmpDIP3) + CPGDIP
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV < .5 Then WTROCV = .5
                If WTROCV > 6.2 Then WTROCV = 6.2
            ElseIf CmpDIM3 <> 0 Then
                X = (DIP - CmpDIV3) * (CPGDIM - CPGDIV) / (CmpDIM3 - CmpDIV3) + CPGDIV
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV < .5 Then WTROCV = .5
                If WTROCV > 6.2 Then WTROCV = 6.2
            Else
                WTROCV = 3.2
            End If

            ROCV = .05 * NO_OF_STORES_2 + (WTROCV - .5) * (NO_OF_STORES_2 / 6)

            ROCV = ROCV * (200 / TOTAL_NO_OF_STORES)
            CPWTROCV += ROCV
        End If

        WRKRCI = CPWTROCV

        ' Assigns the function's implicit return variable, then returns it, so both hold the
        ' summed score.
        Cstore_Attd = WRKRCI
        Return Cstore_Attd

    End Function
    ''' <summary>
    ''' Uses the same curve and scaling as Cstore_Attd, but over self-serve prices, so slots 0 to 2
    ''' are the self-serve octanes here.
    ''' </summary>
    Public Function CStore_Self() As Double
        Dim X As Double
        Dim CPGDIP As Double
        Dim CPGDIM As Double
        Dim CPGDIV As Double
        Dim DIP As Double
        Dim WTROCV As Double
        Dim Rate_Of_Change_In_Volume4Self As Double
        Dim WRKRCI As Double
        Dim CPWTROCV As Double
        Dim TOTAL_NO_OF_STORES As Double
        Dim PRICE0 As Double : Dim PRICE1 As Double : Dim PRICE2 As Double
        Dim PRICE3 As Double : Dim PRICE4 As Double : Dim PRICE5 As Double
        Dim X1 As Double : Dim X2 As Double : Dim X3 As Double
        Dim Y1 As Double : Dim Y2 As Double : Dim Y3 As Double
        Dim Z1 As Double : Dim Z2 As Double : Dim Z3 As Double
        Dim CmpDIP1 As Double : Dim CmpDIP2 As Double : Dim CmpDIP3 As Double
        Dim CmpDIV1 As Double : Dim CmpDIV2 As Double : Dim CmpDIV3 As Double
        Dim CmpDIM1 As Double : Dim CmpDIM2 As Double : Dim CmpDIM3 As Double
        Dim NO_OF_STORES_0 As Double : Dim NO_OF_STORES_1 As Double : Dim NO_OF_STORES_2 As Double
        Dim NO_OF_STORES_3 As Double : Dim NO_OF_STORES_4 As Double : Dim NO_OF_STORES_5 As Double

        ' As in Cstore_Attd, a nonzero P1_OFFR_ANS leaves every price at 0 and makes the result 0.
        If P1_OFFR_ANS = 0 Then
            PRICE0 = MKT_Gas_Base_SF_Oct1_Prc_AMT : PRICE1 = MKT_Gas_Base_SF_Oct2_Prc_AMT : PRICE2 = MKT_Gas_Base_SF_Oct3_Prc_AMT
            PRICE3 = MKT_Gas_Base_AT_Oct1_Prc_AMT : PRICE4 = MKT_Gas_Base_AT_Oct2_Prc_AMT : PRICE5 = MKT_Gas_Base_AT_Oct3_Prc_AMT
        End If
        X1 = MKT_Gas_Base_SF_Oct1_Prc_AMT : X2 = MKT_Gas_Base_SF_Oct2_Prc_AMT : X3 = MKT_Gas_Base_SF_Oct3_Prc_AMT
        Y1 = 1.06 * MKT_Gas_Base_SF_Oct1_Prc_AMT : Y2 = 1.06 * MKT_Gas_Base_SF_Oct2_Prc_AMT : Y3 = 1.06 * MKT_Gas_Base_SF_Oct3_Prc_AMT
        Z1 = 0.94 * MKT_Gas_Base_SF_Oct1_Prc_AMT : Z2 = 0.94 * MKT_Gas_Base_SF_Oct2_Prc_AMT : Z3 = 0.94 * MKT_Gas_Base_SF_Oct3_Prc_AMT

        Dim Per1 As Double : Dim Per2 As Double : Dim Oct1 As Double : Dim Oct2 As Double : Dim Oct3 As Double

        Per1 = MKT_Gas_AT_Pct : Per2 = MKT_Gas_SF_Pct : Oct1 = MKT_Gas_OCT1_Pct : Oct2 = MKT_Gas_OCT2_Pct : Oct3 = MKT_Gas_OCT3_Pct ' OUTPUT FROM: MARKET
        CPGDIP = 1.82547 : CPGDIV = 1.164 : CPGDIM = -.6931

        CmpDIP1 = (X1 - Z1) * .62895 : CmpDIV1 = 0 : CmpDIM1 = X1 - Y1 ' OCT 1
        CmpDIP2 = (X2 - Z2) * .62895 : CmpDIV2 = 0 : CmpDIM2 = X2 - Y2 ' OCT 2
        CmpDIP3 = (X3 - Z3) * .62895 : CmpDIV3 = 0 : CmpDIM3 = X3 - Y3 ' OCT 3

        ' Here Per1 feeds slots 3 to 5 and Per2 feeds slots 0 to 2, the reverse of Cstore_Attd, so
        ' the scored slots are weighted by the self-serve share.
        NO_OF_STORES_3 = Per1 * Oct1 * .02 : NO_OF_STORES_4 = Per1 * Oct2 * .02 : NO_OF_STORES_5 = Per1 * Oct3 * .02
        NO_OF_STORES_0 = Per2 * Oct1 * .02 : NO_OF_STORES_1 = Per2 * Oct2 * .02 : NO_OF_STORES_2 = Per2 * Oct3 * .02

        TOTAL_NO_OF_STORES = 0
        CPWTROCV = 0

        If PRICE0 > 0 Then TOTAL_NO_OF_STORES = TOTAL_NO_OF_STORES + NO_OF_STORES_0
        If PRICE1 > 0 Then TOTAL_NO_OF_STORES = TOTAL_NO_OF_STORES + NO_OF_STORES_1
        If PRICE2 > 0 Then TOTAL_NO_OF_STORES = TOTAL_NO_OF_STORES + NO_OF_STORES_2
        If PRICE3 > 0 Then TOTAL_NO_OF_STORES = TOTAL_NO_OF_STORES + NO_OF_STORES_3
        If PRICE4 > 0 Then TOTAL_NO_OF_STORES = TOTAL_NO_OF_STORES + NO_OF_STORES_4
        If PRICE5 > 0 Then TOTAL_NO_OF_STORES = TOTAL_NO_OF_STORES + NO_OF_STORES_5

        ' ----- OCTANE ONE ENGINE CALL ----- '
        If PRICE0 > 0 And X1 > 0 Then
            ' DIP is 0 here too, because PRICE0 and X1 read the same self-serve price, so each
            ' octane again gets exp(1.164) ≈ 3.20 from the CmpDIM1 branch.
            WTROCV = 0 : Rate_Of_Change_In_Volume4Self = 0 : DIP = X1 - PRICE0
            If DIP > CmpDIP1 Then
                X = (DIP * (CPGDIP - CPGDIV) + CmpDIP1 * CPGDIV) / CmpDIP1
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV > 9.21 Then WTROCV = 9.21
            ElseIf DIP < CmpDIM1 Then
                WTROCV = 0
            ElseIf DIP > 0 Then
                X = (DIP - CmpDIP1) * (CPGDIV - CPGDIP) / (CmpDIV1 - CmpDIP1) + CPGDIP
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV < .5 Then WTROCV = .5
                If WTROCV > 6.2 Then WTROCV = 6.2
            ElseIf CmpDIM1 <> 0 Then
                X = (DIP - CmpDIV1) * (CPGDIM - CPGDIV) / (CmpDIM1 - CmpDIV1) + CPGDIV
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV < .5 Then WTROCV = .5
                If WTROCV > 6.2 Then WTROCV = 6.2
            Else
                WTROCV = 3.2
            End If

            Rate_Of_Change_In_Volume4Self = .05 * NO_OF_STORES_0 + (WTROCV - .5) * (NO_OF_STORES_0 / 6)

            ' Divides by the total over all six price slots, so the attended slots dilute this
            ' score exactly as the self-serve slots dilute Cstore_Attd.
            Rate_Of_Change_In_Volume4Self = Rate_Of_Change_In_Volume4Self * (200 / TOTAL_NO_OF_STORES)
            CPWTROCV = CPWTROCV + Rate_Of_Change_In_Volume4Self
        End If

        ' ----- OCTANE TWO ENGINE CALL ----- '
        If PRICE1 > 0 And X2 > 0 Then
            WTROCV = 0 : Rate_Of_Change_In_Volume4Self = 0 : DIP = X2 - PRICE1
            If DIP > CmpDIP2 Then
                X = (DIP * (CPGDIP - CPGDIV) + CmpDIP2 * CPGDIV) / CmpDIP2
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV > 9.21 Then WTROCV = 9.21
            ElseIf DIP < CmpDIM2 Then
                WTROCV = 0
            ElseIf DIP > 0 Then
                X = (DIP - CmpDIP2) * (CPGDIV - CPGDIP) / (CmpDIV2 - CmpDIP2) + CPGDIP
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV < .5 Then WTROCV = .5
                If WTROCV > 6.2 Then WTROCV = 6.2
            ElseIf CmpDIM2 <> 0 Then
                X = (DIP - CmpDIV2) * (CPGDIM - CPGDIV) / (CmpDIM2 - CmpDIV2) + CPGDIV
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV < .5 Then WTROCV = .5
                If WTROCV > 6.2 Then WTROCV = 6.2
            Else
                WTROCV = 3.2
            End If

            Rate_Of_Change_In_Volume4Self = .05 * NO_OF_STORES_1 + (WTROCV - .5) * (NO_OF_STORES_1 / 6)

            Rate_Of_Change_In_Volume4Self = Rate_Of_Change_In_Volume4Self * (200 / TOTAL_NO_OF_STORES)
            CPWTROCV = CPWTROCV + Rate_Of_Change_In_Volume4Self
        End If

        ' ----- OCTANE THREE ENGINE CALL ----- '
        If PRICE2 > 0 And X3 > 0 Then
            WTROCV = 0 : Rate_Of_Change_In_Volume4Self = 0 : DIP = X3 - PRICE2
            If DIP > CmpDIP3 Then
                X = (DIP * (CPGDIP - CPGDIV) + CmpDIP3 * CPGDIV) / CmpDIP3
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV > 9.21 Then WTROCV = 9.21
            ElseIf DIP < CmpDIM3 Then
                WTROCV = 0
            ElseIf DIP > 0 Then
                X = (DIP - CmpDIP3) * (CPGDIV - CPGDIP) / (CmpDIV3 - CmpDIP3) + CPGDIP
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV < .5 Then WTROCV = .5
                If WTROCV > 6.2 Then WTROCV = 6.2
            ElseIf CmpDIM3 <> 0 Then
                X = (DIP - CmpDIV3) * (CPGDIM - CPGDIV) / (CmpDIM3 - CmpDIV3) + CPGDIV
                X = If(X < 174, X, 174)
                WTROCV = Math.Exp(X)
                If WTROCV < .5 Then WTROCV = .5
                If WTROCV > 6.2 Then WTROCV = 6.2
            Else
                WTROCV = 3.2
            End If

            Rate_Of_Change_In_Volume4Self = .05 * NO_OF_STORES_2 + (WTROCV - .5) * (NO_OF_STORES_2 / 6)

            Rate_Of_Change_In_Volume4Self = Rate_Of_Change_In_Volume4Self * (200 / TOTAL_NO_OF_STORES)
            CPWTROCV = CPWTROCV + Rate_Of_Change_In_Volume4Self
        End If

        WRKRCI = CPWTROCV

        CStore_Self = WRKRCI

        Return CStore_Self
    End Function
    Public Function Merch_Oct4_Offr_Ans() As Double
        ' Returns 1 for any positive octane type lookup and 0 for zero or negative values.
        ' Cst_Fac_08 and the other factors above do not use this flag.
        Return If(GAS_OCT4_TYPE_LK > 0, 1, 0)
    End Function
    Public Function Merch_Oct5_Offr_Ans() As Double
        Return If(GAS_OCT5_TYPE_LK > 0, 1, 0)
    End Function
    Public Function Merch_IMV_Bank_or_Credit_Card() As Double
        ' Bank and debit acceptance together still earn only 10, because the Or yields a single
        ' condition.
        Return If(BANK_CARD_ACCPT_ANS = 1 Or DEBT_CARD_ACPTR_ANS = 1, 10, 0)
    End Function
    Public Function Merch_IMV_Calc() As Double
        ' Possible totals are 0, 10 or 20: the company card earns 10, and bank or debit cards earn
        ' another 10.
        Return Merch_IMV_Company() + Merch_IMV_Bank_or_Credit_Card()
    End Function
    Public Function Merch_IMV_Company() As Double
        Return If(COMP_CARD_ACCPT_ANS = 1, 10, 0)
    End Function
    ''' <summary>
    ''' Ratings 1 to 5 map to -5, 0, 4, 7 and 9.
    ''' </summary>
    Public Function QSR_Visibility() As Double
        Dim points As Double
        ' A rating outside 1 to 5 leaves points at its default 0.
        If VIS_RATE = 1 Then points = -5
        If VIS_RATE = 2 Then points = 0
        If VIS_RATE = 3 Then points = 4
        If VIS_RATE = 4 Then points = 7
        If VIS_RATE = 5 Then points = 9
        Return points
    End Function
    ''' <summary>
    ''' Ratings 1 to 5 map to -5, 2, 9, 15 and 20, and any other value keeps the Double default of
    ''' 0.
    ''' </summary>
    Public Function QSR_Appearance() As Double
        Dim points As Double
        If APP_RATE = 1 Then points = -5
        If APP_RATE = 2 Then points = 2
        If APP_RATE = 3 Then points = 9
        If APP_RATE = 4 Then points = 15
        If APP_RATE = 5 Then points = 20

        Return points
    End Function
    Public Function QSR_LotSize() As Double
        Dim points As Double = 0.0
        ' Frontage is weighted 1.1 and depth 0.8 before the 1.1 power. For example, front 2 and
        ' depth 3 give (2.2 + 2.4)^1.1 × 2.5 ≈ 13.4.
        points = (((LOT_FRONT_RANGE_LK * 1.1) + (LOT_DEPTH_RANGE_LK * 0.8)) ^ 1.1) * 2.5
        ' The smallest front and depth pair scores 0 instead of the formula's value of about 5.07.
        If LOT_FRONT_RANGE_LK = 1 And LOT_DEPTH_RANGE_LK = 1 Then points = 0.0
        Return points
    End Function
End Module

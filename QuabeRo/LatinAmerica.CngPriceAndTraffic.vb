' Turns shared module-level inputs into three independent scores for a CNG site. The price score
' comes from where the site's price sits against the market average. The traffic score comes from
' two addresses' annual counts, adjusted for barriers, lanes, signals and interstate access. The
' credit score comes from credit days and credit percentage. Each function takes no arguments,
' writes no shared state and returns a late-bound Object, so the functions can run in any order
' once the inputs hold numbers.
Partial Public Module LatinAmerica
    ''' <summary>
    ''' Untyped module-level Dim fields are Private Object values. The functions below only read
    ''' these fields and never assign them.
    ''' </summary>
    Dim DSL_BSNS_CREDIT_PCT
    Dim DSL_BSNS_CREDIT_DAYS
    Dim MKT_CNG_PRICE_AVG
    Dim MKT_CNG_HI_PCT
    Dim MKT_CNG_LO_PCT
    Dim CNG_ADDR1_TRAFF
    Dim CNG_ADDR2_TRAFF
    Dim NEAR_FAR_CORNER, SITE_LOCATION, ACCESS_TO_3RD_STREET, ADDRESS1_BARRIER, ADDRESS2_BARRIER, ACCESS_2_PRIMARY_ST As Object

    Private Function CNG_PriceScore() As Object
        Dim PriceScore, TotalPriceScore, MktAvgPrice, VarianceSum As Object
        PriceScore = CNG_PRICE
        Dim LocalVariance, MktAvgRatio, NPP1, PriceRange1, PriceRange2 As Object
        MktAvgRatio = MKT_SERVICE_RATIO_CNG
        NPP1 = MKT_PRODUCT_RATIO_CNG
        MktAvgPrice = MKT_CNG_PRICE_AVG
        ' The high and low percentages scale the market average into the two price bands that
        ' bound the score curve.
        PriceRange1 = MKT_CNG_HI_PCT * MKT_CNG_PRICE_AVG
        PriceRange2 = MKT_CNG_LO_PCT * MKT_CNG_PRICE_AVG
        ' LocalVariance cancels out of the final score when it is non-zero, because VarianceSum is
        ' set to the same value.
        LocalVariance = NPP1 * MktAvgRatio * 0.02
        Dim CC, BP8, BQ8, CR, BD8, BE8, BF8 As Object
        'Price Comp And Local Var
        BQ8 = MktAvgPrice - PriceRange1
        CC = 1.82547
        BD8 = 1.164
        BE8 = -0.6931
        ' CR is the price gap at which the rising curve reaches exp(CC), about 6.2.
        CR = (MktAvgPrice - PriceRange2) * 0.62895
        BF8 = 0
        VarianceSum = 0
        TotalPriceScore = 0
        If PriceScore > 0 Then VarianceSum = VarianceSum + LocalVariance
        If PriceScore > 0 And MktAvgPrice > 0 Then
            Dim BD9, BP9, RDecFact, JC As Object
            BD9 = 0
            RDecFact = 0
            ' BP9 is positive when the site is cheaper than the market average.
            BP9 = MktAvgPrice - PriceScore
            ' A gap below BQ8 scores BD9 = 0, so the final score becomes 10-0.5*33.3, about -6.7.
            If BP9 < BQ8 Then
                BD9 = 0
            Else : If BP9 <= 0 Then
                    ' The curve is linear in the exponent: exp(BD8) is about 3.2 at gap 0, and
                    ' exp(BE8) is 0.5 at gap BQ8. This branch needs BQ8 ≤ BP9 ≤ 0, so it is
                    ' reached only when BQ8 ≤ 0.
                    JC = (BP9 * (BE8 - BD8) / (BQ8)) + BD8
                    BD9 = Math.Exp((JC))
                    If BD9 < 0.5 Then BD9 = 0.5
                    If BD9 > 6.2 Then BD9 = 6.2
                ElseIf BP9 > 0 And BP9 <= CR Then
                    ' The curve runs from about 3.2 at gap 0 up to about 6.2 at gap CR.
                    JC = (BP9 * ((CC - BD8) / (CR))) + BD8
                    BD9 = Math.Exp((JC))
                    If BD9 < 0.5 Then BD9 = 0.5
                    If BD9 > 6.2 Then BD9 = 6.2
                ElseIf BP9 > CR Then
                    ' Past CR, the same line is extrapolated, with a higher cap of 9.21 and no
                    ' floor.
                    JC = (BP9 * ((CC - BD8) / (CR))) + BD8
                    BD9 = Math.Exp((JC))
                    If BD9 > 9.21 Then BD9 = 9.21
                Else : BD9 = 3.2
                End If
            End If
            ' With VarianceSum equal to LocalVariance, this reduces to 10+(BD9-0.5)*33.33. BD9
            ' values of 0.5, 3.2, 6.2 and 9.21 give 10, 100, 200 and about 300. A price or average
            ' of zero or less leaves the score at 0.
            RDecFact = (0.05 * LocalVariance + ((BD9 - 0.5) * (LocalVariance / 6))) * (200 / VarianceSum)
            TotalPriceScore = TotalPriceScore + RDecFact
        End If
        BP8 = TotalPriceScore
        CNG_PriceScore = BP8
    End Function

    ''' <summary>
    ''' Combines the primary and secondary addresses' traffic into one value. Barriers, lane counts,
    ''' traffic controls and the interstate rating each multiply the counts. The result is raised to
    ''' the 0.7 power, and a third-street access bonus is added afterwards.
    ''' </summary>
    Private Function CNG_Traffic() As Object
        Dim PriNonBarrierVar, SecNonBarrierVar, TrafficValue As Object
        Dim HiTrafDur1, AdjTrafCount1, ServCount1
        Dim RevenueGrowthFactor, RvnEnhncAdj, RvnEnhncAdj1 As Object
        Dim ServCount3 As Object
        Dim CNG_TrafficScore
        Dim InterstateConvenience As Object
        Dim NearFarCorner As Object
        InterstateConvenience = INTERSTATE_CONVENIENCE_RATING
        NearFarCorner = NEAR_FAR_CORNER
        'Setting Barrier Factors
        Dim AddressBarrier1, AddressBarrier2 As Object
        AddressBarrier1 = ADDRESS1_BARRIER
        AddressBarrier2 = ADDRESS2_BARRIER
        'Setting Annual Traffic Counts for Addresses 1 & 2
        Dim AnnualTrafficCount1, AnnualTrafficCount2 As Object
        AnnualTrafficCount1 = CNG_ADDR1_TRAFF
        ServCount1 = ADDRESS1_THRU_LANES
        AnnualTrafficCount2 = CNG_ADDR2_TRAFF
        ServCount3 = ADDRESS2_THRU_LANES
        Dim NearTrafficControl1, NearTrafficControl2, GasStationLocation As Object
        Dim ESS3, Access3rdStreet As Object
        NearTrafficControl1 = ADDRESS1_NEAR_TRAFFIC_CONTROL
        NearTrafficControl2 = ADDRESS2_NEAR_TRAFFIC_CONTROL
        GasStationLocation = SITE_LOCATION
        ESS3 = ACCESS_2_PRIMARY_ST
        Access3rdStreet = ACCESS_TO_3RD_STREET

        PriNonBarrierVar = 1.0
        SecNonBarrierVar = 1.0
        TrafficValue = 0.0
        ' At site location 4, barrier 1 or 3 halves the secondary count. Barrier 0 or 2 is forced
        ' to 1, so every case below also gets the 0.5 barrier factor.
        If GasStationLocation = 4 And AnnualTrafficCount2 > 0 Then
            If AddressBarrier2 = 1 Or AddressBarrier2 = 3 Then
                AnnualTrafficCount2 = AnnualTrafficCount2 / 2
            End If
            If AddressBarrier2 = 2 Or AddressBarrier2 = 0 Then AddressBarrier2 = 1
        End If
        'If else statement to generate Primary Non-Barrier Factor
        Dim PriNonZeroVar, SecNonZeroVar, PriNonZeroVar1, SecNonZeroVar1, PriNonZeroVar2, SecNonZeroVar2 As Object
        ' Barrier codes 1 and 3 give 0.5, code 2 gives 0.75, and any other code keeps 1.0.
        If AddressBarrier1 = 1 Then
            PriNonBarrierVar = 0.5
        ElseIf AddressBarrier1 = 2 Then
            PriNonBarrierVar = 0.75
        ElseIf AddressBarrier1 = 3 Then
            PriNonBarrierVar = 0.5
        End If

        If AddressBarrier2 = 1 Then
            SecNonBarrierVar = 0.5
        ElseIf AddressBarrier2 = 2 Then
            SecNonBarrierVar = 0.75
        ElseIf AddressBarrier2 = 3 Then
            SecNonBarrierVar = 0.5
        End If


        PriNonZeroVar = 1.0
        SecNonZeroVar = 1.0
        PriNonZeroVar1 = 1.0
        SecNonZeroVar1 = 1.0
        PriNonZeroVar2 = 1.0
        SecNonZeroVar2 = 1.0
        ' More through lanes lower the factor: 2 lanes give 0.9, 3 give 0.8, 4 give 0.7 and more
        ' than 4 give 0.6. Other lane counts keep 1.0.
        If ServCount1 = 2 Then
            PriNonZeroVar = PriNonZeroVar * 0.9
        ElseIf ServCount1 = 3 Then
            PriNonZeroVar = PriNonZeroVar * 0.8
        ElseIf ServCount1 = 4 Then
            PriNonZeroVar = PriNonZeroVar * 0.7
        ElseIf ServCount1 > 4 Then
            PriNonZeroVar = PriNonZeroVar * 0.6
        End If

        If ServCount3 = 2 Then
            SecNonZeroVar = SecNonZeroVar * 0.9
        ElseIf ServCount3 = 3 Then
            SecNonZeroVar = SecNonZeroVar * 0.8
        ElseIf ServCount3 = 4 Then
            SecNonZeroVar = SecNonZeroVar * 0.7
        ElseIf ServCount3 > 4 Then
            SecNonZeroVar = SecNonZeroVar * 0.6
        End If

        ' When both conditions hold, the two multipliers combine to 0.8*1.2 = 0.96 instead of 1.2.
        If NearFarCorner = 1 And NearTrafficControl1 = 1 Then
            PriNonZeroVar2 = PriNonZeroVar2 * 0.8
        End If
        If NearTrafficControl1 = 1 Then
            PriNonZeroVar2 = PriNonZeroVar2 * 1.2
        End If

        If NearTrafficControl2 = 1 Then
            SecNonZeroVar2 = SecNonZeroVar2 * 1.2
        End If
        PriNonZeroVar = PriNonZeroVar * PriNonZeroVar2
        SecNonZeroVar = SecNonZeroVar * SecNonZeroVar2

        HiTrafDur1 = 0.0
        AdjTrafCount1 = 0.0

        RevenueGrowthFactor = 1.0

        If InterstateConvenience = 0 Then
            RevenueGrowthFactor = 1.0
        ElseIf InterstateConvenience = 1 Then
            RevenueGrowthFactor = 1.1
        ElseIf InterstateConvenience = 2 Then
            RevenueGrowthFactor = 1.2
        ElseIf InterstateConvenience = 3 Then
            RevenueGrowthFactor = 1.4
        ElseIf InterstateConvenience = 4 Then
            RevenueGrowthFactor = 1.7
        ElseIf InterstateConvenience = 5 Then
            RevenueGrowthFactor = 1.0
        End If
        RvnEnhncAdj = RevenueGrowthFactor * PriNonZeroVar
        RvnEnhncAdj1 = RevenueGrowthFactor * SecNonZeroVar

        ' Ratings 0 to 5 map to 1.0, 1.1, 1.2, 1.4, 1.7 and 1.0. Any other rating leaves both
        ' adjusted counts at 0.
        If InterstateConvenience = 0 Then
            HiTrafDur1 = AnnualTrafficCount1 * 1.0 * PriNonZeroVar
        ElseIf InterstateConvenience = 1 Then
            HiTrafDur1 = AnnualTrafficCount1 * 1.1 * PriNonZeroVar
        ElseIf InterstateConvenience = 2 Then
            HiTrafDur1 = AnnualTrafficCount1 * 1.2 * PriNonZeroVar
        ElseIf InterstateConvenience = 3 Then
            HiTrafDur1 = AnnualTrafficCount1 * 1.4 * PriNonZeroVar
        ElseIf InterstateConvenience = 4 Then
            HiTrafDur1 = AnnualTrafficCount1 * 1.7 * PriNonZeroVar
        ElseIf InterstateConvenience = 5 Then
            HiTrafDur1 = AnnualTrafficCount1 * 1.0 * PriNonZeroVar
        End If


        If InterstateConvenience = 0 Then
            AdjTrafCount1 = AnnualTrafficCount2 * 1.0 * SecNonZeroVar
        ElseIf InterstateConvenience = 1 Then
            AdjTrafCount1 = AnnualTrafficCount2 * 1.1 * SecNonZeroVar
        ElseIf InterstateConvenience = 2 Then
            AdjTrafCount1 = AnnualTrafficCount2 * 1.2 * SecNonZeroVar
        ElseIf InterstateConvenience = 3 Then
            AdjTrafCount1 = AnnualTrafficCount2 * 1.4 * SecNonZeroVar
        ElseIf InterstateConvenience = 4 Then
            AdjTrafCount1 = AnnualTrafficCount2 * 1.7 * SecNonZeroVar
        ElseIf InterstateConvenience = 5 Then
            AdjTrafCount1 = AnnualTrafficCount2 * 1.0 * SecNonZeroVar
        End If

        ' Version1 ≥ 5 scales counts to thousands. For example, 20000 vehicles with 2 lanes and no
        ' other factors gives 18, then 30*18 = 540, and 540^0.7 is about 81.8. The secondary term
        ' is weighted 0.5 plus 0.5 per unit of ACCESS_2_PRIMARY_ST.
        If Version1 >= 5 Then
            TrafficValue = (30 * ((HiTrafDur1 / 1000) * PriNonBarrierVar * 1 + ((1) * ((AdjTrafCount1 / 1000) * SecNonBarrierVar) * (0.5 + (ACCESS_2_PRIMARY_ST * 0.5))))) ^ 0.7
        Else
            TrafficValue = (30 * (HiTrafDur1 * PriNonBarrierVar * 1 + ((1) * ((AdjTrafCount1) * SecNonBarrierVar) * (0.5 + (ACCESS_2_PRIMARY_ST * 0.5))))) ^ 0.7
        End If

        ' The +5 bonus is added after the power, so it is not damped.
        If Access3rdStreet = 1 Then TrafficValue = TrafficValue + 5

        CNG_TrafficScore = TrafficValue

        CNG_Traffic = CNG_TrafficScore
    End Function

    ''' <summary>
    ''' Scores business credit from the allowed credit days and the credit percentage.
    ''' </summary>
    Private Function Credit_New() As Object
        Dim TotalCreditScore, CreditDays, CreditPredictionScore As Object
        ' Days above 45 score the same as 45, which caps the days factor at (45/20)^0.3, about
        ' 1.275.
        If DSL_BSNS_CREDIT_DAYS > 45 Then
            CreditDays = 45
        Else
            CreditDays = DSL_BSNS_CREDIT_DAYS
        End If
        ' With 20 days and 30 percent, both factors are 1, so the score is 30.
        CreditPredictionScore = (CreditDays / 20) ^ 0.3 * (30 * (DSL_BSNS_CREDIT_PCT / 30) ^ 0.55)
        TotalCreditScore = CreditPredictionScore
        Credit_New = TotalCreditScore
    End Function

End Module

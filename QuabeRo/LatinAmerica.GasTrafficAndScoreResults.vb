Partial Public Module LatinAmerica
    Private ADDRESS1_TRAFFIC As Object
    Private ADDRESS2_TRAFFIC As Object

    ''' <summary>
    ''' Builds the traffic score from both address sides: each side's traffic is scaled by barrier,
    ''' lane, traffic-control and convenience factors, then combined, raised to the 0.7 power and
    ''' given a street-access bonus. It reads the module fields each time it is called.
    ''' </summary>
    Private Function New_Traffic() As Object


        ' Only the convenience rating is defaulted, so a null rating becomes 0 and gets the
        ' neutral 1.0 factor.
        Dim convenienceRating = Nulls.NZ(INTERSTATE_CONVENIENCE_RATING, 0)

        Dim nearFarCorner = NEAR_FAR_CORNER
        Dim address1Barrier = ADDRESS1_BARRIER
        Dim address2Barrier = ADDRESS2_BARRIER
        Dim address1Traffic = ADDRESS1_TRAFFIC
        Dim address1ThruLanes = ADDRESS1_THRU_LANES
        Dim address2Traffic = ADDRESS2_TRAFFIC
        Dim address2ThruLanes = ADDRESS2_THRU_LANES
        Dim address1NearTrafficControl = ADDRESS1_NEAR_TRAFFIC_CONTROL
        Dim address2NearTrafficControl = ADDRESS2_NEAR_TRAFFIC_CONTROL

        Dim siteLocation = SITE_LOCATION
        Dim access2PrimarySt = ACCESS_2_PRIMARY_ST
        Dim accessTo3rdStreet = ACCESS_TO_3RD_STREET

        Dim BARRIER_K1 As Object
        Dim BARRIER_K2 As Object
        Dim ExclusivePullOffK1, ExclusivePullOffK2 As Object
        Dim lanesK1, lanesK2 As Object
        Dim TrafControlK1, TrafControlK2 As Object

        Dim ADT_11 As Object
        Dim ADT_22 As Object

        Dim MIL_RATING As Object

        Dim TRAFFIC_SCORE As Object

        BARRIER_K1 = 1.0
        BARRIER_K2 = 1.0

        TRAFFIC_SCORE = 0.0


        ' For site location 4, barrier codes 1 and 3 halve the address 2 traffic and then still
        ' get BARRIER_K2 = 0.5. Example: 10000 counts as 5000, then weighs 2500. Codes 0 and 2 are
        ' changed to 1, so they get 0.5 as well.
        If siteLocation = 4 And address2Traffic > 0 Then
            If address2Barrier = 1 Or address2Barrier = 3 Then
                address2Traffic = address2Traffic / 2
            End If

            If address2Barrier = 2 Or address2Barrier = 0 Then
                address2Barrier = 1
            End If

        End If

        ' Barrier codes 1 and 3 weigh 0.5 and code 2 weighs 0.75. Any other code keeps 1.0.
        If address1Barrier = 1 Then

            BARRIER_K1 = 0.5
        ElseIf address1Barrier = 2 Then

            BARRIER_K1 = 0.75
        ElseIf address1Barrier = 3 Then

            BARRIER_K1 = 0.5
        End If

        If address2Barrier = 1 Then

            BARRIER_K2 = 0.5
        ElseIf address2Barrier = 2 Then

            BARRIER_K2 = 0.75
        ElseIf address2Barrier = 3 Then

            BARRIER_K2 = 0.5
        End If

        lanesK1 = 1.0
        lanesK2 = 1.0
        ExclusivePullOffK1 = 1.0
        ExclusivePullOffK2 = 1.0
        TrafControlK1 = 1.0
        TrafControlK2 = 1.0

        ' Zero or one through lane, or any value not matched here, keeps 1.0. More than four lanes
        ' bottoms out at 0.6.
        If address1ThruLanes = 2 Then
            lanesK1 = lanesK1 * 0.9
        ElseIf address1ThruLanes = 3 Then
            lanesK1 = lanesK1 * 0.8
        ElseIf address1ThruLanes = 4 Then
            lanesK1 = lanesK1 * 0.7
        ElseIf address1ThruLanes > 4 Then
            lanesK1 = lanesK1 * 0.6
        End If

        If address2ThruLanes = 2 Then
            lanesK2 = lanesK2 * 0.9
        ElseIf address2ThruLanes = 3 Then
            lanesK2 = lanesK2 * 0.8
        ElseIf address2ThruLanes = 4 Then
            lanesK2 = lanesK2 * 0.7
        ElseIf address2ThruLanes > 4 Then
            lanesK2 = lanesK2 * 0.6
        End If

        ' This runs before the general 1.2 boost, so a near/far corner code of 1 with a traffic
        ' control gives 0.8 * 1.2 = 0.96, not 1.2.
        If nearFarCorner = 1 And address1NearTrafficControl = 1 Then
            TrafControlK1 = TrafControlK1 * 0.8
        End If

        If address1NearTrafficControl = 1 Then

            TrafControlK1 = TrafControlK1 * 1.2
        End If

        If address2NearTrafficControl = 1 Then

            TrafControlK2 = TrafControlK2 * 1.2
        End If

        ' The traffic-control factor is folded into the lane factor, so ADT_11 and ADT_22 carry
        ' both. Example: 3 lanes with a control gives 0.8 * 1.2 = 0.96.
        lanesK1 = lanesK1 * TrafControlK1
        lanesK2 = lanesK2 * TrafControlK2


        'first, adjust the ADT based on NAMS
        ADT_11 = 0.0
        ADT_22 = 0.0

        MIL_RATING = 1.0
        ' When Interstated_convenience_rating = 5, code should treat it as a 0 like no matrix score (ie break option up by nearby Address on even halves).
        If convenienceRating = 0 Then
            MIL_RATING = 1.0
        ElseIf convenienceRating = 1 Then
            MIL_RATING = 1.1
        ElseIf convenienceRating = 2 Then
            MIL_RATING = 1.2
        ElseIf convenienceRating = 3 Then
            MIL_RATING = 1.4
        ElseIf convenienceRating = 4 Then
            MIL_RATING = 1.7
        ElseIf convenienceRating = 5 Then
            MIL_RATING = 1.0
        End If

        Dim BARRIER_K1_mod, BARRIER_K2_mod As Object

        BARRIER_K1_mod = MIL_RATING * lanesK1
        BARRIER_K2_mod = MIL_RATING * lanesK2

        ' These multipliers repeat the MIL_RATING table, so keep both tables in step. For a rating
        ' outside 0 to 5 no branch matches, ADT_11 and ADT_22 stay 0, and only the access bonus
        ' can score.
        If convenienceRating = 0 Then
            ADT_11 = address1Traffic * 1.0 * lanesK1
        ElseIf convenienceRating = 1 Then
            ADT_11 = address1Traffic * 1.1 * lanesK1
        ElseIf convenienceRating = 2 Then
            ADT_11 = address1Traffic * 1.2 * lanesK1
        ElseIf convenienceRating = 3 Then
            ADT_11 = address1Traffic * 1.4 * lanesK1
        ElseIf convenienceRating = 4 Then
            ADT_11 = address1Traffic * 1.7 * lanesK1
        ElseIf convenienceRating = 5 Then
            ADT_11 = address1Traffic * 1.0 * lanesK1
        End If

        If convenienceRating = 0 Then
            ADT_22 = address2Traffic * 1.0 * lanesK2
        ElseIf convenienceRating = 1 Then
            ADT_22 = address2Traffic * 1.1 * lanesK2
        ElseIf convenienceRating = 2 Then
            ADT_22 = address2Traffic * 1.2 * lanesK2
        ElseIf convenienceRating = 3 Then
            ADT_22 = address2Traffic * 1.4 * lanesK2
        ElseIf convenienceRating = 4 Then
            ADT_22 = address2Traffic * 1.7 * lanesK2
        ElseIf convenienceRating = 5 Then
            ADT_22 = address2Traffic * 1.0 * lanesK2
        End If

        'second, doubles count as a 30% increase in volume
        If Utilitarios.Version1 = 5 Then
            ' Traffic is taken in thousands. Side 2 weighs 0.5, or 1.0 when access2PrimarySt is 1.
            ' Example: ADT_11 = 20000 with all other factors 1 and no side 2 gives (30 * 20) ^
            ' 0.7, about 88.
            TRAFFIC_SCORE = (30 * ((((ADT_11 / 1000) * BARRIER_K1) * 1) + ((ADT_22 / 1000) * BARRIER_K2 * (0.5 + access2PrimarySt * 0.5)))) ^ 0.7
        ElseIf Utilitarios.Version1 >= 6 Then
            ' The same formula scaled by 1.3, so the example above gives about 114.
            TRAFFIC_SCORE = 1.3 * ((30 * ((((ADT_11 / 1000) * BARRIER_K1) * 1) + ((ADT_22 / 1000) * BARRIER_K2 * (0.5 + access2PrimarySt * 0.5)))) ^ 0.7)
        Else
            ' Traffic is not divided by 1000 here, so results are about 126 times those of version
            ' 5 for the same input (1000 ^ 0.7 is about 125.9).
            TRAFFIC_SCORE = (30 * ((ADT_11 * BARRIER_K1 * 1) + (ADT_22 * BARRIER_K2 * (0.5 + access2PrimarySt * 0.5)))) ^ 0.7
        End If


        ' The bonus is added after the power and the 1.3 scale, so it is always a flat 5 points.
        If accessTo3rdStreet = 1 Then
            'current trigger includes combined either side and windshield
            ' future implementation of combined distinquished between side and windshield
            TRAFFIC_SCORE = TRAFFIC_SCORE + 5

        End If

        Dim New_TRAFFIC_AVERAGED As Object

        New_TRAFFIC_AVERAGED = TRAFFIC_SCORE

        'fourth, post new traffic calc between the two addresses

        Dim New_Etraffic As Object

        New_Etraffic = New_TRAFFIC_AVERAGED
        Return New_Etraffic
    End Function

    '   --------------------------------------------------------------
    '   2grid, 021: Asset 1 Variable Score
    '   Destination: GAS STATION - Combined Map Grid in 1st Level primary address

    Private Function P1VS4_VAR_SCR_Result() As Object
        ' Int floors, so adding 0.5 rounds halves upward: 7.5 gives 8 and -2.5 gives -2.
        P1VS4_VAR_SCR_Result = Int(Gas_FacilityScore + 0.5)
    End Function

    '   2grid, 022: Asset 2 Variable Score
    '   Destination: GAS STATION -  Merchandizing in 1st Level primary address

    Private Function P1VS5_VAR_SCR_Result() As Object
        P1VS5_VAR_SCR_Result = Int(Gas_MerchScore + 0.5)
    End Function

    '   2grid, 023: Asset 3 Variable Score
    '   Destination: GAS STATION -  Pricing in 1st Level primary address

    Private Function P1VS6_VAR_SCR_Result() As Object
        P1VS6_VAR_SCR_Result = Int(Gas_PriceScore + 0.5)
    End Function

    '   2grid, 024: Asset 4 Variable Score
    '   Destination: GAS STATION - FACILITY-TRAFFIC/ACCESS in 1st Level primary address

    Private Function P1VS7_VAR_SCR_Result() As Object
        P1VS7_VAR_SCR_Result = Int(New_Traffic + 0.5)
    End Function

    '   2grid, 026: Asset 1 Variable Score
    '   Destination: GAS STATION - Combined Map Grid in 2nd Level secondary address

    Private Function P2VS4_VAR_SCR_Result() As Object
        P2VS4_VAR_SCR_Result = Int(DSL_FAC_SCR + 0.5)
    End Function

    '   2grid, 027: Asset 2 Variable Score
    '   Destination: GAS STATION -  Merchandizing in 2nd Level secondary address

    Private Function P2VS5_VAR_SCR_Result() As Object
        P2VS5_VAR_SCR_Result = Int(DSL_MERCH_SCR + 0.5)
    End Function

    '   2grid, 028: Asset 3 Variable Score
    '   Destination: GAS STATION - Pricing in 2nd Level secondary address

    Private Function P2VS6_VAR_SCR_Result() As Object
        P2VS6_VAR_SCR_Result = Int(Dsl_PriceScore + 0.5)
    End Function

    '   2grid, 029: Asset 4 Variable Score
    '   Destination: GAS STATION - FACILITY-TRAFFIC/ACCESS in 2nd Level secondary address

    Private Function P2VS7_VAR_SCR_Result() As Object
        P2VS7_VAR_SCR_Result = Int(New_Dsl_Traffic + 0.5)
    End Function

    '   2grid, 030: Asset 1 Variable Score
    '   Destination: GAS STATION - Combined Map Grid in convenience store primary address

    Private Function P3VS4_VAR_SCR_Result() As Object
        P3VS4_VAR_SCR_Result = Int(Cst_FacilityScore + 0.5)
    End Function

    '   2grid, 031: Asset 2 Variable Score
    '   Destination: GAS STATION - Merchandizing in convenience store primary address

    Private Function P3VS5_VAR_SCR_Result() As Object
        P3VS5_VAR_SCR_Result = Int(Cst_MerchScore + 0.5)
    End Function

    '   2grid, 032: Asset 3 Variable Score
    '   Destination: GAS STATION - Pricing in convenience store primary address

    Private Function P3VS6_VAR_SCR_Result() As Object
        P3VS6_VAR_SCR_Result = Int(Cst_PriceScore + 0.5)
    End Function

    '   2grid, 033: Asset 4 Variable Score
    '   Destination: GAS STATION - FACILITY-TRAFFIC/ACCESS in convenience store primary address

    Private Function P3VS7_VAR_SCR_Result() As Object
        P3VS7_VAR_SCR_Result = Int(Cst_TrafficScore + 0.5)
    End Function

    '   2grid, 034: Asset 1 Variable Score
    '   Destination: CNG - Combined Map Grid in 1st Level secondary address (WORKS ON 3RD PARAMETER'S VS10)

    Private Function P4VS4_VAR_SCR_Result() As Object
        P4VS4_VAR_SCR_Result = Int(CNG_FacilityScore + 0.5)
    End Function

    '   2grid, 035: Asset 2 Variable Score
    '   Destination: CNG -  Merchandizing in 1st Level secondary address (WORKS ON 3RD PARAMETER'S VS10)

    Private Function P4VS5_VAR_SCR_Result() As Object
        P4VS5_VAR_SCR_Result = Int(CNG_MerchScore + 0.5)
    End Function

    '   2grid, 036: Asset 3 Variable Score
    '   Destination: CNG -  Pricing in 1st Level secondary address (WORKS ON 3RD PARAMETER'S VS10)

    Private Function P4VS6_VAR_SCR_Result() As Object
        P4VS6_VAR_SCR_Result = Int(CNG_PriceScore + 0.5)
    End Function

    '   2grid, 037: Asset 4 Variable Score
    '   Destination: CNG - FACILITY-TRAFFIC/ACCESS in 1st Level secondary address (WORKS ON 3RD PARAMETER'S VS10)

    Private Function P4VS7_VAR_SCR_Result() As Object
        P4VS7_VAR_SCR_Result = Int(CNG_Traffic + 0.5)
    End Function

End Module

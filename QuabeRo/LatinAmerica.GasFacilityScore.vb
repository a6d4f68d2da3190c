' Adds up a numeric facility score for a fuel site from lot size, the accessibility, visibility,
' appearance and highway ratings, fuel capacity, forecourt layout, convenience store, car wash and
' service features, and returns the total. Every input is a name not declared in the function, and
' the function only reads them; all work is done in locals and collected in facilitycomponent.
' Fuel capacity runs through a diminishing-returns curve for each fueling-position type, is
' weighted by canopy, and is then weighted again by each octane grade's share and market ratio
' before a cap. Most rating tables add nothing for an unlisted value, but some give their top
' award for any unlisted value.
Partial Public Module LatinAmerica

    Private Function Gas_FacilityScore()
        Dim GAS_SELF_NO_CANOPY As Object
        Dim GAS_ATTD_NO_CANOPY As Object
        Dim GAS_SELF_CANOPY As Object
        Dim totalgas_sfp As Object
        Dim attendedgas_sfp As Object
        Dim tot_octane_sales_sfp As Object
        Dim totalgasdayscore As Object
        Dim attendedgasdayscore As Object
        Dim selfgasdayscore As Object
        Dim lowoctanepct As Double = 0.0
        Dim midoctanepct As Double = 0.0
        Dim highoctanepct As Double = 0.0
        Dim lowoctancomponent As Object
        Dim midoctancomponent As Object
        Dim highoctancomponent As Object
        Dim ratio_o1_gas, ratio_o2_gas, ratio_o3_gas
        ratio_o1_gas = MKT_PRODUCT_RATIO_GAS_GRD1
        ratio_o2_gas = MKT_PRODUCT_RATIO_GAS_GRD2
        ratio_o3_gas = MKT_PRODUCT_RATIO_GAS_GRD3
        Dim facilitycomponent As Object
        facilitycomponent = 0
        Dim Lotsize
        ' Lot frontage and depth are weighted, then scaled by 1.5; for example, front 5 and depth
        ' 5 give 1.5 * (6.6 + 5.4) = 18.
        Lotsize = 1.5 * (LOTFRONT * 1.32 + LOTDEPTH * 1.08)
        ' The cap keeps lot size to at most 21.6 points, however large the lot.
        If Lotsize > 21.6 Then Lotsize = 21.6
        facilitycomponent = facilitycomponent + Lotsize

        ' Each rating table adds a fixed amount for one value. Rating 1 subtracts 5, so a poor
        ' rating scores below an unrated 0, and any value outside 1 to 5 adds nothing.
        Select Case ACCESSIBILITY_RATING
            Case 0
            Case 1
                facilitycomponent = facilitycomponent - 5
            Case 2
                facilitycomponent = facilitycomponent + 5
            Case 3
                facilitycomponent = facilitycomponent + 15
            Case 4
                facilitycomponent = facilitycomponent + 22
            Case 5
                facilitycomponent = facilitycomponent + 26
        End Select

        Select Case VISIBILITY_RATING
            Case 1
                facilitycomponent = facilitycomponent - 5
            Case 2
                facilitycomponent = facilitycomponent + 5
            Case 3
                facilitycomponent = facilitycomponent + 10
            Case 4
                facilitycomponent = facilitycomponent + 14
            Case 5
                facilitycomponent = facilitycomponent + 17
        End Select

        Select Case APPEARANCE_RATING
            Case 1
                facilitycomponent = facilitycomponent - 5
            Case 2
                facilitycomponent = facilitycomponent + 6
            Case 3
                facilitycomponent = facilitycomponent + 14
            Case 4
                facilitycomponent = facilitycomponent + 26
            Case 5
                facilitycomponent = facilitycomponent + 30
        End Select
        ' The highway awareness and convenience tables only ever add points, from 0 up to 7.5 and
        ' 9.
        Select Case NZ(INTERSTATE_AWARENESS_RATING, 0)
            Case 0
            Case 1
                facilitycomponent = facilitycomponent + 2.5
            Case 2
                facilitycomponent = facilitycomponent + 3
            Case 3
                facilitycomponent = facilitycomponent + 4
            Case 4
                facilitycomponent = facilitycomponent + 5.5
            Case 5
                facilitycomponent = facilitycomponent + 7.5
        End Select

        Select Case NZ(INTERSTATE_CONVENIENCE_RATING, 0)
            Case 0
            Case 1
                facilitycomponent = facilitycomponent + 3
            Case 2
                facilitycomponent = facilitycomponent + 4
            Case 3
                facilitycomponent = facilitycomponent + 5
            Case 4
                facilitycomponent = facilitycomponent + 7
            Case 5
                facilitycomponent = facilitycomponent + 9
        End Select

        ' Each of the four fueling-position counts goes through the same curve. Counts 1 to 10
        ' score one point each, 11 to 18 add 0.75 each above 10 (18 gives 16), and 19 to 22 add
        ' 0.5 each above 18 (22 gives 18). Any other value, including one above 22, gives 18.
        Dim fcviisfp
        fcviisfp = GAS_ATTD_CANOPY_FP
        Select Case fcviisfp
            Case 0
                attendedgas_sfp = 0
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
                attendedgas_sfp = fcviisfp * 1
            Case 11, 12, 13, 14, 15, 16, 17, 18
                attendedgas_sfp = (10 + (((fcviisfp - 10) * 0.75)))
            Case 19, 20, 21, 22
                attendedgas_sfp = (16 + (((fcviisfp - 18) * 0.5)))
            Case Else
                attendedgas_sfp = 18
        End Select

        fcviisfp = GAS_ATTD_NO_CANOPY_FP
        Select Case fcviisfp
            Case 0
                GAS_ATTD_NO_CANOPY = 0
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
                GAS_ATTD_NO_CANOPY = fcviisfp * 1
            Case 11, 12, 13, 14, 15, 16, 17, 18
                GAS_ATTD_NO_CANOPY = (10 + (((fcviisfp - 10) * 0.75)))
            Case 19, 20, 21, 22
                GAS_ATTD_NO_CANOPY = (16 + (((fcviisfp - 18) * 0.5)))
            Case Else
                GAS_ATTD_NO_CANOPY = 18
        End Select

        fcviisfp = GAS_SELF_CANOPY_FP
        Select Case fcviisfp
            Case 0
                GAS_SELF_CANOPY = 0
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
                GAS_SELF_CANOPY = fcviisfp * 1
            Case 11, 12, 13, 14, 15, 16, 17, 18
                GAS_SELF_CANOPY = (10 + (((fcviisfp - 10) * 0.75)))
            Case 19, 20, 21, 22
                GAS_SELF_CANOPY = (16 + (((fcviisfp - 18) * 0.5)))
            Case Else
                GAS_SELF_CANOPY = 18
        End Select

        fcviisfp = GAS_SELF_NO_CANOPY_FP
        Select Case fcviisfp
            Case 0
                GAS_SELF_NO_CANOPY = 0
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
                GAS_SELF_NO_CANOPY = fcviisfp * 1
            Case 11, 12, 13, 14, 15, 16, 17, 18
                GAS_SELF_NO_CANOPY = (10 + (((fcviisfp - 10) * 0.75)))
            Case 19, 20, 21, 22
                GAS_SELF_NO_CANOPY = (16 + (((fcviisfp - 18) * 0.5)))
            Case Else
                GAS_SELF_NO_CANOPY = 18
        End Select
        attendedgasdayscore = 0
        selfgasdayscore = 0
        attendedgasdayscore = (GAS_SELF_CANOPY * 7) + (GAS_SELF_NO_CANOPY * 3.5)
        selfgasdayscore = (attendedgas_sfp * 7) + (GAS_ATTD_NO_CANOPY * 3.5)
        ' totalgas_sfp, not the capped day score, is the base that the octane shares split below.
        totalgas_sfp = attendedgasdayscore + selfgasdayscore
        totalgasdayscore = totalgas_sfp
        If totalgasdayscore > 126 Then totalgasdayscore = 126

        ' The octane shares divide by the raw position counts, not by the curved values. For
        ' example, 8 attended canopy positions with GAS_OCT1_SFP = 8 give a low-octane share of 1.
        tot_octane_sales_sfp = GAS_ATTD_CANOPY_FP + GAS_ATTD_NO_CANOPY_FP + GAS_SELF_CANOPY_FP + GAS_SELF_NO_CANOPY_FP
        If tot_octane_sales_sfp <> 0 Then
            lowoctanepct = GAS_OCT1_SFP / tot_octane_sales_sfp
            midoctanepct = GAS_OCT2_SFP / tot_octane_sales_sfp
            highoctanepct = GAS_OCT3_SFP / tot_octane_sales_sfp
        End If

        lowoctancomponent = totalgas_sfp * lowoctanepct
        midoctancomponent = totalgas_sfp * midoctanepct
        highoctancomponent = totalgas_sfp * highoctanepct

        ' Each grade's part is scaled by its market ratio as a percentage. Continuing the example,
        ' totalgas_sfp = 56 and a ratio of 100 give 0.01 * 56 * 100 = 56, and 56 * 1.35 = 75.6.
        totalgasdayscore = 0.01 * ((lowoctancomponent * ratio_o1_gas) + (midoctancomponent * ratio_o2_gas) + (highoctancomponent * ratio_o3_gas))
        totalgasdayscore = totalgasdayscore * 1.35
        ' The fuel term can add at most 138.6 points.
        If totalgasdayscore > 138.6 Then totalgasdayscore = 138.6

        facilitycomponent = facilitycomponent + totalgasdayscore

        ' Layout 3 scores the most (23) and also skips the bypass-lane points below, so those two
        ' awards never add together.
        Select Case FORECOURT_LAYOUT
            Case 0
            Case 1
                facilitycomponent = facilitycomponent + 6
            Case 2
                facilitycomponent = facilitycomponent + 4
            Case 3
                facilitycomponent = facilitycomponent + 23
            Case 4
                facilitycomponent = facilitycomponent + 8
            Case 5
                facilitycomponent = facilitycomponent + 2
        End Select

        If FORECOURT_LAYOUT <> 3 Then
            ' Any bypass-lane count other than 0 to 4 adds the top 13.
            Select Case BYPASS_LANES
                Case 0
                Case 1
                    facilitycomponent = facilitycomponent + 2
                Case 2
                    facilitycomponent = facilitycomponent + 5
                Case 3
                    facilitycomponent = facilitycomponent + 8
                Case 4
                    facilitycomponent = facilitycomponent + 11
                Case Else
                    facilitycomponent = facilitycomponent + 13
            End Select
        End If

        Dim csrawfp As Object
        csrawfp = 0
        Select Case CST_SELLING_AREA
            Case 1
                csrawfp = csrawfp + 1
            Case 2
                csrawfp = csrawfp + 3
            Case 3
                csrawfp = csrawfp + 5
            Case 4
                csrawfp = csrawfp + 6
            Case 5
                csrawfp = csrawfp + 6
        End Select
        Select Case CST_INSIDE_APPEARANCE
            Case 0, 1
                csrawfp = csrawfp + 0
            Case 2
                csrawfp = csrawfp + 1
            Case 3
                csrawfp = csrawfp + 2
            Case 4
                csrawfp = csrawfp + 3
            Case 5
                csrawfp = csrawfp + 3
        End Select

        ' Cooler doors have the largest store weight, with smaller steps above 4 doors, and any
        ' count other than 0 to 7 adds 40.
        Select Case CST_COOLER_DOORS
            Case 0
                csrawfp = csrawfp + 0
            Case 1
                csrawfp = csrawfp + 6
            Case 2
                csrawfp = csrawfp + 13
            Case 3
                csrawfp = csrawfp + 22
            Case 4
                csrawfp = csrawfp + 28
            Case 5
                csrawfp = csrawfp + 31
            Case 6
                csrawfp = csrawfp + 34
            Case 7
                csrawfp = csrawfp + 37
            Case Else
                csrawfp = csrawfp + 40
        End Select

        If CST_FF_MODULE = 1 Then csrawfp = csrawfp + 3
        facilitycomponent = facilitycomponent + csrawfp

        Dim servbayitemscore As Object
        servbayitemscore = 0

        ' Wash features add points independently, so equipment types can combine before the cap of
        ' 8.
        If WSH_BY_HAND = 1 Then servbayitemscore = servbayitemscore + 1
        If WSH_BRUSH = 1 Then servbayitemscore = servbayitemscore + 3
        If WSH_CLOTH = 1 Then servbayitemscore = servbayitemscore + 4
        If WSH_BRUSHLESS = 1 Then servbayitemscore = servbayitemscore + 5
        If WSH_DRYER = 1 Then servbayitemscore = servbayitemscore + 1
        If WSH_UNDERBODY = 1 Then servbayitemscore = servbayitemscore + 1
        If WSH_WAX = 1 Then servbayitemscore = servbayitemscore + 1

        ' The cap on item points comes before the type and bay multipliers, so multipliers can
        ' lift the wash score above 8.
        If servbayitemscore > 8 Then servbayitemscore = 8

        ' Wash type 2 raises the item points by 25% and type 1 cuts them by 25%. Any other type
        ' leaves them unchanged.
        If WSH_FAC_TYPE = 2 Then
            servbayitemscore = servbayitemscore * 1.25
        ElseIf WSH_FAC_TYPE = 1 Then
            servbayitemscore = servbayitemscore * 0.75
        End If

        ' Two bays multiply by 1.2, and any count other than 0, 1 or 2 multiplies by 1.3. For
        ' example, 8 points with type 2 and 3 bays give 8 * 1.25 * 1.3 = 13.
        Select Case WSH_BAYS
            Case 0, 1
                servbayitemscore = servbayitemscore
            Case 2
                servbayitemscore = servbayitemscore * 1.2
            Case Else
                servbayitemscore = servbayitemscore * 1.3
        End Select

        ' The final cap limits the wash to 13 points, whatever the multipliers produce.
        If servbayitemscore > 13 Then servbayitemscore = 13

        facilitycomponent = facilitycomponent + servbayitemscore

        ' Having auto repair bays lowers the score by 5.
        If SERV_AUTO_REPAIR_BAYS > 0 Then facilitycomponent = facilitycomponent - 5
        If QUICK_OIL_CHANGE_BAYS > 0 Then facilitycomponent = facilitycomponent + 2
        ' Normal oil-change bays earn 1 point only when there are no quick oil-change bays, so the
        ' two oil awards never add together.
        If QUICK_OIL_CHANGE_BAYS = 0 Then If NORMAL_OIL_CHANGE_BAYS > 0 Then facilitycomponent = facilitycomponent + 1
        ' Register points count only when the site has self-service nozzles: 1 register adds 3,
        ' and any count other than 0 or 1 adds 6.
        If GAS_SELF_NOZZLES > 0 Then
            Select Case NO_OF_REGISTERS
                Case 1
                    facilitycomponent = facilitycomponent + 3
                Case 0
                    facilitycomponent = facilitycomponent + 0
                Case 2
                    facilitycomponent = facilitycomponent + 6
                Case Else
                    facilitycomponent = facilitycomponent + 6
            End Select
        End If
        If QSR_Drive_Up = 1 Then facilitycomponent = facilitycomponent + 3

        Dim gas_facility_score As Object
        gas_facility_score = facilitycomponent

        ' The result is the raw running total. It is not capped or rounded, and it can come out
        ' negative when low ratings and repair bays outweigh the other points.
        Gas_FacilityScore = gas_facility_score
    End Function

End Module

' Computes a site score for a fuel station by adding points from module-level ratings and counts:
' lot size, access, visibility, appearance, interstate ratings, canopy and no-canopy counts,
' forecourt, bypass lanes, interior, wash services, service bays, registers and drive-up. The
' function takes no parameters, so every input it reads must already be set in the shared
' LatinAmerica module state before it is called. Most factors are table lookups through Select
' Case, and several are capped. The canopy counts pass through a piecewise curve, are weighted,
' and are then scaled by the market product ratio before being added.
Imports System.Math
Imports MySql.Data.MySqlClient
Imports BraviVel.Mysql_Consult

Partial Public Module LatinAmerica

    ''' <summary>
    ''' The result is returned by assigning to the function name, as an Object holding a late-bound
    ''' number. A rating that matches no Case adds nothing unless its Select has a Case Else.
    ''' </summary>
    Private Function CNG_FacilityScore()
        Dim FACILITY_SCORE As Object
        Dim TOTAL_SCORE As Object
        Dim CNG_SCORE_PORTION As Object
        Dim CNG_NO_CANOPY_PORTION As Object
        Dim Retail_Products_Score As Object
        Dim REVISED_TOTAL_SCORE As Object
        Dim SCORE_BASE As Object
        Dim PROD_MULT As Object
        Dim EXTERIOR_LOT_SIZE As Object
        Dim VISIBILIY As Object
        Dim SERVICES As Object


        ' This ratio is applied as a percentage later, through the 0.01 factor, so a value of 100
        ' leaves the canopy-based score at its base.
        PROD_MULT = MKT_PRODUCT_RATIO_CNG
        TOTAL_SCORE = 0
        ' Front is weighted 1.32 and depth 1.08 before the 1.5 factor. For example, front 5 and
        ' depth 3 give 1.5*(6.6+3.24)=14.76, while front 10 and depth 5 give 27.9, which is capped
        ' to 21.6.
        EXTERIOR_LOT_SIZE = 1.5 * ((LOTFRONT * 1.32) + (LOTDEPTH * 1.08))
        If EXTERIOR_LOT_SIZE > 21.6 Then
            EXTERIOR_LOT_SIZE = 21.6
        End If
        TOTAL_SCORE = TOTAL_SCORE + EXTERIOR_LOT_SIZE
        ' Rating 1 lowers the score by 5 and higher ratings raise it. A value of 0, or any value
        ' outside 0–5, leaves the score unchanged.
        Select Case NZ(GNV_ACCESS_RATE, 0)
            Case 0
                TOTAL_SCORE = TOTAL_SCORE
            Case 1
                TOTAL_SCORE = TOTAL_SCORE - 5
            Case 2
                TOTAL_SCORE = TOTAL_SCORE + 5
            Case 3
                TOTAL_SCORE = TOTAL_SCORE + 15
            Case 4
                TOTAL_SCORE = TOTAL_SCORE + 22
            Case 5
                TOTAL_SCORE = TOTAL_SCORE + 26
        End Select
        ' There is no Case 0 here, so 0 or any value outside 1–5 adds nothing.
        Select Case VISIBILITY_RATING
            Case 1
                TOTAL_SCORE = TOTAL_SCORE - 5
            Case 2
                TOTAL_SCORE = TOTAL_SCORE + 5
            Case 3
                TOTAL_SCORE = TOTAL_SCORE + 10
            Case 4
                TOTAL_SCORE = TOTAL_SCORE + 14
            Case 5
                TOTAL_SCORE = TOTAL_SCORE + 17
        End Select
        ' From Version1 5 onward the GNV-specific appearance rating replaces the general one. Both
        ' tables award the same points.
        If Version1 >= 5 Then
            Select Case GNV_APPEARANCE
                Case 1
                    TOTAL_SCORE = TOTAL_SCORE - 5
                Case 2
                    TOTAL_SCORE = TOTAL_SCORE + 6
                Case 3
                    TOTAL_SCORE = TOTAL_SCORE + 14
                Case 4
                    TOTAL_SCORE = TOTAL_SCORE + 26
                Case 5
                    TOTAL_SCORE = TOTAL_SCORE + 30
            End Select
        Else
            Select Case APPEARANCE_RATING
                Case 1
                    TOTAL_SCORE = TOTAL_SCORE - 5
                Case 2
                    TOTAL_SCORE = TOTAL_SCORE + 6
                Case 3
                    TOTAL_SCORE = TOTAL_SCORE + 14
                Case 4
                    TOTAL_SCORE = TOTAL_SCORE + 26
                Case 5
                    TOTAL_SCORE = TOTAL_SCORE + 30
            End Select
        End If
        ' The 10-point bonus applies only on version 5 or later with TYPE_LOCATION 6. Both
        ' conditions are evaluated because the test uses And rather than AndAlso.
        If Version1 >= 5 And TYPE_LOCATION = 6 Then
            TOTAL_SCORE = TOTAL_SCORE + 10
        End If
        Select Case INTERSTATE_AWARENESS_RATING
            Case 0
                TOTAL_SCORE = TOTAL_SCORE
            Case 1
                TOTAL_SCORE = TOTAL_SCORE + 2.5
            Case 2
                TOTAL_SCORE = TOTAL_SCORE + 3
            Case 3
                TOTAL_SCORE = TOTAL_SCORE + 4
            Case 4
                TOTAL_SCORE = TOTAL_SCORE + 5.5
            Case 5
                TOTAL_SCORE = TOTAL_SCORE + 7.5
        End Select
        Select Case INTERSTATE_CONVENIENCE_RATING
            Case 0
                TOTAL_SCORE = TOTAL_SCORE
            Case 1
                TOTAL_SCORE = TOTAL_SCORE + 3
            Case 2
                TOTAL_SCORE = TOTAL_SCORE + 4
            Case 3
                TOTAL_SCORE = TOTAL_SCORE + 5
            Case 4
                TOTAL_SCORE = TOTAL_SCORE + 7
            Case 5
                TOTAL_SCORE = TOTAL_SCORE + 9
        End Select
        ' The same curve is used for both canopy counts: slope 1 up to 10, 0.75 from 11 to 18, 0.5
        ' from 19 to 22, then flat at 18. For example, 14 gives 10+4*0.75=13 and 20 gives 17. Only
        ' whole values 0–22 match a listed Case, so fractions, negatives and values above 22 all
        ' take Case Else and get 18.
        VISIBILIY = CNG_CANOPY_SFP
        Select Case VISIBILIY
            Case 0
                CNG_SCORE_PORTION = 0
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
                CNG_SCORE_PORTION = VISIBILIY * 1
            Case 11, 12, 13, 14, 15, 16, 17, 18
                CNG_SCORE_PORTION = 10 + ((VISIBILIY - 10) * 0.75)
            Case 19, 20, 21, 22
                CNG_SCORE_PORTION = 16 + ((VISIBILIY - 18) * 0.5)
            Case Else
                CNG_SCORE_PORTION = 18
        End Select
        ' The variable is reused for the no-canopy count, which goes through the identical curve.
        VISIBILIY = CNG_NO_CANOPY_SFP
        Select Case VISIBILIY
            Case 0
                CNG_NO_CANOPY_PORTION = 0
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
                CNG_NO_CANOPY_PORTION = VISIBILIY * 1
            Case 11, 12, 13, 14, 15, 16, 17, 18
                CNG_NO_CANOPY_PORTION = 10 + ((VISIBILIY - 10) * 0.75)
            Case 19, 20, 21, 22
                CNG_NO_CANOPY_PORTION = 16 + ((VISIBILIY - 18) * 0.5)
            Case Else
                CNG_NO_CANOPY_PORTION = 18
        End Select
        Retail_Products_Score = 0
        ' A canopy position is weighted twice as heavily as a no-canopy one. For example, canopy
        ' 10 and no-canopy 4 give 70+14=84. Both at their maximum give 126+63=189, which the next
        ' cap cuts to 126.
        Retail_Products_Score = (CNG_SCORE_PORTION * 7) + (CNG_NO_CANOPY_PORTION * 3.5)
        REVISED_TOTAL_SCORE = Retail_Products_Score
        FACILITY_SCORE = REVISED_TOTAL_SCORE
        If FACILITY_SCORE > 126 Then
            FACILITY_SCORE = 126
        End If
        SCORE_BASE = FACILITY_SCORE
        ' The capped base is scaled by PROD_MULT percent and then by 1.35. For example, base 84
        ' with ratio 100 gives 113.4. Base 126 with ratio 100 gives 170.1, which is cut to 138.6
        ' (126*1.1).
        FACILITY_SCORE = 0.01 * (SCORE_BASE * PROD_MULT)
        FACILITY_SCORE = FACILITY_SCORE * 1.35
        If FACILITY_SCORE > 138.6 Then
            FACILITY_SCORE = 138.6
        End If
        TOTAL_SCORE = TOTAL_SCORE + FACILITY_SCORE
        ' The points do not rise with the code value: layout 3 earns 23, while 5 earns only 2.
        Select Case NZ(GNV_FORECOURT_LAYOUT, 0)
            Case 0
                TOTAL_SCORE = TOTAL_SCORE
            Case 1
                TOTAL_SCORE = TOTAL_SCORE + 6
            Case 2
                TOTAL_SCORE = TOTAL_SCORE + 4
            Case 3
                TOTAL_SCORE = TOTAL_SCORE + 23
            Case 4
                TOTAL_SCORE = TOTAL_SCORE + 8
            Case 5
                TOTAL_SCORE = TOTAL_SCORE + 2
        End Select
        ' The gate reads FORECOURT_LAYOUT, and layout 3 skips bypass-lane points entirely. Five or
        ' more lanes, and any unlisted value, add 13.
        If FORECOURT_LAYOUT <> 3 Then
            Select Case BYPASS_LANES
                Case 0
                    TOTAL_SCORE = TOTAL_SCORE
                Case 1
                    TOTAL_SCORE = TOTAL_SCORE + 2
                Case 2
                    TOTAL_SCORE = TOTAL_SCORE + 5
                Case 3
                    TOTAL_SCORE = TOTAL_SCORE + 8
                Case 4
                    TOTAL_SCORE = TOTAL_SCORE + 11
                Case Else
                    TOTAL_SCORE = TOTAL_SCORE + 13
            End Select
        End If
        ' The interior subtotal is built separately and then added. Selling area gives at most 6,
        ' inside appearance at most 3, cooler doors up to 40 (eight or more, or any unlisted
        ' value), and the module flag gives 3, for a maximum of 52.
        Dim INTERIOR_SCORE As Object
        INTERIOR_SCORE = 0
        Select Case CST_SELLING_AREA
            Case 1
                INTERIOR_SCORE = INTERIOR_SCORE + 1
            Case 2
                INTERIOR_SCORE = INTERIOR_SCORE + 3
            Case 3
                INTERIOR_SCORE = INTERIOR_SCORE + 5
            Case 4
                INTERIOR_SCORE = INTERIOR_SCORE + 6
            Case 5
                INTERIOR_SCORE = INTERIOR_SCORE + 6
        End Select
        Select Case CST_INSIDE_APPEARANCE
            Case 0, 1
                INTERIOR_SCORE = INTERIOR_SCORE + 0
            Case 2
                INTERIOR_SCORE = INTERIOR_SCORE + 1
            Case 3
                INTERIOR_SCORE = INTERIOR_SCORE + 2
            Case 4
                INTERIOR_SCORE = INTERIOR_SCORE + 3
            Case 5
                INTERIOR_SCORE = INTERIOR_SCORE + 3
        End Select
        Select Case CST_COOLER_DOORS
            Case 0
                INTERIOR_SCORE = INTERIOR_SCORE + 0
            Case 1
                INTERIOR_SCORE = INTERIOR_SCORE + 6
            Case 2
                INTERIOR_SCORE = INTERIOR_SCORE + 13
            Case 3
                INTERIOR_SCORE = INTERIOR_SCORE + 22
            Case 4
                INTERIOR_SCORE = INTERIOR_SCORE + 28
            Case 5
                INTERIOR_SCORE = INTERIOR_SCORE + 31
            Case 6
                INTERIOR_SCORE = INTERIOR_SCORE + 34
            Case 7
                INTERIOR_SCORE = INTERIOR_SCORE + 37
            Case Else
                INTERIOR_SCORE = INTERIOR_SCORE + 40
        End Select
        If CST_FF_MODULE = 1 Then
            INTERIOR_SCORE = INTERIOR_SCORE + 3
        End If
        TOTAL_SCORE = TOTAL_SCORE + INTERIOR_SCORE
        ' Each wash flag adds its weight only when it equals exactly 1.
        SERVICES = 0
        If WSH_BY_HAND = 1 Then
            SERVICES = SERVICES + 1
        End If
        If WSH_BRUSH = 1 Then
            SERVICES = SERVICES + 3
        End If
        If WSH_CLOTH = 1 Then
            SERVICES = SERVICES + 4
        End If
        If WSH_BRUSHLESS = 1 Then
            SERVICES = SERVICES + 5
        End If
        If WSH_DRYER = 1 Then
            SERVICES = SERVICES + 1
        End If
        If WSH_UNDERBODY = 1 Then
            SERVICES = SERVICES + 1
        End If
        If WSH_WAX = 1 Then
            SERVICES = SERVICES + 1
        End If
        ' The raw flags can sum to 16, so they are capped at 8 before the facility-type and bay
        ' multipliers are applied.
        If SERVICES > 8 Then
            SERVICES = 8
        End If
        ' Type 2 scales the subtotal up by 1.25 and type 1 scales it down by 0.75. Any other type
        ' leaves it unchanged.
        If WSH_FAC_TYPE = 2 Then
            SERVICES = SERVICES * 1.25
        ElseIf WSH_FAC_TYPE = 1 Then
            SERVICES = SERVICES * 0.75
        End If
        ' For example, 8 points with type 2 and three bays give 8*1.25*1.3=13, which is the cap
        ' applied below.
        Select Case WSH_BAYS
            Case 0, 1
                SERVICES = SERVICES
            Case 2
                SERVICES = SERVICES * 1.2
            Case Else
                SERVICES = SERVICES * 1.3
        End Select
        If SERVICES > 13 Then
            SERVICES = 13
        End If
        TOTAL_SCORE = TOTAL_SCORE + SERVICES
        ' Repair bays cost 5 points. Quick oil-change bays add 2, and normal bays add 1 only when
        ' there are no quick bays, so at most one of these two bonuses applies.
        If SERV_AUTO_REPAIR_BAYS > 0 Then
            TOTAL_SCORE = TOTAL_SCORE - 5
        End If
        If QUICK_OIL_CHANGE_BAYS > 0 Then
            TOTAL_SCORE = TOTAL_SCORE + 2
        End If
        If QUICK_OIL_CHANGE_BAYS = 0 AndAlso NORMAL_OIL_CHANGE_BAYS > 0 Then
            TOTAL_SCORE = TOTAL_SCORE + 1
        End If
        Dim Revised_Total_Score_cng As Object
        ' Registers are scored only when CNG_NOZ is positive. Two or more registers, and any
        ' unlisted value, add 6.
        If CNG_NOZ > 0 Then
            Select Case NO_OF_REGISTERS
                Case 1
                    TOTAL_SCORE = TOTAL_SCORE + 3
                Case 0
                    TOTAL_SCORE = TOTAL_SCORE + 0
                Case 2
                    TOTAL_SCORE = TOTAL_SCORE + 6
                Case Else
                    TOTAL_SCORE = TOTAL_SCORE + 6
            End Select
        End If
        If QSR_Drive_Up = 1 Then
            TOTAL_SCORE = TOTAL_SCORE + 3
        End If
        Revised_Total_Score_cng = TOTAL_SCORE
        CNG_FacilityScore = Revised_Total_Score_cng
    End Function

End Module

' Computes a numeric score for a diesel fuelling site from the module-level fields declared below,
' which callers must fill in before calling DSL_FAC_SCR. The function starts from a lot-size term
' and then adds fixed steps for each rating code. It then adds weighted diesel dispenser points,
' bypass lanes, a halved store subtotal, capped truck-wash points, oil-change, register and
' drive-up bonuses. Everything accumulates in one running total, which is returned as Object.
Imports System.Windows.Forms
Imports BraviVel

Partial Module LatinAmerica
    ''' <summary>
    ''' Module-level inputs declared without a type, so each is Object and arithmetic on them is
    ''' late-bound; DSL_FAC_SCR only reads them and matches most against small integer codes.
    ''' </summary>
    Dim NO_OF_REGISTERS
    Dim WSH_BAYS
    Dim QSR_Drive_Up
    Dim WSH_TRUCKS
    Dim WSH_BY_HAND
    Dim WSH_BRUSH
    Dim WSH_CLOTH
    Dim WSH_BRUSHLESS
    Dim WSH_DRYER
    Dim WSH_UNDERBODY
    Dim WSH_WAX
    Dim QUICK_OIL_CHANGE_BAYS
    Dim NORMAL_OIL_CHANGE_BAYS
    Dim SERV_TRUCK_OIL_CHG
    Dim CST_SELLING_AREA
    Dim CST_COOLER_DOORS
    Dim CST_INSIDE_APPEARANCE
    Dim CST_FF_MODULE
    Dim VISIBILITY_RATING
    Dim APPEARANCE_RATING
    Dim LOTFRONT
    Dim LOTDEPTH
    Dim INTERSTATE_AWARENESS_RATING
    Dim BYPASS_LANES
    Dim Type_Of_Pump
    Dim DSL_ACCESS_RATE
    Dim DSL_ATTD_NO_CANOPY_SFP
    Dim DSL_ATTD_CANOPY_SFP
    Dim DSL_SELF_NOZ
    Dim DSL_SELF_NO_CANOPY_SFP
    Dim DSL_SELF_CANOPY_SFP

    ''' <summary>
    ''' The running total is not bounded at either end; low ratings on a small lot can drive it
    ''' below zero.
    ''' </summary>
    Private Function DSL_FAC_SCR() As Object
        Dim attdCanopyScore, attdNoCanopyScore, selfScore, attdScore
        Dim score As Object = 0
        Dim dispenserScore, finalScore, washScore, storeScore, dieselScore, sfpValue
        ' Frontage and depth are weighted before the shared 1.8 factor; for example front 100 and
        ' depth 50 give 1.8 × (132 + 54) = 334.8.
        Dim lotScore As Object = 1.8 * (LOTFRONT * 1.32 + LOTDEPTH * 1.08)
        score = score + lotScore
        Dim registerScore, selfCanopyScore, selfNoCanopyScore

        ' Each rating lookup adds a fixed step, and a value outside the listed cases matches
        ' nothing and leaves the score unchanged; here rating 1 costs 15 points while 0 and 2 add
        ' nothing.
        Select Case DSL_ACCESS_RATE
            Case 0
                score = score
            Case 1
                score = score - 15
            Case 2
                score = score + 0
            Case 3
                score = score + 15
            Case 4
                score = score + 27
            Case 5
                score = score + 33
        End Select

        ' Visibility and appearance have no case for 0, so 0 adds nothing, like any other unlisted
        ' value.
        Select Case VISIBILITY_RATING
            Case 1
                score = score - 6.25
            Case 2
                score = score + 6.25
            Case 3
                score = score + 12.5
            Case 4
                score = score + 17.5
            Case 5
                score = score + 21.25
        End Select

        Select Case APPEARANCE_RATING
            Case 1
                score = score - 2.5
            Case 2
                score = score + 3
            Case 3
                score = score + 7
            Case 4
                score = score + 13
            Case 5
                score = score + 15
        End Select

        Select Case INTERSTATE_AWARENESS_RATING
            Case 0
                score = score
            Case 1
                score = score + 2.5
            Case 2
                score = score + 3
            Case 3
                score = score + 4
            Case 4
                score = score + 5.5
            Case 5
                score = score + 7.5
        End Select

        Select Case INTERSTATE_CONVENIENCE_RATING
            Case 0
                score = score
            Case 1
                score = score + 4.5
            Case 2
                score = score + 6
            Case 3
                score = score + 7.5
            Case 4
                score = score + 10.5
            Case 5
                score = score + 13.5
        End Select

        ' All four SFP counts are mapped the same way: 0 stays 0 and whole values 1 to 10 pass
        ' through. Any other value, such as 12, a fraction like 2.5 or a negative number, falls to
        ' Case Else and becomes 10.
        sfpValue = DSL_ATTD_CANOPY_SFP
        Select Case sfpValue
            Case 0
                attdCanopyScore = 0
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
                attdCanopyScore = sfpValue * 1
            Case Else
                attdCanopyScore = 10
        End Select

        sfpValue = DSL_ATTD_NO_CANOPY_SFP
        Select Case sfpValue
            Case 0
                attdNoCanopyScore = 0
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
                attdNoCanopyScore = sfpValue * 1
            Case Else
                attdNoCanopyScore = 10
        End Select

        sfpValue = DSL_SELF_CANOPY_SFP
        Select Case sfpValue
            Case 0
                selfCanopyScore = 0
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
                selfCanopyScore = sfpValue * 1
            Case Else
                selfCanopyScore = 10
        End Select

        sfpValue = DSL_SELF_NO_CANOPY_SFP
        Select Case sfpValue
            Case 0
                selfNoCanopyScore = 0
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
                selfNoCanopyScore = sfpValue * 1
            Case Else
                selfNoCanopyScore = 10
        End Select

        selfScore = 0
        attdScore = 0
        ' Canopy positions weigh twice the no-canopy ones; self canopy 4 and self no canopy 2 give
        ' 28 + 7 = 35, so with no attended positions dispenserScore is 35 and dieselScore 87.5.
        selfScore = selfCanopyScore * 7 + selfNoCanopyScore * 3.5
        attdScore = attdCanopyScore * 7 + attdNoCanopyScore * 3.5
        dispenserScore = selfScore + attdScore
        dieselScore = dispenserScore * 2.5

        ' Pump types 1 to 3 cut the diesel part by 15, 10 or 5 percent, and any other type keeps
        ' it whole; type 2 turns 87.5 into 78.75.
        If Type_Of_Pump = 1 Then
            dieselScore = dieselScore * 0.85
        ElseIf Type_Of_Pump = 2 Then
            dieselScore = dieselScore * 0.9
        ElseIf Type_Of_Pump = 3 Then
            dieselScore = dieselScore * 0.95
        End If
        score = score + dieselScore

        ' Five or more lanes, and any value outside 0 to 4, add the top 13 points.
        Select Case BYPASS_LANES
            Case 0
                score = score
            Case 1
                score = score + 2
            Case 2
                score = score + 5
            Case 3
                score = score + 8
            Case 4
                score = score + 11
            Case Else
                score = score + 13
        End Select

        ' Store points are summed on their own and halved before joining the score; selling area
        ' 3, appearance 4, eight cooler doors and the FF module give 5 + 3 + 18 + 3 = 29, adding
        ' 14.5.
        storeScore = 0
        Select Case CST_SELLING_AREA
            Case 1
                storeScore = storeScore + 1
            Case 2
                storeScore = storeScore + 3
            Case 3
                storeScore = storeScore + 5
            Case 4
                storeScore = storeScore + 6
            Case 5
                storeScore = storeScore + 6
        End Select

        Select Case CST_INSIDE_APPEARANCE
            Case 0, 1
                storeScore = storeScore + 0
            Case 2
                storeScore = storeScore + 1
            Case 3
                storeScore = storeScore + 2
            Case 4
                storeScore = storeScore + 3
            Case 5
                storeScore = storeScore + 3
        End Select

        Select Case CST_COOLER_DOORS
            Case 0
                storeScore = storeScore + 0
            Case 1
                storeScore = storeScore + 3
            Case 2
                storeScore = storeScore + 6
            Case 3
                storeScore = storeScore + 9
            Case 4
                storeScore = storeScore + 12
            Case 5
                storeScore = storeScore + 14
            Case 6
                storeScore = storeScore + 16
            Case 7
                storeScore = storeScore + 17
            Case Else
                storeScore = storeScore + 18
        End Select

        If CST_FF_MODULE = 1 Then
            storeScore = storeScore + 3
        End If
        storeScore = storeScore * 0.5
        score = score + storeScore

        ' Wash points count only when WSH_TRUCKS is 1. Feature points are summed, capped at 8,
        ' then scaled by bay count: brush, cloth and brushless give 12, the cap makes it 8, and
        ' three or more bays make it 10.4.
        washScore = 0
        If WSH_TRUCKS = 1 Then
            If WSH_BY_HAND = 1 Then
                washScore = washScore + 1
            End If
            If WSH_BRUSH = 1 Then
                washScore = washScore + 3
            End If
            If WSH_CLOTH = 1 Then
                washScore = washScore + 4
            End If
            If WSH_BRUSHLESS = 1 Then
                washScore = washScore + 5
            End If
            If WSH_DRYER = 1 Then
                washScore = washScore + 1
            End If
            If WSH_UNDERBODY = 1 Then
                washScore = washScore + 1
            End If
            If WSH_WAX = 1 Then
                washScore = washScore + 1
            End If
            If washScore > 8 Then
                washScore = 8
            End If

            ' A bay value of 0 or 1 leaves the capped points as they are, and any value other than
            ' 0, 1 or 2 takes the 1.3 factor.
            Select Case WSH_BAYS
                Case 0, 1
                    washScore = washScore
                Case 2
                    washScore = washScore * 1.2
                Case Else
                    washScore = washScore * 1.3
            End Select
        End If
        score = score + washScore

        ' Both oil-change kinds can apply together, adding up to 4 points, but only when
        ' SERV_TRUCK_OIL_CHG is 1.
        If SERV_TRUCK_OIL_CHG = 1 Then
            If QUICK_OIL_CHANGE_BAYS > 0 Then
                score = score + 3
            End If
            If NORMAL_OIL_CHANGE_BAYS > 0 Then
                score = score + 1
            End If
        End If

        ' Registers count only when there is at least one self-serve diesel nozzle, at 3 points
        ' each capped at 6, so every count of two or more gives the same 6.
        If DSL_SELF_NOZ > 0 Then
            registerScore = NO_OF_REGISTERS * 3
            If registerScore > 6 Then
                registerScore = 6
            End If
            score = score + registerScore
        End If

        If QSR_Drive_Up = 1 Then
            score = score + 3
        End If

        finalScore = score
        DSL_FAC_SCR = finalScore
    End Function
End Module

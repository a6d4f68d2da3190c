' Turns module-level site answers (yes/no flags, 1–5 ratings, percentages and counts) into point
' scores and multipliers. Wash feature functions each give a fixed score when their flag is set,
' and fac_31_Wash adds them up and scales the total. Access, visibility and appearance turn a
' rating into points, and access and visibility use different tables depending on HYPTYP_CODE. The
' merchandise functions build share fractions from market percentages and combine them into
' posted-price, attendant and summed points, along with payment and traffic multipliers that sit
' near 1. Each function here only reads shared variables and calls other functions, so the order
' of calls does not matter once those variables are set.
Partial Public Module NA_VAR_SCRS
#Region "FACTORY - WASH"
    'FACTORY - Carwash			
#Region "31_Wash"
    ''' <summary>
    ''' A wash feature function returns 0 only when its answer is exactly 0, and its fixed score for
    ''' any other value, including negative codes or codes above 1. A short conveyor scores 3.
    ''' </summary>
    Public Function fac_wash_shortConveyor() As Double
        If WSH_SHORT_CONVEYOR_ANS = 0 Then
            fac_wash_shortConveyor = 0
        Else
            fac_wash_shortConveyor = 3
        End If
        Return fac_wash_shortConveyor
    End Function
    ''' <summary>
    ''' A long conveyor scores 4. Nothing here makes it exclusive of the short conveyor, so a site
    ''' with both flags set gets 3 + 4.
    ''' </summary>
    Public Function fac_wash_longConveyor() As Double
        If WSH_LONG_CONVEYOR_ANS = 0 Then
            fac_wash_longConveyor = 0
        Else
            fac_wash_longConveyor = 4
        End If
        Return fac_wash_longConveyor
    End Function
    ''' <summary>
    ''' The short and long drive-thru score 5 and 6, one step above the matching conveyor scores.
    ''' </summary>
    Public Function fac_wash_shortDrivethru() As Double
        If WSH_SHORT_DRV_THRU_ANS = 0 Then
            fac_wash_shortDrivethru = 0
        Else
            fac_wash_shortDrivethru = 5
        End If
        Return fac_wash_shortDrivethru
    End Function
    Public Function fac_wash_longDrivethru() As Double
        If WSH_LONG_DRV_THRU_ANS = 0 Then
            fac_wash_longDrivethru = 0
        Else
            fac_wash_longDrivethru = 6
        End If
        Return fac_wash_longDrivethru
    End Function
    '
    Public Function fac_wash_FullServ() As Double
        ' Full service and hand-held each add 1 point.
        If WSH_FULL_SERV_ANS = 0 Then
            fac_wash_FullServ = 0
        Else
            fac_wash_FullServ = 1
        End If
        Return fac_wash_FullServ
    End Function
    Public Function fac_wash_HandHeld() As Double
        If WSH_HAND_HELD_ANS = 0 Then
            fac_wash_HandHeld = 0
        Else
            fac_wash_HandHeld = 1
        End If
        Return fac_wash_HandHeld
    End Function
    ''' <summary>
    ''' Brush, cloth and touchless score 2, 3 and 4. Like every other flag, they can all add up
    ''' together.
    ''' </summary>
    Public Function fac_wash_brush() As Double
        If WSH_BRUSH_ANS = 0 Then
            fac_wash_brush = 0
        Else
            fac_wash_brush = 2
        End If
        Return fac_wash_brush
    End Function
    '
    Public Function fac_wash_cloth() As Double
        If WSH_CLOTH_ANS = 0 Then
            fac_wash_cloth = 0
        Else
            fac_wash_cloth = 3
        End If
        Return fac_wash_cloth
    End Function
    Public Function fac_wash_touchless() As Double
        If WSH_TOUCHLESS_ANS = 0 Then
            fac_wash_touchless = 0
        Else
            fac_wash_touchless = 4
        End If
        Return fac_wash_touchless
    End Function
    '
    Public Function fac_wash_dryer() As Double
        ' Dryer and wax each add 1 point.
        If WSH_DRYER_ANS = 0 Then
            fac_wash_dryer = 0
        Else
            fac_wash_dryer = 1
        End If
        Return fac_wash_dryer
    End Function
    Public Function fac_wash_wax() As Double
        If WSH_WAX_ANS = 0 Then
            fac_wash_wax = 0
        Else
            fac_wash_wax = 1
        End If
        Return fac_wash_wax
    End Function
    '
    Public Function fac_31_Wash() As Double
        ' Adds fifteen feature scores and multiplies the total by 1.375. Example: if only the
        ' short conveyor (3) and the dryer (1) are set and the building, in-bay, warehouse and bay
        ' terms are 0, the result is 1.375 × 4 = 5.5.
        fac_31_Wash = 1.375 * (fac_washBldg() + fac_washInBay() + fac_washWarehouse() + fac_wash_shortConveyor() + fac_wash_longConveyor() + fac_wash_shortDrivethru() + fac_wash_longDrivethru() + fac_wash_bays() + fac_wash_FullServ() + fac_wash_HandHeld() + fac_wash_brush() + fac_wash_cloth() + fac_wash_touchless() + fac_wash_dryer() + fac_wash_wax())
        Return fac_31_Wash
    End Function
#End Region
#End Region
#Region "FACTORY - ACCESS - 32_Access"
    Public Function fac_32_Access() As Double
        fac_32_Access = 0
        ' A HYPTYP_CODE of 0 uses the single table and a positive code uses the twin table. A
        ' negative code matches neither branch and keeps the 0 set just above.
        If HYPTYP_CODE = 0 Then
            'Single Hyp
            If ACC_RATE = 1 Then
                fac_32_Access = -41.25
            ElseIf ACC_RATE = 2 Then
                ' This works out to -8.25.
                fac_32_Access = -6 * 1.375
            ElseIf ACC_RATE = 3 Then
                fac_32_Access = 16.25
            ElseIf ACC_RATE = 4 Then
                fac_32_Access = 26.25
            ElseIf ACC_RATE = 5 Then
                fac_32_Access = 35.25
            Else
                fac_32_Access = 0
            End If
        ElseIf HYPTYP_CODE > 0 Then
            'Twin Hyp
            If ACC_RATE = 1 Then
                ' For twin, the low ratings are much milder than for single: a rating of 1 gives
                ' -2 instead of -41.25.
                fac_32_Access = -2
            ElseIf ACC_RATE = 2 Then
                ' This works out to 8.25, so a rating of 2 gives -8.25 for single but +8.25 for
                ' twin. Any rating outside 1–5 gives 0 in both tables.
                fac_32_Access = (2 + 4) * 1.375
            ElseIf ACC_RATE = 3 Then
                fac_32_Access = 16.25
            ElseIf ACC_RATE = 4 Then
                fac_32_Access = 22.5
            ElseIf ACC_RATE = 5 Then
                fac_32_Access = 27.5
            Else
                fac_32_Access = 0
            End If
        End If
        Return fac_32_Access
    End Function
#End Region
#Region "FACTORY - VISIBILITY - 33_Visib"
    'Visibility
    Public Function fac_33_Visib() As Double
        Dim answer As Double
        answer = 0
        ' Both tables use the same steps, -1, 1, 2, 2.8 and 3.4, scaled by 5 for single and by 2
        ' for twin. For example, a rating of 4 gives 14 for single and 5.6 for twin. A negative
        ' HYPTYP_CODE or an out-of-range rating leaves 0.
        If HYPTYP_CODE = 0 Then
            'Single Hyp
            If VIS_RATE = 1 Then
                answer = -1 * 5
            ElseIf VIS_RATE = 2 Then
                answer = 1 * 5
            ElseIf VIS_RATE = 3 Then
                answer = 2 * 5
            ElseIf VIS_RATE = 4 Then
                answer = 2.8 * 5
            ElseIf VIS_RATE = 5 Then
                answer = 3.4 * 5
            Else
                answer = 0
            End If
        ElseIf HYPTYP_CODE > 0 Then
            'Twin Hyp
            If VIS_RATE = 1 Then
                answer = -1 * 2
            ElseIf VIS_RATE = 2 Then
                answer = 1 * 2
            ElseIf VIS_RATE = 3 Then
                answer = 2 * 2
            ElseIf VIS_RATE = 4 Then
                answer = 2.8 * 2
            ElseIf VIS_RATE = 5 Then
                answer = 3.4 * 2
            Else
                answer = 0
            End If
        End If
        fac_33_Visib = answer
        Return fac_33_Visib
    End Function
#End Region
#Region "FACTORY - APPEARANCE - 34_appear"
    'Appearance - Hyp 34_appear
    Public Function fac_34_appear() As Double
        Dim answer As Double
        'Single Hyp
        If APP_RATE = 1 Then
            answer = -1 * 5
        ElseIf APP_RATE = 2 Then
            answer = 1 * 6
        ElseIf APP_RATE = 3 Then
            answer = 2 * 7
        ElseIf APP_RATE = 4 Then
            answer = 26
        ElseIf APP_RATE = 5 Then
            answer = 30
        Else : answer = 0
        End If

        fac_34_appear = answer
        Return fac_34_appear
    End Function
#End Region
#Region "MERCHANDISE"
    Public Function Merch_Pct_AtOct2() As Double
        ' Both inputs are whole-number percentages, so each is multiplied by 0.01 and the two
        ' fractions are multiplied together. Example: AT 40 and OCT2 30 give 0.4 × 0.3 = 0.12.
        Merch_Pct_AtOct2 = MKT_Gas_AT_Pct * 0.01 * MKT_Gas_OCT2_Pct * 0.01
        Return Merch_Pct_AtOct2
    End Function
    Public Function Merch_Pct_AtOct1() As Double
        Merch_Pct_AtOct1 = MKT_Gas_AT_Pct * 0.01 * MKT_Gas_OCT1_Pct * 0.01
        Return Merch_Pct_AtOct1
    End Function
    Public Function Merch_Pct_AtOct3() As Double
        Merch_Pct_AtOct3 = MKT_Gas_AT_Pct * 0.01 * MKT_Gas_OCT3_Pct * 0.01
        Return Merch_Pct_AtOct3
    End Function
    '
    Public Function Merch_Pct_SfOct1() As Double
        ' Same product as the AT functions, using the SF percentage.
        Merch_Pct_SfOct1 = MKT_Gas_SF_Pct * 0.01 * MKT_Gas_OCT1_Pct * 0.01
        Return Merch_Pct_SfOct1
    End Function
    Public Function Merch_Pct_SfOct2() As Double
        Merch_Pct_SfOct2 = MKT_Gas_SF_Pct * 0.01 * MKT_Gas_OCT2_Pct * 0.01
        Return Merch_Pct_SfOct2
    End Function
    Public Function Merch_Pct_SfOct3() As Double
        Merch_Pct_SfOct3 = MKT_Gas_SF_Pct * 0.01 * MKT_Gas_OCT3_Pct * 0.01
        Return Merch_Pct_SfOct3
    End Function
    '
    Public Function Merch_Pct_AmOct2() As Double
        ' Same product, using the AM percentage.
        Merch_Pct_AmOct2 = MKT_Gas_AM_Pct * 0.01 * MKT_Gas_OCT2_Pct * 0.01
        Return Merch_Pct_AmOct2
    End Function
    Public Function Merch_Pct_AmOct3() As Double
        Merch_Pct_AmOct3 = MKT_Gas_AM_Pct * 0.01 * MKT_Gas_OCT3_Pct * 0.01
        Return Merch_Pct_AmOct3
    End Function

#Region "42_IntAwareRate"
    Public Function Merch_42_IntAwareRate() As Double
        Dim answer As Double
        ' Ratings 2 and 3 both give 3 points, and ratings 4 and 5 both give 4. A rating of 0 or
        ' any value outside 1–5 gives 0.
        If INTERSTATE_AWARE_RATE = 1 Then
            answer = 2
        ElseIf INTERSTATE_AWARE_RATE = 2 Then
            answer = 3
        ElseIf INTERSTATE_AWARE_RATE = 3 Then
            answer = 3
        ElseIf INTERSTATE_AWARE_RATE = 4 Then
            answer = 4
        ElseIf INTERSTATE_AWARE_RATE = 5 Then
            answer = 4
        Else : answer = 0
        End If
        Return answer
    End Function
#End Region
#Region "44_IMV"
    Public Function Merch_44_IMV() As Double 'IMV is its own point category that is not a bonus for imv/awareness alone or convenience alone
        ' Both rates must be positive before Merch_IMV_Calc is called, so a positive rate on only
        ' one side scores 0 here.
        If INTERSTATE_AWARE_RATE > 0 And INTERSTATE_CONV_RATE > 0 Then
            Merch_44_IMV = Merch_IMV_Calc()
        Else : Merch_44_IMV = 0
        End If
        Return Merch_44_IMV
    End Function
#End Region
#Region "Merch_46_SumPoints"
    Public Function Merch_Tot_FPos() As Double
        ' Adds the six position counts. The result is the divisor used by Merch_AttdPct.
        Merch_Tot_FPos = GAS_AT_C_FPOS_CNT + GAS_AT_NC_FPOS_CNT + GAS_SF_C_FPOS_CNT + _
               GAS_SF_NC_FPOS_CNT + GAS_AM_C_FPOS_CNT + GAS_AM_NC_FPOS_CNT
        Return Merch_Tot_FPos
    End Function

    Public Function Merch_AttdPct() As Double
        ' The guard prevents dividing by zero when no positions are entered. Merch_Tot_FPos is
        ' called twice but returns the same sum each time.
        If Merch_Tot_FPos() > 0 Then
            Merch_AttdPct = (GAS_AT_C_FPOS_CNT + GAS_AT_NC_FPOS_CNT) / Merch_Tot_FPos()
        Else : Merch_AttdPct = 0
        End If
        Return Merch_AttdPct
    End Function

    Public Function Merch_45_AttdPts() As Double
        ' Gives up to 25 points in proportion to the AT share of positions. Example: 4 AT
        ' positions out of 16 gives 0.25 × 25 = 6.25.
        Merch_45_AttdPts = 25 * Merch_AttdPct()
        Return Merch_45_AttdPts
    End Function
    Public Function Merch_46_SumPoints() As Double
        ' Adds twelve category scores. Merch_42, Merch_44 and Merch_45 come from this module, and
        ' the rest come from elsewhere in NA_VAR_SCRS.
        Merch_46_SumPoints = Merch_10_PostPts() + Merch_14_NoProdPenalty() + Merch_17_ExtraProd() + Merch_23_AddlServices() + Merch_27_CreditCardPoints() + _
       Merch_29_Hours() + Merch_32_Wash() + Merch_41_CstProdPts() + Merch_42_IntAwareRate() + Merch_43_IntConvRate() + Merch_44_IMV() + Merch_45_AttdPts()
        Return Merch_46_SumPoints
    End Function

    Public Function Merch_23_AddlServices() As Double
        ' Adds five service scores with equal weight.
        Merch_23_AddlServices = Merch_Lottery() + Merch_Postal() + Merch_CheckCash() + Merch_MoneyOrders() + Merch_ATM()
        Return Merch_23_AddlServices
    End Function

    '3.4.Locational Variables-Merchandise assumptions to adjust Payloc
    Public Function Merch_AutoAfterHrsMult() As Double
        If AM_AFT_HRS_ANS = 1 Then
            Merch_AutoAfterHrsMult = 1
        Else
            Merch_AutoAfterHrsMult = 1
        End If
        Return Merch_AutoAfterHrsMult
    End Function
    '
    Public Function Merch_PrePayMult() As Double
        ' Pre-pay without post-pay gives 0.86, and pre-pay with post-pay gives 0.97. POST_PAY_ANS
        ' on its own, or any PRE_PAY_ANS other than 1, leaves the factor at 1.
        If PRE_PAY_ANS = 1 And POST_PAY_ANS <> 1 Then
            Merch_PrePayMult = 0.86
        ElseIf PRE_PAY_ANS = 1 And POST_PAY_ANS = 1 Then
            Merch_PrePayMult = 0.97
        Else
            Merch_PrePayMult = 1
        End If
        Return Merch_PrePayMult
    End Function
    '
    Public Function Merch_ExactChgMult() As Double
        If EXACT_CHG_AFT_HRS_ANS = 1 Then
            Merch_ExactChgMult = 0.97
        Else
            Merch_ExactChgMult = 1
        End If
        Return Merch_ExactChgMult
    End Function
    '
    Public Function Merch_51_AdjustedPayLoc() As Double
        ' Multiplies the four factors together. Example: pre-pay only plus exact change gives
        ' PayLoc × 1 × 0.86 × 0.97 = 0.8342 × PayLoc.
        Merch_51_AdjustedPayLoc = Merch_PayLoc() * Merch_AutoAfterHrsMult() * Merch_PrePayMult() * Merch_ExactChgMult()
        Return Merch_51_AdjustedPayLoc
    End Function

    Function Merch_CCardAccept() As Double
        ' The 1.1 factor needs PAY_AT_PUMP_ANS to be exactly 1, and any other code gives 1.
        If PAY_AT_PUMP_ANS = 1 Then
            Merch_CCardAccept = 1.1
        Else : Merch_CCardAccept = 1
        End If
        Return Merch_CCardAccept
    End Function

    Function Traf_18_Adr1BarrierMult() As Double
        ' Barrier codes 1 and 3 halve the value, code 2 gives 0.75, and any other code gives 1.
        ' Traf_Adr1Barrier may be called up to three times, but it only reads ADDR1_BARR_LK, so
        ' each call returns the same code.
        If Traf_Adr1Barrier() = 1 Then
            Traf_18_Adr1BarrierMult = 0.5
        ElseIf Traf_Adr1Barrier() = 2 Then
            Traf_18_Adr1BarrierMult = 0.75
        ElseIf Traf_Adr1Barrier() = 3 Then
            Traf_18_Adr1BarrierMult = 0.5
        Else : Traf_18_Adr1BarrierMult = 1
        End If
        Return Traf_18_Adr1BarrierMult
    End Function
    '20110621 added - DebitAccept
    Function Merch_BillAcept() As Double
        ' A bill acceptor adds 5 percent.
        If BILL_ACPTR_ANS = 1 Then
            Merch_BillAcept = 1.05
        Else : Merch_BillAcept = 1
        End If
        Return Merch_BillAcept
    End Function
    Function Merch_DebitAccept() As Double
        If DEBT_CARD_ACPTR_ANS = 1 Then
            ' Debit acceptance gives 1.05 when PAY_AT_PUMP_ANS is 1 and 1.01 when it is 0. Any
            ' other pay-at-pump code, or no debit acceptor, gives 1.
            If PAY_AT_PUMP_ANS = 1 Then
                Merch_DebitAccept = 1.05
            ElseIf PAY_AT_PUMP_ANS = 0 Then
                Merch_DebitAccept = 1.01
            Else
                Merch_DebitAccept = 1
            End If
        Else : Merch_DebitAccept = 1
        End If
        Return Merch_DebitAccept
    End Function

    Public Function Merch_55_CreditPoints() As Double
        ' The largest possible product is 1.1 × 1.05 × 1.05 = 1.21275, which the next line caps at
        ' 1.13. Credit and bill together (1.155) are also capped, while credit alone (1.1) and
        ' credit with debit (1.155) are handled the same way: the first passes through and the
        ' second is capped.
        Merch_55_CreditPoints = Merch_CCardAccept() * Merch_BillAcept() * Merch_DebitAccept()
        If Merch_55_CreditPoints > 1.13 Then Merch_55_CreditPoints = 1.13
        Return Merch_55_CreditPoints
    End Function

    'Adjustment to Trafc on Road

    Public Function Traf_Adr1DedTurn() As Double
        ' A dedicated turn lane on either address lowers that address's factor to 0.94.
        If ADDR1_DED_TURN_LANE_ANS = 1 Then
            Traf_Adr1DedTurn = 0.94
        Else : Traf_Adr1DedTurn = 1
        End If
        Dim answer As Double = Traf_Adr1DedTurn
        Return answer
    End Function
    Public Function Traf_Adr2DedTurn() As Double
        If ADDR2_DED_TURN_LANE_ANS = 1 Then
            Traf_Adr2DedTurn = 0.94
        Else : Traf_Adr2DedTurn = 1
        End If
        Dim answer As Double = Traf_Adr2DedTurn
        Return answer
    End Function

    Public Function Traf_Adr1TrafCtrl() As Double
        ' Traffic control near an address raises its factor to 1.2. Both addresses use the same
        ' values, even though they are set in different ways.
        Traf_Adr1TrafCtrl = 1
        If ADDR1_NR_TRAF_CTRL_ANS = 1 Then
            Traf_Adr1TrafCtrl = 1.2
        End If
        Return Traf_Adr1TrafCtrl
    End Function
    Public Function Traf_Adr2TrafCtrl() As Double
        If ADDR2_NR_TRAF_CTRL_ANS = 1 Then
            Traf_Adr2TrafCtrl = 1.2
        Else : Traf_Adr2TrafCtrl = 1
        End If
        Return Traf_Adr2TrafCtrl
    End Function
    Public Function Traf_Adr1Barrier() As Double
        ' Returns the raw barrier code as a Double, with no remapping for address 1.
        Traf_Adr1Barrier = ADDR1_BARR_LK
        Return Traf_Adr1Barrier
    End Function
    Public Function Traf_Adr2Barrier() As Double '20130107 changed to only affect oc & ch & chh
        Traf_Adr2Barrier = ADDR2_BARR_LK
        ' Only when OUTLLOC_LK is 4 and address 2 has traffic are codes 0 and 2 remapped to 1.
        ' Codes 1, 3 and any others pass through unchanged.
        If OUTLLOC_LK = 4 And ADDR2_TRAF_CNT > 0 Then
            If ADDR2_BARR_LK = 2 Or ADDR2_BARR_LK = 0 Then
                Traf_Adr2Barrier = 1
            End If
        End If
        Return Traf_Adr2Barrier
    End Function
    ' 20130304 Since multiply the barrier by 2 in Kalculate we need to divide all addr2 count in half
    Public Function Traf_Adr2TrafCount() As Double '2 to 1 distribution is handled as a 1 to 1 until final exit
        ' In every case other than OUTLLOC_LK 4 with a positive count, the raw address 2 count is
        ' returned unchanged.
        Traf_Adr2TrafCount = ADDR2_TRAF_CNT
        If OUTLLOC_LK = 4 And ADDR2_TRAF_CNT > 0 Then '20130107 changed to only affect oc & ch & chh
            ' This tests the barrier as Traf_Adr2Barrier gives it, so a code 0 or 2 remapped to 1
            ' there is halved too. Example: 10000 becomes 5000 for barrier codes 0 to 3.
            If Traf_Adr2Barrier() = 1 Or Traf_Adr2Barrier() = 3 Then
                Traf_Adr2TrafCount = ADDR2_TRAF_CNT / 2
            End If
        End If
        Return Traf_Adr2TrafCount
    End Function
    '
    Public Function Traf_Adr1TrafCount() As Double
        ' Returns the address 1 count as-is, with no halving.
        Traf_Adr1TrafCount = ADDR1_TRAF_CNT
        Return Traf_Adr1TrafCount
    End Function
    '
    Public Function Traf_SpeedLimit() As Double
        ' The default is 45, and country codes 2 and 4 use 72 instead.
        Traf_SpeedLimit = 45
        If MKT_Cntry_Code = 2 Or MKT_Cntry_Code = 4 Then
            Traf_SpeedLimit = 72
        End If
        Return Traf_SpeedLimit
    End Function
    Public Function Traf_Adr1SpeedMult() As Double
        ' The ratio of limit to posted speed is capped at 1, so only a posted speed above the
        ' limit lowers the factor. Example: limit 45 with posted 60 gives 0.75, while posted 30
        ' would give 1.5 and is capped to 1. Traffic control or a posted speed of 0 skips the
        ' division and gives 1.
        If ADDR1_NR_TRAF_CTRL_ANS <> 1 And ADDR1_POSTED_SPEED_NUM > 0 Then
            Traf_Adr1SpeedMult = Traf_SpeedLimit() / ADDR1_POSTED_SPEED_NUM
        Else : Traf_Adr1SpeedMult = 1
        End If
        If Traf_Adr1SpeedMult > 1 Then Traf_Adr1SpeedMult = 1
        Return Traf_Adr1SpeedMult
    End Function
#End Region
    Public Function Merch_10_PostPts() As Double
        ' For each OCT, the SF and AM shares count once if either SF or AM posts that price,
        ' because the If yields 1 or 0. The AT answers on the next line multiply their shares
        ' directly, so an AT answer other than 0 or 1 scales its share.
        Dim Postedpts As Double , POFerguelPts As Double = ((Merch_Pct_SfOct1() + Merch_Pct_AmOct1()) * If(GAS_SF_OCT1_PRC_POST_ANS = 1 Or GAS_AM_OCT1_PRC_POST_ANS = 1, 1, 0)) + ((Merch_Pct_SfOct2() + Merch_Pct_AmOct2()) * If(GAS_SF_OCT2_PRC_POST_ANS = 1 Or GAS_AM_OCT2_PRC_POST_ANS = 1, 1, 0)) + ((Merch_Pct_SfOct3() + Merch_Pct_AmOct3()) * If(GAS_SF_OCT3_PRC_POST_ANS = 1 Or GAS_AM_OCT3_PRC_POST_ANS = 1, 1, 0))
        ' The sum of shares is multiplied by 8. Example: AT 50 percent with OCT1 70 percent and
        ' only the AT OCT1 price posted gives 8 × 0.35 = 2.8 points.
        Postedpts = 8 * (Merch_Pct_AtOct1() * GAS_AT_OCT1_PRC_POST_ANS + Merch_Pct_AtOct2() * GAS_AT_OCT2_PRC_POST_ANS + Merch_Pct_AtOct3() * GAS_AT_OCT3_PRC_POST_ANS + POFerguelPts) '20121113 changed from 10
        Return Postedpts
    End Function

    Public Function Merch_Oct1_Sold() As Double
        ' When no OCT1 price is entered for AT, SF or AM, the penalty is -50 times the OCT1
        ' fraction; for example, 20 percent gives -10. Otherwise the function variable keeps its
        ' starting value of 0.
        If GAS_AT_OCT1_PRC_AMT = 0 And GAS_SF_OCT1_PRC_AMT = 0 And GAS_AM_OCT1_PRC_AMT = 0 Then
            Merch_Oct1_Sold = -50 * MKT_Gas_OCT1_Pct * 0.01
        End If
        Return Merch_Oct1_Sold
    End Function
    '
    Public Function Merch_Oct2_Sold() As Double
        ' Works the same way for OCT2: if all three OCT2 price amounts are zero, the result is -50
        ' times the OCT2 fraction, and otherwise it is 0.
        If GAS_AT_OCT2_PRC_AMT = 0 And GAS_SF_OCT2_PRC_AMT = 0 And GAS_AM_OCT2_PRC_AMT = 0 Then
            Merch_Oct2_Sold = -50 * MKT_Gas_OCT2_Pct * 0.01
        End If
        Return Merch_Oct2_Sold
    End Function
#End Region
End Module

' Turns gas-grade market figures, traffic inputs and component scores into weighted values and
' whole-number variable scores. Each ratio function divides a market octane percentage by the
' number of grades offered for one service type. Each price-difference function multiplies the gap
' between a market base price and the site's own price by that ratio. The result functions round
' scores half up into Short values, some with a floor of 10 or a fixed value when P1_OFFR_ANS is
' 0. Nothing here keeps state of its own, so the shared module values must be set before any of
' these functions is called.
Imports dao
Imports QuabeRo.VBConstants
Imports QuabeRo.SEGMENTATION_RULESETS
Imports BraviVel.BraviVel


Partial Public Module NA_VAR_SCRS

    ''' <summary>
    ''' Returns 0 when no grades are offered instead of dividing by zero; e.g. 60 over 3 grades
    ''' gives 20.
    ''' </summary>
    Public Function Ropatd3_ATOct3Ratio() As Double
        Ropatd3_ATOct3Ratio = If(Ropatd_ATGradesOffr() > 0, MKT_Gas_OCT3_Pct / Ropatd_ATGradesOffr(), 0)
    End Function
    Public Function Ropslf1_SFOct1Ratio() As Double

        Ropslf1_SFOct1Ratio = If(Ropslf_SFGradesOffr() > 0, MKT_Gas_OCT1_Pct / Ropslf_SFGradesOffr(), 0)

    End Function
    ''' <summary>
    ''' Codes 1 and 3 give 0.5, code 2 gives 0.75, and any other code, including 0, gives 1;
    ''' Traf_Adr2Barrier may be evaluated up to three times.
    ''' </summary>
    Public Function Traf_19_Adr2BarrierMult() As Double
        Traf_19_Adr2BarrierMult = If(Traf_Adr2Barrier() = 1, 0.5,
                                 If(Traf_Adr2Barrier() = 2, 0.75,
                                 If(Traf_Adr2Barrier() = 3, 0.5, 1)))

    End Function
    ''' <summary>
    ''' A count of 0 or 1 gives 1, then the value drops 0.1 per lane to 0.7 at four lanes; five or
    ''' more lanes, and any negative count, give 0.6.
    ''' </summary>
    Public Function Traf_Adr2ThruLane() As Double

        Traf_Adr2ThruLane = If(ADDR2_THRU_LANE_CNT = 0, 1,
                            If(ADDR2_THRU_LANE_CNT = 1, 1,
                            If(ADDR2_THRU_LANE_CNT = 2, 0.9,
                            If(ADDR2_THRU_LANE_CNT = 3, 0.8,
                            If(ADDR2_THRU_LANE_CNT = 4, 0.7, 0.6)))))
    End Function
    Public Function Ropslf2_SFOct2Ratio() As Double
        Ropslf2_SFOct2Ratio = If(Ropslf_SFGradesOffr() > 0, MKT_Gas_OCT2_Pct / Ropslf_SFGradesOffr(), 0)
    End Function
    Public Function Ropaut1_AUOct1Ratio() As Double

        Ropaut1_AUOct1Ratio = If(Ropaut_AUGradesOffr() > 0, MKT_Gas_OCT1_Pct / Ropaut_AUGradesOffr(), 0)
    End Function
    Public Function Ropaut2_AUOct2Ratio() As Double
        Ropaut2_AUOct2Ratio = If(Ropaut_AUGradesOffr() > 0, MKT_Gas_OCT2_Pct / Ropaut_AUGradesOffr(), 0)
    End Function
    Public Function Ropaut3_AUOct3Ratio() As Double
        Ropaut3_AUOct3Ratio = If(Ropaut_AUGradesOffr() > 0, MKT_Gas_OCT3_Pct / Ropaut_AUGradesOffr(), 0)
    End Function
    ''' <summary>
    ''' When P1_OFFR_ANS is 0 the full base price is returned unweighted; otherwise the gap is
    ''' weighted only if the site price is positive, else 0. E.g. base 3.20, site 3.00, ratio 0.5
    ''' gives 0.10; a site price above base gives a negative result.
    ''' </summary>
    Public Function Attdmlt1_AtOct1PrcDiffWtOct1Ratio() As Double
        Dim NN_NUM As Double = 0
        If P1_OFFR_ANS = 0 Then
            NN_NUM = MKT_Gas_Base_AT_Oct1_Prc_AMT
        ElseIf GAS_AT_OCT1_PRC_AMT > 0.0 Then
            NN_NUM = (MKT_Gas_Base_AT_Oct1_Prc_AMT - GAS_AT_OCT1_PRC_AMT) * Ropatd1_ATOct1Ratio()
        End If
        Return NN_NUM
    End Function
    ''' <summary>
    ''' Same rule as the octane 1 version, applied to octane 2 prices and the octane 2 ratio.
    ''' </summary>
    Public Function Attdmlt2_AtOct2PrcDiffWtOct2Ratio() As Double

        Dim NN_NUM As Double = 0
        If P1_OFFR_ANS = 0 Then
            NN_NUM = MKT_Gas_Base_AT_Oct2_Prc_AMT
        ElseIf GAS_AT_OCT2_PRC_AMT > 0.0 Then
            NN_NUM = (MKT_Gas_Base_AT_Oct2_Prc_AMT - GAS_AT_OCT2_PRC_AMT) * Ropatd2_ATOct2Ratio()
        End If
        Return NN_NUM

    End Function

    ''' <summary>
    ''' Same rule for octane 3.
    ''' </summary>
    Public Function Attdmlt3_AtOct3PrcDiffWtOct3Ratio() As Double

        Dim NN_NUM As Double = 0
        If P1_OFFR_ANS = 0 Then
            NN_NUM = MKT_Gas_Base_AT_Oct3_Prc_AMT
        ElseIf GAS_AT_OCT3_PRC_AMT > 0.0 Then
            NN_NUM = (MKT_Gas_Base_AT_Oct3_Prc_AMT - GAS_AT_OCT3_PRC_AMT) * Ropatd3_ATOct3Ratio()
        End If
        Return NN_NUM

    End Function
    ''' <summary>
    ''' Same rule for the SF prices, weighted by the SF ratios.
    ''' </summary>
    Public Function Selfmlt1_SfOct1PrcDiffWtOct1Ratio() As Double
        Dim NN_NUM As Double = 0
        If P1_OFFR_ANS = 0 Then
            NN_NUM = MKT_Gas_Base_SF_Oct1_Prc_AMT
        ElseIf GAS_SF_OCT1_PRC_AMT > 0.0 Then
            NN_NUM = (MKT_Gas_Base_SF_Oct1_Prc_AMT - GAS_SF_OCT1_PRC_AMT) * Ropslf1_SFOct1Ratio()
        End If
        Return NN_NUM
    End Function
    Public Function Selfmlt2_SFOct2PrcDiffWtOct2Ratio() As Double
        Dim NN_NUM As Double = 0
        If P1_OFFR_ANS = 0 Then
            NN_NUM = MKT_Gas_Base_SF_Oct2_Prc_AMT
        ElseIf GAS_SF_OCT2_PRC_AMT > 0.0 Then
            NN_NUM = (MKT_Gas_Base_SF_Oct2_Prc_AMT - GAS_SF_OCT2_PRC_AMT) * Ropslf2_SFOct2Ratio()
        End If
        Return NN_NUM
    End Function

    Public Function Selfmlt3_SfOct3PrcDiffWtOct3Ratio() As Double

        Dim NN_NUM As Double = 0
        If P1_OFFR_ANS = 0 Then
            NN_NUM = MKT_Gas_Base_SF_Oct3_Prc_AMT
        ElseIf GAS_SF_OCT3_PRC_AMT > 0.0 Then
            NN_NUM = (MKT_Gas_Base_SF_Oct3_Prc_AMT - GAS_SF_OCT3_PRC_AMT) * Ropslf3_SFOct3Ratio()
        End If
        Return NN_NUM
    End Function

    ''' <summary>
    ''' Weights the AM price amounts with the AU ratio.
    ''' </summary>
    Public Function Automlt1_AUOct1PrcDiffWtOct1Ratio() As Double

        Dim NN_NUM As Double = 0
        If P1_OFFR_ANS = 0 Then
            NN_NUM = MKT_Gas_Base_AM_Oct1_Prc_AMT
        ElseIf GAS_AM_OCT1_PRC_AMT > 0.0 Then
            NN_NUM = (MKT_Gas_Base_AM_Oct1_Prc_AMT - GAS_AM_OCT1_PRC_AMT) * Ropaut1_AUOct1Ratio()
        End If
        Return NN_NUM

    End Function
    Public Function Automlt2_AUOct2PrcDiffWtOct2Ratio() As Double

        Dim NN_NUM As Double = 0
        If P1_OFFR_ANS = 0 Then
            NN_NUM = MKT_Gas_Base_AM_Oct2_Prc_AMT
        ElseIf GAS_AM_OCT2_PRC_AMT > 0.0 Then
            NN_NUM = (MKT_Gas_Base_AM_Oct2_Prc_AMT - GAS_AM_OCT2_PRC_AMT) * Ropaut2_AUOct2Ratio()
        End If
        Return NN_NUM
    End Function
    ''' <summary>
    ''' Int(x + 0.5) rounds half up, so 9.5 becomes 10 and 9.4 becomes 9; any rounded score below 10
    ''' is raised to 10. The score function is evaluated twice, and a value outside the Short range
    ''' raises an overflow on conversion.
    ''' </summary>
    Public Function P1VS4_VAR_SCR_Result() As Short
        P1VS4_VAR_SCR_Result = If(Int(fac_35_FacilityScore() + 0.5) < 10, 10, Int(fac_35_FacilityScore() + 0.5))
    End Function
    ''' <summary>
    ''' Unlike the P1 result, no floor of 10 is applied.
    ''' </summary>
    Public Function P2VS4_VAR_SCR_Result() As Short
        P2VS4_VAR_SCR_Result = Int(Cst_Fac_23_FacilityScore() + 0.5)
    End Function
    Public Function P1VS5_VAR_SCR_Result() As Short
        P1VS5_VAR_SCR_Result = If(Int(Merch_56_MerchScore() + 0.5) < 10, 10, Int(Merch_56_MerchScore() + 0.5))
    End Function
    Public Function P2VS5_VAR_SCR_Result() As Short
        P2VS5_VAR_SCR_Result = Int(Cst_MP_25_MerchScore() + 0.5)
    End Function
    Public Function P1VS6_VAR_SCR_Result() As Short
        P1VS6_VAR_SCR_Result = Int(Price_Scr_CommonPriceScr() + 0.5)
    End Function
    Public Function P2VS6_VAR_SCR_Result() As Short
        ' When P1_OFFR_ANS is 0, the fixed value 159 replaces the price score; the Double is
        ' narrowed to Short on assignment.
        Dim TR2VS6 As Double = If(P1_OFFR_ANS = 0, 159, Int(Price_Scr_CommonPriceScr() + 0.5))
        P2VS6_VAR_SCR_Result = TR2VS6
    End Function
    Public Function P1VS7_VAR_SCR_Result() As Short
        P1VS7_VAR_SCR_Result = Int(Traf_22_TrafficScore() + 0.5)
    End Function
    ''' <summary>
    ''' Same rounding of the same traffic score as the P1 result.
    ''' </summary>
    Public Function P2VS7_VAR_SCR_Result() As Short
        P2VS7_VAR_SCR_Result = Int(Traf_22_TrafficScore() + 0.5)
    End Function
    Public Function P3VS4_VAR_SCR_Result() As Short
        P3VS4_VAR_SCR_Result = Int(QSR_FacilityScore() + 0.5)
    End Function
    Public Function P3VS5_VAR_SCR_Result() As Short
        P3VS5_VAR_SCR_Result = Int(QSR_FinalMerch() + 0.5)
    End Function
    Public Function P3VS6_VAR_SCR_Result() As Short
        ' Same as the P2 price result, but with a fixed value of 150, converted explicitly with
        ' CShort.
        Dim QVS6 As Double = If(P1_OFFR_ANS = 0, 150, Int(Price_Scr_CommonPriceScr() + 0.5))
        P3VS6_VAR_SCR_Result = CShort(QVS6)
    End Function
    ''' <summary>
    ''' Returns a Double, so there is no Short narrowing, though the value is still a whole number.
    ''' </summary>
    Public Function P3VS7_VAR_SCR_Result() As Double
        P3VS7_VAR_SCR_Result = Int(Traf_22_TrafficScore() + 0.5)
    End Function
End Module

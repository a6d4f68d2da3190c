' Computes a single price-competitiveness score for a station's gasoline prices against market
' averages. It covers three grades under both attended and self service, and all inputs are
' module-level values of the shared LatinAmerica module. Each of the six service/grade pairs is
' scored only when the station price and the market average are both above zero. Its margin
' against the market is mapped through an exponential curve to a rating between 0 and 9.21. The
' ratings are then combined as a weighted average, with weights from the market service and
' product ratios, and scaled so that a 6.2 rating on every scored grade totals 200.
Imports System
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data
Imports MySql.Data.MySqlClient

Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports System.Drawing

Partial Public Module LatinAmerica

#Region "Variables Declaration"

#End Region


    ''' <summary>
    ''' Late-bound Object arithmetic is used throughout, so comparisons and products depend on the
    ''' runtime types of the module values read here. The function only reads shared state and
    ''' returns the summed score.
    ''' </summary>
    Private Function Gas_PriceScore() As Object

        ' Station prices, attended grades 1-3 then self-service grades 1-3; a price of zero or
        ' below drops that grade from both the weight total and the score.
        Dim USPR1 As Object = GAS_ATTD_GRD1_PRICE
        Dim USPR2 As Object = GAS_ATTD_GRD2_PRICE
        Dim USPR3 As Object = GAS_ATTD_GRD3_PRICE
        Dim SEPR1 As Object = GAS_SELF_GRD1_PRICE
        Dim SEPR2 As Object = GAS_SELF_GRD2_PRICE
        Dim SEPR3 As Object = GAS_SELF_GRD3_PRICE

        ' The service-share and product-share ratios are multiplied together below to weight each
        ' service/grade pair.
        Dim MS_Ratio_Attd As Object = MKT_SERVICE_RATIO_ATTD_GAS
        Dim MS_Ratio_Self As Object = MKT_SERVICE_RATIO_SELF_GAS
        Dim TotalBFPercent_1 As Object = MKT_PRODUCT_RATIO_GAS_GRD1
        Dim TotalBFPercent_2 As Object = MKT_PRODUCT_RATIO_GAS_GRD2
        Dim TotalBFPercent_3 As Object = MKT_PRODUCT_RATIO_GAS_GRD3


        ' Market averages pass through NZ with a default of 0, and the later `> 0` checks then
        ' exclude that grade.
        Dim MKTPR1 As Object = NZ(MKT_GAS_PRICE_ATTD_GRD1_AVG, 0)
        Dim MKTPR2 As Object = NZ(MKT_GAS_PRICE_ATTD_GRD2_AVG, 0)
        Dim MKTPR3 As Object = NZ(MKT_GAS_PRICE_ATTD_GRD3_AVG, 0)
        Dim SMKTPR1 As Object = NZ(MKT_GAS_PRICE_SELF_GRD1_AVG, 0)
        Dim SMKTPR2 As Object = NZ(MKT_GAS_PRICE_SELF_GRD2_AVG, 0)
        Dim SMKTPR3 As Object = NZ(MKT_GAS_PRICE_SELF_GRD3_AVG, 0)

        ' High-side reference prices, the market average scaled by the HI_PCT factor; they set the
        ' margin below which a grade rates zero.
        Dim USRtg2_PR1 As Object = MKT_GAS_ATTD_GRD1_HI_PCT * NZ(MKT_GAS_PRICE_ATTD_GRD1_AVG, 0)
        Dim USRtg2_PR2 As Object = MKT_GAS_ATTD_GRD2_HI_PCT * NZ(MKT_GAS_PRICE_ATTD_GRD2_AVG, 0)
        Dim USRtg2_PR3 As Object = MKT_GAS_ATTD_GRD3_HI_PCT * NZ(MKT_GAS_PRICE_ATTD_GRD3_AVG, 0)
        Dim SERtg2_PR1 As Object = MKT_GAS_SELF_GRD1_HI_PCT * NZ(MKT_GAS_PRICE_SELF_GRD1_AVG, 0)
        Dim SERtg2_PR2 As Object = MKT_GAS_SELF_GRD2_HI_PCT * NZ(MKT_GAS_PRICE_SELF_GRD2_AVG, 0)
        Dim SERtg2_PR3 As Object = MKT_GAS_SELF_GRD3_HI_PCT * NZ(MKT_GAS_PRICE_SELF_GRD3_AVG, 0)

        ' Low-side reference prices, the market average scaled by the LO_PCT factor; they set the
        ' positive margin at which the rating reaches about 6.2.
        Dim USRtg1_PR1 As Object = MKT_GAS_ATTD_GRD1_LO_PCT * NZ(MKT_GAS_PRICE_ATTD_GRD1_AVG, 0)
        Dim USRtg1_PR2 As Object = MKT_GAS_ATTD_GRD2_LO_PCT * NZ(MKT_GAS_PRICE_ATTD_GRD2_AVG, 0)
        Dim USRtg1_PR3 As Object = MKT_GAS_ATTD_GRD3_LO_PCT * NZ(MKT_GAS_PRICE_ATTD_GRD3_AVG, 0)
        Dim SERtg1_PR1 As Object = MKT_GAS_SELF_GRD1_LO_PCT * NZ(MKT_GAS_PRICE_SELF_GRD1_AVG, 0)
        Dim SERtg1_PR2 As Object = MKT_GAS_SELF_GRD2_LO_PCT * NZ(MKT_GAS_PRICE_SELF_GRD2_AVG, 0)
        Dim SERtg1_PR3 As Object = MKT_GAS_SELF_GRD3_LO_PCT * NZ(MKT_GAS_PRICE_SELF_GRD3_AVG, 0)

        'Innermost Inner Margin
        Dim B30 As Object = 1.82547
        ' Curve anchors on the exponent scale: exp(B29) is about 3.2 at zero margin, exp(B28) is
        ' about 0.5 at the high-side margin, and exp(B30) is about 6.2 at the low-side margin x.
        Dim B29 As Object = 1.164
        Dim B28 As Object = -0.6931

        ' Declare Electrict_Cap
        Dim nbattd_value1 As Object = 0
        Dim nbself_value1 As Object = 0
        Dim nbattd_value2 As Object = 0
        Dim nbself_value2 As Object = 0
        Dim nbattd_value3 As Object = 0
        Dim nbself_value3 As Object = 0
        ' Lower margin bound equals average times (1 - HI_PCT); e.g. average 3.00 with HI_PCT 1.10
        ' gives 3.00 - 3.30 = -0.30, so a price more than 0.30 above market rates zero.
        Dim nbattdmargin1 As Object = MKTPR1 - USRtg2_PR1
        Dim nbselfmargin1 As Object = SMKTPR1 - SERtg2_PR1
        Dim nbattdmargin2 As Object = MKTPR2 - USRtg2_PR2
        Dim nbselfmargin2 As Object = SMKTPR2 - SERtg2_PR2
        Dim nbattdmargin3 As Object = MKTPR3 - USRtg2_PR3
        Dim nbselfmargin3 As Object = SMKTPR3 - SERtg2_PR3
        ' Positive margin that earns about 6.2, equal to average times (1 - LO_PCT) times 0.62895;
        ' e.g. average 3.00 with LO_PCT 0.90 gives 0.30 * 0.62895 = 0.1887.
        Dim x1_attd As Object = (MKTPR1 - USRtg1_PR1) * 0.62895
        Dim x1_self As Object = (SMKTPR1 - SERtg1_PR1) * 0.62895
        Dim x2_attd As Object = (MKTPR2 - USRtg1_PR2) * 0.62895
        Dim x2_self As Object = (SMKTPR2 - SERtg1_PR2) * 0.62895
        Dim x3_attd As Object = (MKTPR3 - USRtg1_PR3) * 0.62895
        Dim x3_self As Object = (SMKTPR3 - SERtg1_PR3) * 0.62895

        ' Weight per pair; every contribution is later divided by sumweight, so the common 0.02
        ' factor cancels and only the relative size of the weights matters.
        Dim w1 As Object = TotalBFPercent_1 * MS_Ratio_Attd * 0.02
        Dim w1_self As Object = TotalBFPercent_1 * MS_Ratio_Self * 0.02
        Dim w2 As Object = TotalBFPercent_2 * MS_Ratio_Attd * 0.02
        Dim w2_self As Object = TotalBFPercent_2 * MS_Ratio_Self * 0.02
        Dim w3 As Object = TotalBFPercent_3 * MS_Ratio_Attd * 0.02
        Dim w3_self As Object = TotalBFPercent_3 * MS_Ratio_Self * 0.02

        '    're-caculate default class weight per ms ratio
        Dim sumweight As Object = 0
        ' Running total of the six optional contributions, returned at the end.
        Dim ElectricbarScore As Object = 0

        ' DEFAULT
        If USPR1 > 0 And MKTPR1 > 0 Then
            ' sumweight includes only the grades that are scored, those whose station price and
            ' market average are both above zero.
            sumweight = sumweight + w1
        End If
        If USPR2 > 0 And MKTPR2 > 0 Then
            sumweight = sumweight + w2
        End If
        If USPR3 > 0 And MKTPR3 > 0 Then
            sumweight = sumweight + w3
        End If
        If SEPR1 > 0 And SMKTPR1 > 0 Then
            sumweight = sumweight + w1_self
        End If
        If SEPR2 > 0 And SMKTPR2 > 0 Then
            sumweight = sumweight + w2_self
        End If
        If SEPR3 > 0 And SMKTPR3 > 0 Then
            sumweight = sumweight + w3_self
        End If

        Dim lnunlimit As Object
        Dim unlimited_sum As Object
        ' Same condition as the matching sumweight step, so a scored grade's own weight is always
        ' part of the divisor.
        If USPR1 > 0 And MKTPR1 > 0 Then
            lnunlimit = 0
            unlimited_sum = 0
            Dim electric_margin_1 As Object
            Dim y As Object


            ' Margin is positive when the station is cheaper than the market average and negative
            ' when it is dearer.
            electric_margin_1 = MKTPR1 - USPR1
            ' A price beyond the high-side bound rates 0, which makes the contribution below
            ' negative (about -6.7 times w/sumweight).
            If electric_margin_1 < nbattdmargin1 Then
                lnunlimit = 0
            Else
                If electric_margin_1 <= 0 Then
                    ' Linear in the exponent from B28 at the bound to B29 at zero; e.g. margin
                    ' -0.15 with bound -0.30 gives y = 0.2355 and a rating of about 1.27.
                    y = ((electric_margin_1 * (B28 - B29)) / nbattdmargin1) + B29
                    lnunlimit = System.Math.Exp(y)

                    ' Clamping keeps this side between 0.5 and 6.2, guarding against rounding at
                    ' the ends of the interpolation.
                    If lnunlimit < 0.5 Then
                        lnunlimit = 0.5
                    End If
                    If lnunlimit > 6.2 Then
                        lnunlimit = 6.2
                    End If
                Else
                    If electric_margin_1 > 0 And electric_margin_1 <= x1_attd Then
                        ' Linear in the exponent from B29 at zero to B30 at x; e.g. margin 0.10
                        ' with x 0.1887 gives y of about 1.515 and a rating of about 4.55.
                        y = ((electric_margin_1 * ((B30 - B29) / x1_attd)) + B29)
                        lnunlimit = System.Math.Exp(y)
                        If lnunlimit < 0.5 Then
                            lnunlimit = 0.5
                        End If
                        If lnunlimit > 6.2 Then
                            lnunlimit = 6.2
                        End If
                    Else
                        If electric_margin_1 > x1_attd Then
                            ' Same slope continued past x, so y exceeds B30 and only the upper cap
                            ' of 9.21 applies; e.g. margin 0.30 with x 0.1887 rates about 9.17.
                            y = ((electric_margin_1 * ((B30 - B29) / x1_attd)) + B29)
                            lnunlimit = System.Math.Exp(y)
                            If lnunlimit > 9.21 Then
                                lnunlimit = 9.21
                            End If
                        Else
                            ' Fallback rating of 3.2, roughly exp(B29), the zero-margin value,
                            ' used when neither comparison with x holds.
                            lnunlimit = 3.2
                        End If
                    End If
                End If
            End If
            ' Contribution is w/sumweight times 200 times (0.05 + (rating - 0.5)/6); a rating of
            ' 0.5 yields 10, 6.2 yields 200 and 9.21 yields about 300, each scaled by the grade's
            ' weight share.
            unlimited_sum = ((0.05 * w1) + ((lnunlimit - 0.5) * (w1 / 6))) * (200 / sumweight)
            ElectricbarScore = ElectricbarScore + unlimited_sum
        End If

        ' STANDARD
        If USPR2 > 0 And MKTPR2 > 0 Then
            Dim lnunlimit2 As Object = 0
            Dim unlimited_sum2 As Object = 0
            Dim electric_margin_2 As Object = 0
            Dim y As Object


            ' Grade 2 repeats the grade-1 curve using its own bound nbattdmargin2 and low-side
            ' margin x2_attd.
            electric_margin_2 = MKTPR2 - USPR2
            If electric_margin_2 < nbattdmargin2 Then
                lnunlimit2 = 0
            Else
                If electric_margin_2 <= 0 Then
                    y = (((electric_margin_2 * (B28 - B29)) / nbattdmargin2) + B29)
                    lnunlimit2 = System.Math.Exp(y)
                    If lnunlimit2 < 0.5 Then
                        lnunlimit2 = 0.5
                    End If
                    If lnunlimit2 > 6.2 Then
                        lnunlimit2 = 6.2
                    End If
                Else
                    If electric_margin_2 > 0 And electric_margin_2 <= x2_attd Then
                        y = ((electric_margin_2 * ((B30 - B29) / x2_attd)) + B29)
                        lnunlimit2 = System.Math.Exp(y)
                        If lnunlimit2 < 0.5 Then
                            lnunlimit2 = 0.5
                        End If
                        If lnunlimit2 > 6.2 Then
                            lnunlimit2 = 6.2
                        End If
                    Else
                        If electric_margin_2 > x2_attd Then
                            y = ((electric_margin_2 * ((B30 - B29) / x2_attd)) + B29)
                            lnunlimit2 = System.Math.Exp(y)
                            If lnunlimit2 > 9.21 Then
                                lnunlimit2 = 9.21
                            End If
                        Else
                            lnunlimit2 = 3.2
                        End If
                    End If
                End If
            End If


            ' Added into the same total, so the result stays a weighted average across whichever
            ' grades were scored.
            unlimited_sum2 = ((0.05 * w2) + ((lnunlimit2 - 0.5) * (w2 / 6))) * (200 / sumweight)
            ElectricbarScore = ElectricbarScore + unlimited_sum2
        End If


        ' SHOPPER
        If USPR3 > 0 And MKTPR3 > 0 Then
            Dim lnunlimit3 As Object = 0
            Dim unlimited_sum3 As Object = 0
            Dim electric_margin_3 As Object = 0
            Dim y As Object


            ' Grade 3 repeats the curve with nbattdmargin3 and x3_attd.
            electric_margin_3 = MKTPR3 - USPR3
            If electric_margin_3 < nbattdmargin3 Then
                lnunlimit3 = 0
            Else
                If electric_margin_3 <= 0 Then
                    y = ((electric_margin_3 * (B28 - B29)) / nbattdmargin3) + B29
                    lnunlimit3 = System.Math.Exp(y)
                    If lnunlimit3 < 0.5 Then
                        lnunlimit3 = 0.5
                    End If
                    If lnunlimit3 > 6.2 Then
                        lnunlimit3 = 6.2
                    End If
                Else
                    If electric_margin_3 > 0 And electric_margin_3 <= x3_attd Then
                        y = ((electric_margin_3 * ((B30 - B29) / x3_attd)) + B29)
                        lnunlimit3 = System.Math.Exp(y)
                        If lnunlimit3 < 0.5 Then
                            lnunlimit3 = 0.5
                        End If
                        If lnunlimit3 > 6.2 Then
                            lnunlimit3 = 6.2
                        End If
                    Else
                        If electric_margin_3 > x3_attd Then
                            y = ((electric_margin_3 * ((B30 - B29) / x3_attd)) + B29)
                            lnunlimit3 = System.Math.Exp(y)
                            If lnunlimit3 > 9.21 Then
                                lnunlimit3 = 9.21
                            End If
                        Else
                            lnunlimit3 = 3.2
                        End If
                    End If
                End If
            End If

            unlimited_sum3 = ((0.05 * w3) + ((lnunlimit3 - 0.5) * (w3 / 6))) * (200 / sumweight)
            ElectricbarScore = ElectricbarScore + unlimited_sum3

        End If

        ' Self Default
        If SEPR1 > 0 And SMKTPR1 > 0 Then

            Dim lnunlimit_self As Object = 0
            Dim unlimited_sum_self As Object = 0
            Dim electric_margin_1_self As Object = 0
            Dim y As Object


            ' Self-service grades use the self-service averages, bounds and x values, but share
            ' the same anchors and the sumweight divisor with the attended grades.
            electric_margin_1_self = SMKTPR1 - SEPR1
            If electric_margin_1_self < nbselfmargin1 Then
                lnunlimit_self = 0
            Else
                If electric_margin_1_self <= 0 Then
                    y = (((electric_margin_1_self * (B28 - B29)) / nbselfmargin1) + B29)
                    lnunlimit_self = System.Math.Exp(y)
                    If lnunlimit_self < 0.5 Then
                        lnunlimit_self = 0.5
                    End If
                    If lnunlimit_self > 6.2 Then
                        lnunlimit_self = 6.2
                    End If
                Else
                    If electric_margin_1_self > 0 And electric_margin_1_self <= x1_self Then
                        y = ((electric_margin_1_self * ((B30 - B29) / x1_self)) + B29)
                        lnunlimit_self = System.Math.Exp(y)
                        If lnunlimit_self < 0.5 Then
                            lnunlimit_self = 0.5
                        End If
                        If lnunlimit_self > 6.2 Then
                            lnunlimit_self = 6.2
                        End If
                    Else
                        If electric_margin_1_self > x1_self Then
                            y = ((electric_margin_1_self * ((B30 - B29) / x1_self)) + B29)
                            lnunlimit_self = System.Math.Exp(y)
                            If lnunlimit_self > 9.21 Then
                                lnunlimit_self = 9.21
                            End If
                        Else
                            lnunlimit_self = 3.2
                        End If
                    End If
                End If
            End If


            ' Uses the self-service weight w1_self, which was added to sumweight only under this
            ' same price condition.
            unlimited_sum_self = ((0.05 * w1_self) + ((lnunlimit_self - 0.5) * (w1_self / 6))) * (200 / sumweight)
            ElectricbarScore = ElectricbarScore + unlimited_sum_self

        End If

        ' Self Standard
        If SEPR2 > 0 And SMKTPR2 > 0 Then

            Dim lnunlimit_self2 As Object = 0
            Dim unlimited_sum_self2 As Object = 0
            Dim electric_margin_2_self As Object = 0
            Dim y As Object
            ' Self-service grade 2 follows the identical piecewise curve with nbselfmargin2 and
            ' x2_self.
            electric_margin_2_self = SMKTPR2 - SEPR2
            If electric_margin_2_self < nbselfmargin2 Then
                lnunlimit_self2 = 0
            Else
                If electric_margin_2_self <= 0 Then
                    y = (((electric_margin_2_self * (B28 - B29)) / nbselfmargin2) + B29)
                    lnunlimit_self2 = System.Math.Exp(y)
                    If lnunlimit_self2 < 0.5 Then
                        lnunlimit_self2 = 0.5
                    End If
                    If lnunlimit_self2 > 6.2 Then
                        lnunlimit_self2 = 6.2
                    End If
                Else
                    If electric_margin_2_self > 0 And electric_margin_2_self <= x2_self Then
                        y = ((electric_margin_2_self * ((B30 - B29) / x2_self)) + B29)
                        lnunlimit_self2 = System.Math.Exp(y)
                        If lnunlimit_self2 < 0.5 Then
                            lnunlimit_self2 = 0.5
                        End If
                        If lnunlimit_self2 > 6.2 Then
                            lnunlimit_self2 = 6.2
                        End If
                    Else
                        If electric_margin_2_self > x2_self Then
                            y = ((electric_margin_2_self * ((B30 - B29) / x2_self)) + B29)
                            lnunlimit_self2 = System.Math.Exp(y)
                            If lnunlimit_self2 > 9.21 Then
                                lnunlimit_self2 = 9.21
                            End If

                        Else
                            lnunlimit_self2 = 3.2
                        End If
                    End If
                End If
            End If

            unlimited_sum_self2 = ((0.05 * w2_self) + ((lnunlimit_self2 - 0.5) * (w2_self / 6))) * (200 / sumweight)
            ElectricbarScore = ElectricbarScore + unlimited_sum_self2

        End If

        ' Self shopper
        If SEPR3 > 0 And SMKTPR3 > 0 Then

            Dim lnunlimit_self3 As Object = 0
            Dim unlimited_sum_self3 As Object = 0
            Dim electric_margin_3_self As Object = 0
            Dim y As Object
            ' Self-service grade 3 follows the identical piecewise curve with nbselfmargin3 and
            ' x3_self.
            electric_margin_3_self = SMKTPR3 - SEPR3
            If electric_margin_3_self < nbselfmargin3 Then
                lnunlimit_self3 = 0
            Else
                If electric_margin_3_self <= 0 Then
                    y = (((electric_margin_3_self * (B28 - B29)) / nbselfmargin3) + B29)
                    lnunlimit_self3 = System.Math.Exp(y)
                    If lnunlimit_self3 < 0.5 Then
                        lnunlimit_self3 = 0.5
                    End If
                    If lnunlimit_self3 > 6.2 Then
                        lnunlimit_self3 = 6.2
                    End If
                Else
                    If electric_margin_3_self > 0 And electric_margin_3_self <= x3_self Then
                        y = ((electric_margin_3_self * ((B30 - B29) / x3_self)) + B29)
                        lnunlimit_self3 = System.Math.Exp(y)
                        If lnunlimit_self3 < 0.5 Then
                            lnunlimit_self3 = 0.5
                        End If
                        If lnunlimit_self3 > 6.2 Then
                            lnunlimit_self3 = 6.2
                        End If
                    Else
                        If electric_margin_3_self > x3_self Then
                            y = ((electric_margin_3_self * ((B30 - B29) / x3_self)) + B29)
                            lnunlimit_self3 = System.Math.Exp(y)
                            If lnunlimit_self3 > 9.21 Then
                                lnunlimit_self3 = 9.21
                            End If
                        Else
                            lnunlimit_self3 = 3.2
                        End If
                    End If
                End If
            End If

            ' Last contribution; with all scored grades between ratings 0 and 9.21, the total lies
            ' between about -6.7 and 300.
            unlimited_sum_self3 = ((0.05 * w3_self) + ((lnunlimit_self3 - 0.5) * (w3_self / 6))) * (200 / sumweight)
            ElectricbarScore = ElectricbarScore + unlimited_sum_self3
        End If

        ' Returns 0 when no grade passes its price checks, because every block is then skipped.
        Return ElectricbarScore

    End Function

End Module

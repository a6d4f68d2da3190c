' Computes a diesel price score by comparing a site's own diesel prices for four products
' (attended and self-serve, each in two grades) with market average prices held in module-level
' fields. Dsl_PriceScore reads these fields and writes none, so they must hold values before it is
' called. Each product with both a positive own price and a positive market average is scored. The
' gap between average and own price is mapped onto an exponential curve whose bands are set by
' high and low percentages. That value is weighted by product and service ratios and rescaled so
' the included weights share 200 points, summed into an Integer.
Partial Public Module LatinAmerica

#Region " Module-Level Variable Declarations "

    ''' <summary>
    ''' Own diesel prices per service mode and grade; a product is scored only when its price is
    ''' above zero.
    ''' </summary>
    Private DSL_SELF_GRD1_PRICE As Object
    Private DSL_SELF_GRD2_PRICE As Object
    Private DSL_ATTD_GRD1_PRICE As Object

    Private MKT_DSL_PRICE_ATTD_GRD1_AVG As Object
    ''' <summary>
    ''' Percentages of the matching market average: an own price above average times the high
    ''' percentage scores 0, and the low percentage sets how far below average the curve reaches its
    ''' 6.2 point.
    ''' </summary>
    Private MKT_DSL_ATTD_GRD1_HI_PCT As Object
    Private MKT_DSL_ATTD_GRD1_LO_PCT As Object
    Private MKT_DSL_ATTD_GRD2_HI_PCT As Object
    Private MKT_DSL_ATTD_GRD2_LO_PCT As Object
    Private DSL_ATTD_GRD2_PRICE As Object

    ''' <summary>
    ''' Market averages for the other three products, each read through Nulls.NZ with a default of
    ''' 0; an average of 0 or less leaves its product unscored.
    ''' </summary>
    Private MKT_DSL_PRICE_ATTD_GRD2_AVG As Object
    Private MKT_DSL_PRICE_SELF_GRD1_AVG As Object
    Private MKT_DSL_PRICE_SELF_GRD2_AVG As Object
    Private MKT_DSL_SELF_GRD1_HI_PCT As Object
    Private MKT_DSL_SELF_GRD1_LO_PCT As Object
    Private MKT_DSL_SELF_GRD2_HI_PCT As Object
    Private MKT_DSL_SELF_GRD2_LO_PCT As Object

    ''' <summary>
    ''' Each product's weight is its grade ratio times its service-mode ratio times 0.02.
    ''' </summary>
    Private MKT_PRODUCT_RATIO_DSL_GRD1 As Object
    Private MKT_PRODUCT_RATIO_DSL_GRD2 As Object
    Private MKT_SERVICE_RATIO_ATTD_DSL As Object
    Private MKT_SERVICE_RATIO_SELF_DSL As Object

#End Region

    ''' <summary>
    ''' Returns the summed points as an Integer boxed in an Object, or 0 when no product has both a
    ''' positive own price and a positive average. All arithmetic here is late bound on Object
    ''' values.
    ''' </summary>
    Private Function Dsl_PriceScore() As Object

        Dim W As Object

        Dim DSL_CPR_RATIO As Object
        Dim MKT_MIN_MULT As Object
        Dim MKT_MED_MULT As Object
        Dim MKT_MAX_MULT As Object
        Dim VALUE_1 As Object
        Dim VALUE_2 As Object
        Dim VALUE_3 As Object
        Dim VALUE_4 As Object
        Dim VALUE_5 As Object
        Dim VALUE_6 As Object
        Dim VALUE_7 As Object
        Dim VALUE_8 As Object
        Dim VALUE_9 As Object

        Dim Y As Double

        Dim PROD_POINTS As Integer

        Dim ATTD_GRD1_PRICE As Object
        Dim ATTD_GRD2_PRICE As Object
        Dim SELF_GRD1_PRICE As Object
        Dim SELF_GRD2_PRICE As Object
        Dim SERVICE_RATIO_ATTD As Object
        Dim SERVICE_RATIO_SELF As Object
        Dim PRODUCT_RATIO_GRD1 As Object
        Dim PRODUCT_RATIO_GRD2 As Object

        Dim Price As Object
        Dim MKT_SLOPE As Object
        Dim Value As Object

        Dim slope As Object
        Dim MIN_POINTS As Object
        Dim MAX_POINTS As Object
        Dim MKT_MIN_SCALE As Object
        Dim MKT_MED_SCALE As Object
        Dim MKT_MAX_SCALE As Object
        Dim MKT_SELF2_SCALE As Object
        Dim MKT_MIN_INTC As Object
        Dim MKT_MED_INTC As Object
        Dim MKT_MAX_INTC As Object
        Dim MKT_SELF2_INTC As Object

        Dim PRICE_RATIO_ATTD_GRD1 As Object
        Dim PRICE_RATIO_ATTD_GRD2 As Object
        Dim PRICE_RATIO_SELF_GRD1 As Object
        Dim PRICE_RATIO_SELF_GRD2 As Object

        Dim POINT_VALUE As Object

        Try

            ' The scoring below reads own prices and ratios only from these locals.
            ATTD_GRD1_PRICE = DSL_ATTD_GRD1_PRICE
            ATTD_GRD2_PRICE = DSL_ATTD_GRD2_PRICE
            SELF_GRD1_PRICE = DSL_SELF_GRD1_PRICE
            SELF_GRD2_PRICE = DSL_SELF_GRD2_PRICE
            SERVICE_RATIO_ATTD = MKT_SERVICE_RATIO_ATTD_DSL
            SERVICE_RATIO_SELF = MKT_SERVICE_RATIO_SELF_DSL
            PRODUCT_RATIO_GRD1 = MKT_PRODUCT_RATIO_DSL_GRD1
            PRODUCT_RATIO_GRD2 = MKT_PRODUCT_RATIO_DSL_GRD2

            DSL_CPR_RATIO = 0

            ' MKT_MIN_MULT, MKT_MED_MULT, MKT_MAX_MULT and VALUE_9 hold the four market averages:
            ' attended grade 1, attended grade 2, self grade 1 and self grade 2.
            MKT_MIN_MULT = Nulls.NZ(MKT_DSL_PRICE_ATTD_GRD1_AVG, 0)

            MKT_MED_MULT = Nulls.NZ(MKT_DSL_PRICE_ATTD_GRD2_AVG, 0)
            MKT_MAX_MULT = Nulls.NZ(MKT_DSL_PRICE_SELF_GRD1_AVG, 0)


            VALUE_9 = Nulls.NZ(MKT_DSL_PRICE_SELF_GRD2_AVG, 0)



            ' VALUE_1 to VALUE_4 are each average times its high percentage, and VALUE_5 to
            ' VALUE_8 each average times its low percentage, in the same product order as the
            ' averages.
            VALUE_1 = (Nulls.NZ(MKT_DSL_PRICE_ATTD_GRD1_AVG, 0) * MKT_DSL_ATTD_GRD1_HI_PCT)
            VALUE_2 = (Nulls.NZ(MKT_DSL_PRICE_ATTD_GRD2_AVG, 0) * Nulls.NZ(MKT_DSL_ATTD_GRD2_HI_PCT, 0))
            VALUE_3 = (Nulls.NZ(MKT_DSL_PRICE_SELF_GRD1_AVG, 0) * MKT_DSL_SELF_GRD1_HI_PCT)
            VALUE_4 = (Nulls.NZ(MKT_DSL_PRICE_SELF_GRD2_AVG, 0) * Nulls.NZ(MKT_DSL_SELF_GRD2_HI_PCT, 0))
            VALUE_5 = (Nulls.NZ(MKT_DSL_PRICE_ATTD_GRD1_AVG, 0) * MKT_DSL_ATTD_GRD1_LO_PCT)
            VALUE_6 = (Nulls.NZ(MKT_DSL_PRICE_ATTD_GRD2_AVG, 0) * Nulls.NZ(MKT_DSL_ATTD_GRD2_LO_PCT, 0))
            VALUE_7 = (Nulls.NZ(MKT_DSL_PRICE_SELF_GRD1_AVG, 0) * MKT_DSL_SELF_GRD1_LO_PCT)
            VALUE_8 = (Nulls.NZ(MKT_DSL_PRICE_SELF_GRD2_AVG, 0) * Nulls.NZ(MKT_DSL_SELF_GRD2_LO_PCT, 0))
            ' Curve constants in log space: Exp(MIN_POINTS) is about 3.2, the Value at a zero gap;
            ' Exp(MAX_POINTS) is about 0.5, the floor; Exp(slope) is about 6.2, the Value where
            ' the gap reaches SCALE.
            slope = 1.82547
            MIN_POINTS = 1.164
            MAX_POINTS = -0.6931

            ' SCALE is average times (1 - low percentage) times 0.62895; average 10 with low 0.9
            ' gives (10 - 9) * 0.62895 = 0.62895.
            MKT_MIN_SCALE = ((MKT_MIN_MULT - VALUE_5) * 0.62895)
            MKT_MIN_INTC = 0
            ' INTC is average times (1 - high percentage), and a gap below it scores 0. With
            ' average 10 and high 1.1, INTC = 10 - 11 = -1, so own prices up to 11 are scored and
            ' anything higher gets 0.
            MKT_MIN_INTC = MKT_MIN_MULT - VALUE_1
            MKT_MED_SCALE = ((MKT_MED_MULT - VALUE_6) * 0.62895)
            MKT_MED_INTC = 0

            MKT_MED_INTC = MKT_MED_MULT - VALUE_2
            MKT_MAX_SCALE = ((MKT_MAX_MULT - VALUE_7) * 0.62895)
            MKT_MAX_INTC = 0
            MKT_MAX_INTC = MKT_MAX_MULT - VALUE_3

            ' Same two bounds for self-serve grade 2, built from VALUE_9, its average.
            MKT_SELF2_SCALE = ((VALUE_9 - VALUE_8) * 0.62895)
            MKT_SELF2_INTC = 0
            MKT_SELF2_INTC = VALUE_9 - VALUE_4

            ' Product weights, for example 0.6 * 0.5 * 0.02 = 0.006 for a grade ratio of 0.6 and a
            ' service ratio of 0.5.
            PRICE_RATIO_ATTD_GRD1 = (PRODUCT_RATIO_GRD1 * SERVICE_RATIO_ATTD) * 0.02
            PRICE_RATIO_ATTD_GRD2 = (PRODUCT_RATIO_GRD2 * SERVICE_RATIO_ATTD) * 0.02
            PRICE_RATIO_SELF_GRD1 = (PRODUCT_RATIO_GRD1 * SERVICE_RATIO_SELF) * 0.02
            PRICE_RATIO_SELF_GRD2 = (PRODUCT_RATIO_GRD2 * SERVICE_RATIO_SELF) * 0.02

            Y = 0
            ' PROD_POINTS is an Integer, so each time a POINT_VALUE is added the running total is
            ' rounded to the nearest whole number.
            PROD_POINTS = 0

            ' Y sums the weights of the products scored below only, those with a price and a market
            ' average, so the others drop out of the 200/Y rescale. Y is a Double, so each weight is
            ' added unrounded.
            If ATTD_GRD1_PRICE > 0 And MKT_MIN_MULT > 0 Then
                Y = Y + PRICE_RATIO_ATTD_GRD1
            End If

            If ATTD_GRD2_PRICE > 0 And MKT_MED_MULT > 0 Then
                Y = Y + PRICE_RATIO_ATTD_GRD2
            End If

            If SELF_GRD1_PRICE > 0 And MKT_MAX_MULT > 0 Then
                Y = Y + PRICE_RATIO_SELF_GRD1
            End If

            If SELF_GRD2_PRICE > 0 And VALUE_9 > 0 Then
                Y = Y + PRICE_RATIO_SELF_GRD2
            End If

            ' Each of the four scoring blocks has this same shape and the same guard as its weight
            ' in Y, so every weight in Y belongs to a scored product. Price is the gap average
            ' minus own price, positive when cheaper than the market.
            If ATTD_GRD1_PRICE > 0 And MKT_MIN_MULT > 0 Then
                Value = 0
                POINT_VALUE = 0
                Price = (MKT_MIN_MULT - ATTD_GRD1_PRICE)
                ' This test runs first, so a gap below INTC gives 0 even when the gap is positive.
                ' That happens whenever the high percentage is below 1.
                If Price < MKT_MIN_INTC Then
                    Value = 0

                ElseIf Price <= 0 Then
                    ' Priced at or above the average: the exponent runs linearly from MIN_POINTS
                    ' at a zero gap to MAX_POINTS at Price = INTC. With INTC = -1 and Price = -0.5
                    ' it is about 0.235, so Value is about 1.27.
                    MKT_SLOPE = ((Price * (MAX_POINTS - MIN_POINTS)) / MKT_MIN_INTC) + MIN_POINTS
                    Value = System.Math.Exp(MKT_SLOPE)

                    ' Clamps keep Value in this band between 0.5 and 6.2.
                    If Value < 0.5 Then
                        Value = 0.5
                    End If

                    If Value > 6.2 Then
                        Value = 6.2
                    End If

                ElseIf Price > 0 And Price <= MKT_MIN_SCALE Then
                    ' Cheaper than the average: the exponent rises from MIN_POINTS at a zero gap
                    ' to slope at Price = SCALE. A gap of half SCALE gives about 1.495 and Value
                    ' about 4.46.
                    MKT_SLOPE = (Price * ((slope - MIN_POINTS) / MKT_MIN_SCALE)) + MIN_POINTS
                    Value = System.Math.Exp(MKT_SLOPE)

                    If Value < 0.5 Then
                        Value = 0.5
                    End If

                    If Value > 6.2 Then
                        Value = 6.2
                    End If

                ElseIf Price > MKT_MIN_SCALE Then
                    ' Beyond SCALE the same line continues, with only an upper cap of 9.21.
                    MKT_SLOPE = (Price * ((slope - MIN_POINTS) / MKT_MIN_SCALE)) + MIN_POINTS
                    Value = System.Math.Exp(MKT_SLOPE)

                    If Value > 9.21 Then
                        Value = 9.21
                    End If
                Else
                    ' 3.2 matches Exp(MIN_POINTS), the Value at a zero gap.
                    Value = 3.2
                End If

                ' Points are weight times (0.05 + (Value - 0.5) / 6), rescaled by 200 / Y. Value
                ' 0.5 earns 0.05 of the weight, 6.2 exactly the weight, 9.21 about 1.5 times it,
                ' and 0 minus 1/30 of it. So if every scored product reaches 6.2 the total is 200.
                POINT_VALUE = (((0.05 * PRICE_RATIO_ATTD_GRD1) + ((Value - 0.5) * (PRICE_RATIO_ATTD_GRD1 / 6))) * (200 / Y))
                PROD_POINTS = PROD_POINTS + POINT_VALUE
            End If


            ' Attended grade 2, scored the same way against its own average, INTC and SCALE.
            If ATTD_GRD2_PRICE > 0 And MKT_MED_MULT > 0 Then
                Value = 0
                POINT_VALUE = 0
                Price = (MKT_MED_MULT - ATTD_GRD2_PRICE)
                If Price < MKT_MED_INTC Then
                    Value = 0

                ElseIf Price <= 0 Then
                    MKT_SLOPE = ((Price * (MAX_POINTS - MIN_POINTS)) / MKT_MED_INTC) + MIN_POINTS
                    Value = System.Math.Exp(MKT_SLOPE)

                    If Value < 0.5 Then
                        Value = 0.5
                    End If

                    If Value > 6.2 Then
                        Value = 6.2
                    End If

                ElseIf Price > 0 And Price <= MKT_MED_SCALE Then
                    MKT_SLOPE = (Price * ((slope - MIN_POINTS) / MKT_MED_SCALE)) + MIN_POINTS
                    Value = System.Math.Exp(MKT_SLOPE)

                    If Value < 0.5 Then
                        Value = 0.5
                    End If

                    If Value > 6.2 Then
                        Value = 6.2
                    End If
                ElseIf Price > MKT_MED_SCALE Then
                    MKT_SLOPE = (Price * ((slope - MIN_POINTS) / MKT_MED_SCALE)) + MIN_POINTS
                    Value = System.Math.Exp(MKT_SLOPE)

                    If Value > 9.21 Then
                        Value = 9.21
                    End If
                Else
                    Value = 3.2
                End If

                POINT_VALUE = (((0.05 * PRICE_RATIO_ATTD_GRD2) + ((Value - 0.5) * (PRICE_RATIO_ATTD_GRD2 / 6))) * (200 / Y))
                PROD_POINTS = PROD_POINTS + POINT_VALUE
            End If

            ' Self-serve grade 1, scored the same way against its own average and bounds.
            If SELF_GRD1_PRICE > 0 And MKT_MAX_MULT > 0 Then
                Value = 0
                POINT_VALUE = 0
                Price = (MKT_MAX_MULT - SELF_GRD1_PRICE)
                If Price < MKT_MAX_INTC Then
                    Value = 0

                ElseIf Price <= 0 Then
                    MKT_SLOPE = ((Price * (MAX_POINTS - MIN_POINTS)) / MKT_MAX_INTC) + MIN_POINTS
                    Value = System.Math.Exp(MKT_SLOPE)

                    If Value < 0.5 Then
                        Value = 0.5
                    End If

                    If Value > 6.2 Then
                        Value = 6.2
                    End If

                ElseIf Price > 0 And Price <= MKT_MAX_SCALE Then
                    MKT_SLOPE = (Price * ((slope - MIN_POINTS) / MKT_MAX_SCALE)) + MIN_POINTS
                    Value = System.Math.Exp(MKT_SLOPE)

                    If Value < 0.5 Then
                        Value = 0.5
                    End If

                    If Value > 6.2 Then
                        Value = 6.2
                    End If
                ElseIf Price > MKT_MAX_SCALE Then
                    MKT_SLOPE = (Price * ((slope - MIN_POINTS) / MKT_MAX_SCALE)) + MIN_POINTS
                    Value = System.Math.Exp(MKT_SLOPE)

                    If Value > 9.21 Then
                        Value = 9.21
                    End If
                Else
                    Value = 3.2
                End If

                POINT_VALUE = (((0.05 * PRICE_RATIO_SELF_GRD1) + ((Value - 0.5) * (PRICE_RATIO_SELF_GRD1 / 6))) * (200 / Y))
                PROD_POINTS = PROD_POINTS + POINT_VALUE
            End If

            ' Self-serve grade 2, with VALUE_9 as its average.
            If SELF_GRD2_PRICE > 0 And VALUE_9 > 0 Then
                Value = 0
                POINT_VALUE = 0
                Price = (VALUE_9 - SELF_GRD2_PRICE)
                If Price < MKT_SELF2_INTC Then
                    Value = 0

                ElseIf Price <= 0 Then
                    MKT_SLOPE = ((Price * (MAX_POINTS - MIN_POINTS)) / MKT_SELF2_INTC) + MIN_POINTS
                    Value = System.Math.Exp(MKT_SLOPE)

                    If Value < 0.5 Then
                        Value = 0.5
                    End If

                    If Value > 6.2 Then
                        Value = 6.2
                    End If
                ElseIf Price > 0 And Price <= MKT_SELF2_SCALE Then
                    MKT_SLOPE = (Price * ((slope - MIN_POINTS) / MKT_SELF2_SCALE)) + MIN_POINTS
                    Value = System.Math.Exp(MKT_SLOPE)

                    If Value < 0.5 Then
                        Value = 0.5
                    End If

                    If Value > 6.2 Then
                        Value = 6.2
                    End If
                ElseIf Price > MKT_SELF2_SCALE Then
                    MKT_SLOPE = (Price * ((slope - MIN_POINTS) / MKT_SELF2_SCALE)) + MIN_POINTS
                    Value = System.Math.Exp(MKT_SLOPE)


                    If Value > 9.21 Then
                        Value = 9.21
                    End If
                Else
                    Value = 3.2
                End If

                POINT_VALUE = (((0.05 * PRICE_RATIO_SELF_GRD2) + ((Value - 0.5) * (PRICE_RATIO_SELF_GRD2 / 6))) * (200 / Y))

                PROD_POINTS = PROD_POINTS + POINT_VALUE
            End If

        Catch ex As Exception
            ' On any error the message is shown, and the error is passed on to the caller.
            MsgBox(ex.Message)
            Throw
        End Try


        ' Reached only when no exception was thrown; the result is the rounded Integer total boxed
        ' in an Object.
        W = PROD_POINTS
        Dsl_PriceScore = W

    End Function

End Module

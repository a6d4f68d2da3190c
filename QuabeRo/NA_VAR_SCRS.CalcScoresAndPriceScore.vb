' Computes outlet scores and writes them back to VVSR, and defines the price and store-feature
' score functions used in that work. Calc_NA_Scores loads VVSR, MKT and OUTL. For each OUTL row it
' sets drVarScr and calls InitGlobalVars before reading the per-product result values. It then
' writes four limited scores for each modeled product into the matching VVSR row and saves every
' VVSR change in one batch at the end. The price functions turn a weighted price difference into a
' piecewise linear score around 150, clamped to 10..999, and blend attended and self-serve scores
' by their shares of fueling positions.
Imports BraviVel.BD

Partial Public Module NA_VAR_SCRS

    Public Sub Calc_NA_Scores()

        Dim drV As DataRow()
        ' This empty DataSet is replaced by the query result below, so only the queried VVSR
        ' tables are ever used.
        Dim vvsr As New DataSet

        'Get vvsr
        vvsr = queryDataSet("Select * From VVSR;")

        'Get mkt
        dtMKT = queryDataTable("Select * From MKT;")
        ' Only the first MKT row is used. An empty market table ends the method before any VVSR
        ' row is changed.
        If dtMKT.Rows.Count > 0 Then
            drMKT = dtMKT.Rows(0)
        Else
            MsgBox("Market table is empty.  Execution terminates...")
            Return
        End If

        ' dt, dtMKT, drMKT and drVarScr are not declared in this method, so other code in the
        ' module can read their current values.
        dt = queryDataTable("Select * from OUTL;")

        If dt.Rows.Count > 0 Then
            drVarScr = dt.Rows(0) 'get 1 outl record
            InitGlobalVars()
        End If
        If dt.Rows.Count > 0 Then 'get outl varibales
            For i As Integer = 0 To dt.Rows.Count - 1

                ' drVarScr must point at the current outlet before InitGlobalVars runs, because
                ' the P1/P2 values read below come after that call.
                drVarScr = dt.Rows(i)
                InitGlobalVars()

                ' The Try wraps one outlet at a time. A failure shows a message and the loop moves
                ' on to the next outlet, and any VVSR columns already set for the failing outlet
                ' keep their new values.
                Try

                    ' PRODS is queried again for each outlet. If no Ref_Prod=1 row exists, Rows(0)
                    ' throws and the outlet goes to the Catch.
                    If QueryView("Select modeled from PRODS Where Ref_Prod=1;").Rows(0)(0) = 1 Then
                        ' When product 1 is not offered, the Else branch zeroes its scores instead
                        ' of computing them.
                        If P1_OFFR_ANS = 1 Then

                            Dim facScr, merchScr, priceScr, trafficScr As Double

                            ' Each raw result is passed through limit_Var_Range first and then
                            ' floored at 10 below.
                            facScr = limit_Var_Range(P1VS4_VAR_SCR_Result)
                            merchScr = limit_Var_Range(P1VS5_VAR_SCR_Result)
                            priceScr = limit_Var_Range(P1VS6_VAR_SCR_Result)
                            trafficScr = limit_Var_Range(P1VS7_VAR_SCR_Result)

                            'Update score
                            drV = vvsr.Tables(0).Select("OUTL_ID=" & drVarScr("OUTL_ID") & " And Ref_Prod= 1")
                            ' The filter expects exactly one VVSR row per outlet and product. If
                            ' none matches, drV(0) throws. Floor example: a limited score of 7.3
                            ' is stored as 10, and 42 is stored as 42.
                            drV(0)("Fac_Scr") = If(facScr > 10, facScr, 10) 'assign scores
                            drV(0)("Merch_SCR") = If(merchScr > 10, merchScr, 10)
                            drV(0)("Price_SCR") = If(priceScr > 10, priceScr, 10) 'assign scores
                            drV(0)("Traffic_SCR") = If(trafficScr > 10, trafficScr, 10) 'assign scores
                        Else
                            ' A product that is not offered stores 0 in all four scores, which
                            ' skips the floor of 10 used when it is offered.
                            drV = vvsr.Tables(0).Select("OUTL_ID=" & drVarScr("OUTL_ID") & " And Ref_Prod= 1")
                            drV(0)("Merch_SCR") = 0
                            drV(0)("Price_SCR") = 0
                            drV(0)("Fac_Scr") = 0
                            drV(0)("Traffic_SCR") = 0
                        End If
                    End If

                    ' Product 2 follows the same steps as product 1, using the P2 results and
                    ' Ref_Prod=2 rows.
                    If QueryView("Select modeled from PRODS Where Ref_Prod=2;").Rows(0)(0) = 1 Then
                        If P2_OFFR_ANS = 1 Then

                            Dim facScr, merchScr, priceScr, trafficScr As Double

                            facScr = limit_Var_Range(P2VS4_VAR_SCR_Result)
                            merchScr = limit_Var_Range(P2VS5_VAR_SCR_Result)
                            priceScr = limit_Var_Range(P2VS6_VAR_SCR_Result)
                            trafficScr = limit_Var_Range(P2VS7_VAR_SCR_Result)

                            'Update score
                            drV = vvsr.Tables(0).Select("OUTL_ID=" & drVarScr("OUTL_ID") & " And Ref_Prod= 2")
                            drV(0)("Fac_Scr") = If(facScr > 10, facScr, 10) 'assign scores
                            drV(0)("Merch_SCR") = If(merchScr > 10, merchScr, 10)
                            drV(0)("Price_SCR") = If(priceScr > 10, priceScr, 10) 'assign scores
                            drV(0)("Traffic_SCR") = If(trafficScr > 10, trafficScr, 10) 'assign scores
                        Else
                            drV = vvsr.Tables(0).Select("OUTL_ID=" & drVarScr("OUTL_ID") & " And Ref_Prod= 2")
                            drV(0)("Merch_SCR") = 0
                            drV(0)("Price_SCR") = 0
                            drV(0)("Fac_Scr") = 0
                            drV(0)("Traffic_SCR") = 0
                        End If

                    End If

                Catch ex As Exception
                    ' The outlet's remaining product updates are skipped, but the loop carries on.
                    MessageBox.Show(ex.ToString, "Error in variable calculation.  Please check your data...")
                End Try
            Next
        End If

        'Update vvsr
        Try
            ' Every outlet's changes are saved in one batch after the loop. On a False return the
            ' method exits before dt and dtMKT are disposed.
            If Not BatchUpdate_VVSR(vvsr.Tables(0)) Then
                MsgBox("error updating VVSR")
                Return
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        dt.Dispose()
        dtMKT.Dispose()


    End Sub

    ''' <summary>
    ''' If product 1 is not offered, the market base price is returned unchanged. Otherwise the
    ''' result is the market-minus-outlet price gap times the grade ratio, and it stays 0 when the
    ''' outlet price is not positive. Example: market 3.00, outlet 2.80, ratio 0.4 gives 0.08.
    ''' </summary>
    Public Function Automlt3_AUOct3PrcDiffWtOct3Ratio() As Double
        Dim sngA As Double = 0
        If P1_OFFR_ANS = 0 Then
            sngA = MKT_Gas_Base_AM_Oct3_Prc_AMT
        ElseIf GAS_AM_OCT3_PRC_AMT > 0.0 Then
            sngA = (MKT_Gas_Base_AM_Oct3_Prc_AMT - GAS_AM_OCT3_PRC_AMT) * Ropaut3_AUOct3Ratio()
        End If
        Return sngA
    End Function
    Public Function Attdmlt_AtWtDiff() As Double
        ' The attended weighted difference is the sum of the three grade contributions.
        Attdmlt_AtWtDiff = Attdmlt1_AtOct1PrcDiffWtOct1Ratio() + Attdmlt2_AtOct2PrcDiffWtOct2Ratio() + Attdmlt3_AtOct3PrcDiffWtOct3Ratio()
    End Function
    Public Function Selfmlt_SfWtDiff() As Double
        Selfmlt_SfWtDiff = Selfmlt1_SfOct1PrcDiffWtOct1Ratio() + Selfmlt2_SFOct2PrcDiffWtOct2Ratio() + Selfmlt3_SfOct3PrcDiffWtOct3Ratio()
    End Function
    Public Function Automlt_AuWtDiff() As Double
        Automlt_AuWtDiff = Automlt1_AUOct1PrcDiffWtOct1Ratio() + Automlt2_AUOct2PrcDiffWtOct2Ratio() + Automlt3_AUOct3PrcDiffWtOct3Ratio()
    End Function
    Public Function IntSlp1() As Double
        ' A market mid slope of 0 is treated as missing and falls back to 6.
        IntSlp1 = If(MKT_Gas_Base_Prc_Slope_AT_Mid_Num <> 0, MKT_Gas_Base_Prc_Slope_AT_Mid_Num, 6)
    End Function
    Public Function AHighSlp() As Double
        AHighSlp = If(MKT_Gas_Base_Prc_Slope_AT_Hi_Num <> 0, MKT_Gas_Base_Prc_Slope_AT_Hi_Num, 6)
    End Function
    Public Function Result_28() As Double
        ' The high slope to the right of BaseDiff is the market high slope plus the aggregate
        ' price slope.
        Result_28 = MKT_Gas_Base_Prc_Slope_AT_Hi_Num + MKT_P1_Aggr_Prc_Slope_Num
    End Function

    Public Function AHighSl2() As Double
        ' A zero sum falls back to 6, the same default as the other attended slopes.
        AHighSl2 = If(Result_28() <> 0, Result_28(), 6)
    End Function

    Public Function IntSlp2() As Double
        ' Self-serve slopes fall back to 9 instead of the attended 6.
        IntSlp2 = If(MKT_Gas_Base_Prc_Slope_SF_Mid_Num <> 0, MKT_Gas_Base_Prc_Slope_SF_Mid_Num, 9)
    End Function

    Public Function SHighSlp() As Double
        SHighSlp = If(MKT_Gas_Base_Prc_Slope_SF_Hi_Num <> 0, MKT_Gas_Base_Prc_Slope_SF_Hi_Num, 9)
    End Function
    Public Function Result_32() As Double
        Result_32 = MKT_Gas_Base_Prc_Slope_SF_Hi_Num + MKT_P1_Aggr_Prc_Slope_Num
    End Function

    Public Function SHighSl2() As Double
        SHighSl2 = If(Result_32() <> 0, Result_32(), 9)
    End Function
    Public Function BaseDiff() As Double
        ' BaseDiff is the breakpoint between the two upper slope segments and defaults to 2 when
        ' the market value is 0.
        BaseDiff = If(MKT_P1_Aggr_Prc_Diff_Num = 0, 2, MKT_P1_Aggr_Prc_Diff_Num)
    End Function

    ''' <summary>
    ''' Let d be the attended weighted difference. The score is 150 at d=0 with slope IntSlp1 for
    ''' -2&lt;=d&lt;=2, slope AHighSlp up to BaseDiff, AHighSl2 beyond it, and the low slope below
    ''' -2. The added constants make the segments meet. Example with low slope 5 and IntSlp1 6: d=-2
    ''' gives 138 from both formulas, and d=-3 gives 133.
    ''' </summary>
    Public Function Attd_Score_InitAtPrc() As Double
        Dim Result As Double
        If Attd_Offered() = 1 Then
            If Attdmlt_AtWtDiff() > BaseDiff() Then ''Con el promedio obtenido
                Result = AHighSl2() * Attdmlt_AtWtDiff() + AHighSlp() * BaseDiff() - (AHighSl2() * BaseDiff()) + (2 * IntSlp1()) - (2 * AHighSlp()) + 150
            ElseIf (Attdmlt_AtWtDiff() > 2 And Attdmlt_AtWtDiff() <= BaseDiff()) Then
                Result = AHighSlp() * Attdmlt_AtWtDiff() + (2 * IntSlp1()) - (2 * AHighSlp()) + 150
            ElseIf (Attdmlt_AtWtDiff() >= -2 And Attdmlt_AtWtDiff() <= 2) Then
                Result = Attdmlt_AtWtDiff() * IntSlp1() + 150
            ElseIf Attdmlt_AtWtDiff() < -2 Then
                Result = (MKT_Gas_Base_Prc_Slope_AT_Low_Num * Attdmlt_AtWtDiff()) - (2 * IntSlp1()) + (2 * MKT_Gas_Base_Prc_Slope_AT_Low_Num) + 150
            End If
        End If
        ' The score is clamped to 10..999. When attended is not offered, Result stays 0 and
        ' becomes 10.
        If Result < 10 Then
            Result = 10
        End If
        If Result > 999 Then
            Result = 999
        End If
        Return Result
    End Function


    ''' <summary>
    ''' The branch tests match Attd_Score_InitAtPrc, so this returns the slope of the segment that
    ''' scored d. It returns 0 when attended is not offered.
    ''' </summary>
    Public Function A_Slope() As Double
        Dim Result As Double
        If Attd_Offered() = 1 Then
            If Attdmlt_AtWtDiff() > BaseDiff() Then 'Con el promedio obtenido
                Result = AHighSl2()
            ElseIf (Attdmlt_AtWtDiff() > 2 And Attdmlt_AtWtDiff() <= BaseDiff()) Then
                Result = AHighSlp()
            ElseIf (Attdmlt_AtWtDiff() >= -2 And Attdmlt_AtWtDiff() <= 2) Then
                Result = IntSlp1()
            ElseIf Attdmlt_AtWtDiff() < -2 Then
                Result = MKT_Gas_Base_Prc_Slope_AT_Low_Num
            End If
        End If
        Return Result
    End Function
    Public Function Attd_Scr() As Double
        Dim Result As Double
        If Attd_Offered() = 1 Then
            ' The credit adjustment is credit difference × segment slope × card percent / 100.
            ' Example: 0.5 × 6 × 40 × 0.01 adds 1.2.
            Result = Attd_Score_InitAtPrc() + (AVG_DFC_CREDIT_DIFF_NUM * A_Slope() * CREDIT_CARD_PCT * 0.01)
        End If

        If Result < 10 Then
            Result = 10
        End If
        If Result > 999 Then
            Result = 999
        End If
        Return Result
    End Function

    ''' <summary>
    ''' The self-serve score uses the same piecewise shape as the attended score, with the SF slopes
    ''' and IntSlp2.
    ''' </summary>
    Public Function Self_Score_InitSfPrc() As Double
        Dim Result As Double
        If Self_Offered() = 1 Then
            If Selfmlt_SfWtDiff() > BaseDiff() Then
                Result = SHighSl2() * Selfmlt_SfWtDiff() + SHighSlp() * BaseDiff() - (SHighSl2() * BaseDiff()) + (2 * IntSlp2()) - (2 * SHighSlp()) + 150
            ElseIf (Selfmlt_SfWtDiff() > 2 And Selfmlt_SfWtDiff() <= BaseDiff()) Then
                Result = SHighSlp() * Selfmlt_SfWtDiff() + (2 * IntSlp2()) - (2 * SHighSlp()) + 150
            ElseIf (Selfmlt_SfWtDiff() >= -2 And Selfmlt_SfWtDiff() <= 2) Then
                Result = Selfmlt_SfWtDiff() * IntSlp2() + 150
            ElseIf Selfmlt_SfWtDiff() < -2 Then
                Result = (MKT_Gas_Base_Prc_Slope_SF_Low_Num * Selfmlt_SfWtDiff()) - (2 * IntSlp2()) + (2 * MKT_Gas_Base_Prc_Slope_SF_Low_Num) + 150
            End If
        End If

        If Result < 10 Then
            Result = 10
        End If
        If Result > 999 Then
            Result = 999
        End If
        Return Result
    End Function
    ''' <summary>
    ''' This returns the slope of the segment Self_Score_InitSfPrc chose, or 0 when self-serve is
    ''' not offered.
    ''' </summary>
    Public Function S_Slope() As Double
        Dim Result As Double
        If Self_Offered() = 1 Then
            If Selfmlt_SfWtDiff() > BaseDiff() Then 'Con el promedio obtenido
                Result = SHighSl2()
            ElseIf (Selfmlt_SfWtDiff() > 2 And Selfmlt_SfWtDiff() <= BaseDiff()) Then
                Result = SHighSlp()
            ElseIf (Selfmlt_SfWtDiff() >= -2 And Selfmlt_SfWtDiff() <= 2) Then
                Result = IntSlp2()
            ElseIf Selfmlt_SfWtDiff() < -2 Then
                Result = MKT_Gas_Base_Prc_Slope_SF_Low_Num
            End If
        End If
        Return Result
    End Function
    Public Function Self_Scr() As Double
        Dim Result As Double
        If Self_Offered() = 1 Then
            Result = Self_Score_InitSfPrc() + (AVG_DFC_CREDIT_DIFF_NUM * S_Slope() * CREDIT_CARD_PCT * 0.01)
        End If
        ' When Auto_Only returns 1, the auto score replaces any self-serve result computed above.
        If Auto_Only() = 1 Then
            Result = Auto_Score_AUPrcScr()
        End If
        If Result < 10 Then
            Result = 10
        End If
        If Result > 999 Then
            Result = 999
        End If
        Return Result
    End Function
    ''' <summary>
    ''' The auto score reuses the self-serve slopes on the auto weighted difference and adds its
    ''' credit adjustment before clamping.
    ''' </summary>
    Public Function Auto_Score_AUPrcScr() As Double
        Dim Result As Double
        If Auto_Only() = 1 Then
            If Automlt_AuWtDiff() > BaseDiff() Then
                Result = SHighSl2() * Automlt_AuWtDiff() + SHighSlp() * BaseDiff() - (SHighSl2() * BaseDiff()) + (2 * IntSlp2()) - (2 * SHighSlp()) + 150
            ElseIf (Automlt_AuWtDiff() > 2 And Automlt_AuWtDiff() <= BaseDiff()) Then
                Result = SHighSlp() * Automlt_AuWtDiff() + (2 * IntSlp2()) - (2 * SHighSlp()) + 150
            ElseIf (Automlt_AuWtDiff() >= -2 And Automlt_AuWtDiff() <= 2) Then
                Result = Automlt_AuWtDiff() * IntSlp2() + 150
            ElseIf Automlt_AuWtDiff() < -2 Then
                Result = (MKT_Gas_Base_Prc_Slope_SF_Low_Num * Automlt_AuWtDiff()) - (2 * IntSlp2()) + (2 * MKT_Gas_Base_Prc_Slope_SF_Low_Num) + 150
            End If
            Result += (AVG_DFC_CREDIT_DIFF_NUM * AU_Slope() * CREDIT_CARD_PCT * 0.01)
        End If
        If Result < 10 Then
            Result = 10
        End If
        If Result > 999 Then
            Result = 999
        End If
        Return Result
    End Function

    Public Function AU_Slope() As Double
        Dim Result As Double
        If Auto_Only() = 1 Then
            If Automlt_AuWtDiff() > BaseDiff() Then 'Con el promedio obtenido
                Result = SHighSl2()
            ElseIf (Automlt_AuWtDiff() > 2 And Automlt_AuWtDiff() <= BaseDiff()) Then
                Result = SHighSlp()
            ElseIf (Automlt_AuWtDiff() >= -2 And Automlt_AuWtDiff() <= 2) Then
                Result = IntSlp2()
            ElseIf Automlt_AuWtDiff() < -2 Then
                Result = MKT_Gas_Base_Prc_Slope_SF_Low_Num
            End If
        End If
        Return Result
    End Function
    ''' <summary>
    ''' This is the total fueling position count across the six connected and unconnected counts.
    ''' </summary>
    Public Function Tot_Fuel_TotFpos() As Double
        Tot_Fuel_TotFpos = GAS_AT_C_FPOS_CNT + GAS_AT_NC_FPOS_CNT + GAS_SF_C_FPOS_CNT + GAS_SF_NC_FPOS_CNT + GAS_AM_C_FPOS_CNT + GAS_AM_NC_FPOS_CNT
    End Function
    Public Function At_Fpos_Pct() As Double
        ' This is the attended share of positions. It returns 0 when there are no positions, so
        ' there is no division by zero.
        At_Fpos_Pct = If(Tot_Fuel_TotFpos() > 0, (GAS_AT_C_FPOS_CNT + GAS_AT_NC_FPOS_CNT) / Tot_Fuel_TotFpos(), 0)
    End Function
    Public Function Sf_Fpos_Pct() As Double
        ' The self-serve share counts the SF and AM positions together. So when the six counts add
        ' up to a positive total, the two shares sum to 1.
        Sf_Fpos_Pct = If(Tot_Fuel_TotFpos() > 0, (GAS_SF_C_FPOS_CNT + GAS_SF_NC_FPOS_CNT + GAS_AM_C_FPOS_CNT + GAS_AM_NC_FPOS_CNT) / Tot_Fuel_TotFpos(), 0)
    End Function
    ''' <summary>
    ''' If only one of attended or self-serve is offered, its score is used. If both are, they are
    ''' blended by position share: shares 0.25/0.75 with scores 160/140 give 145. Auto_Only is
    ''' checked only when neither is offered. With no match the result is 0, and it is not clamped
    ''' here.
    ''' </summary>
    Public Function Price_Scr_CommonPriceScr() As Double
        Dim Result As Double
        If Attd_Offered() = 1 And Self_Offered() <> 1 Then
            Result = Attd_Scr()
        ElseIf Attd_Offered() <> 1 And Self_Offered() = 1 Then
            Result = Self_Scr()
        ElseIf Attd_Offered() = 1 And Self_Offered() = 1 Then
            Result = (At_Fpos_Pct() * Attd_Scr()) + (Sf_Fpos_Pct() * Self_Scr())
        ElseIf Auto_Only() = 1 Then
            Result = Auto_Score_AUPrcScr()
        End If

        Return Result
    End Function
    Public Function Ropslf3_SFOct3Ratio() As Double
        ' The OCT3 market percent is split evenly over the number of self-serve grades offered,
        ' with 0 when there are none.
        Ropslf3_SFOct3Ratio = If(Ropslf_SFGradesOffr() > 0, MKT_Gas_OCT3_Pct / Ropslf_SFGradesOffr, 0)
    End Function
    ''' <summary>
    ''' A rating of 1 to 5 maps to fixed points, and any other rating gives 0. The boxed Object
    ''' value is converted by CDbl.
    ''' </summary>
    Public Function Cst_Fac_01_Access() As Double
        Dim Result As Object
        Select Case ACC_RATE
            Case 1
                Result = -31
            Case 2
                Result = -4
            Case 3
                Result = 16
            Case 4
                Result = 24
            Case 5
                Result = 30
            Case Else
                Result = 0
        End Select
        Return CDbl(Result)
    End Function
    Public Function Cst_Fac_03_Appear() As Double
        Dim Result As Object
        Select Case APP_RATE
            Case 1
                Result = -5
            Case 2
                Result = 2
            Case 3
                Result = 9
            Case 4
                Result = 15
            Case 5
                Result = 20
            Case Else
                Result = 0
        End Select
        Return CDbl(Result)
    End Function

    Public Function Cst_Fac_02_Vis() As Double
        Dim Result As Object
        Select Case VIS_RATE
            Case 1
                Result = -5
            Case 2
                Result = 0
            Case 3
                Result = 4
            Case 4
                Result = 7
            Case 5
                Result = 9
            Case Else
                Result = 0
        End Select
        Return CDbl(Result)
    End Function
    Public Function Cst_Fac_04_Fueling() As Double
        ' The value comes straight from fac_03_fueling, converted to Double.
        Dim Result = fac_03_fueling()
        Return CDbl(Result)
    End Function
    Public Function Cst_Fac_05_Registers() As Double
        Dim Result As Double
        ' Each register adds 2 points, up to 6: 2 registers give 4, and 4 registers give 6.
        Result = 2 * REGISTER_CNT
        If Result > 6 Then
            Result = 6
        End If

        Return Result
    End Function
    Public Function Cst_Fac_06_SellSpace() As Double
        Dim Result As Object
        ' The sell-area level uses a seven-step scale, and values outside 1 to 7 give 0.
        Select Case CST_SELL_AREA_LK
            Case 1
                Result = -5
            Case 2
                Result = 3
            Case 3
                Result = 12
            Case 4
                Result = 18
            Case 5
                Result = 24
            Case 6
                Result = 30
            Case 7
                Result = 35
            Case Else
                Result = 0
        End Select
        Return CDbl(Result)
    End Function
    Public Function Cst_Fac_07_Spigots() As Double
        Dim Result As Double
        ' The spigot count is used directly as points, capped at 20.
        Result = If(CST_FOUNTAIN_DRINK_SPG_CNT > 20, 20, CST_FOUNTAIN_DRINK_SPG_CNT)
        Return Result
    End Function

End Module

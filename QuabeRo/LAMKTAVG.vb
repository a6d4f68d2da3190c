' Fills the market-wide averages in MKT from outlet rows in OUTL, one UPDATE per column, and each
' UPDATE sets every MKT row because none has a WHERE. Each average is a subquery SUM divided by a
' subquery COUNT under matching filters. Limit_REGION_STR is spliced into both subqueries so the
' caller can restrict which outlets count. Fuel prices are rounded and gated by the product's
' offer answer: gasoline uses P1_OFFR_ANS and diesel uses P2_OFFR_ANS. The statements do not read
' each other's results, so their order does not change the outcome.
Imports BraviVel

Public Module LAMKTAVG
    ''' <summary>
    ''' Limit_REGION_STR is pasted right after each WHERE, ahead of the first condition. It must
    ''' therefore be empty, or a complete condition ending in " And ", or the SQL is malformed. The
    ''' default empty string averages over all outlets.
    ''' </summary>
    Sub CalcLaMktAverages(Optional Limit_REGION_STR As String = "")
        ' Zero prices are dropped from both the sum and the count, so matching prices 150, 0 and
        ' 160 give Round(310/2) = 155.
        BD.QueryUpdate("Update MKT Set DSL_PRICE_ATTD_GRD1_AVG=Round((Select SUM(DSL_ATTD_GRD1_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  DSL_ATTD_GRD1_PRICE >0 And P2_OFFR_ANS=1 )/(Select Count(DSL_ATTD_GRD1_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  DSL_ATTD_GRD1_PRICE >0  And P2_OFFR_ANS=1))")
        BD.QueryUpdate("Update MKT Set DSL_PRICE_ATTD_GRD2_AVG=Round((Select SUM(DSL_ATTD_GRD2_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  DSL_ATTD_GRD2_PRICE >0  And P2_OFFR_ANS=1)/(Select Count(DSL_ATTD_GRD2_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  DSL_ATTD_GRD2_PRICE >0  And P2_OFFR_ANS=1))")
        BD.QueryUpdate("Update MKT Set DSL_PRICE_SELF_GRD1_AVG=Round((Select SUM(DSL_SELF_GRD1_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  DSL_SELF_GRD1_PRICE >0 And P2_OFFR_ANS=1)/(Select Count(DSL_SELF_GRD1_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  DSL_SELF_GRD1_PRICE >0 And P2_OFFR_ANS=1))")
        BD.QueryUpdate("Update MKT Set DSL_PRICE_SELF_GRD2_AVG=Round((Select SUM(DSL_SELF_GRD2_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  DSL_SELF_GRD2_PRICE >0 And P2_OFFR_ANS=1)/(Select Count(DSL_SELF_GRD2_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  DSL_SELF_GRD2_PRICE >0 And P2_OFFR_ANS=1))")
        ' These gasoline statements add a grade 3 that the diesel ones lack.
        BD.QueryUpdate("Update MKT Set GAS_PRICE_ATTD_GRD1_AVG=Round((Select SUM(GAS_ATTD_GRD1_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  GAS_ATTD_GRD1_PRICE >0  And P1_OFFR_ANS=1)/(Select Count(GAS_ATTD_GRD1_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  GAS_ATTD_GRD1_PRICE >0  And P1_OFFR_ANS=1))")
        BD.QueryUpdate("Update MKT Set GAS_PRICE_ATTD_GRD2_AVG=Round((Select SUM(GAS_ATTD_GRD2_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  GAS_ATTD_GRD2_PRICE >0 And P1_OFFR_ANS=1)/(Select Count(GAS_ATTD_GRD2_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  GAS_ATTD_GRD2_PRICE >0  And P1_OFFR_ANS=1))")
        BD.QueryUpdate("Update MKT Set GAS_PRICE_ATTD_GRD3_AVG=Round((Select SUM(GAS_ATTD_GRD3_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  GAS_ATTD_GRD3_PRICE >0 And P1_OFFR_ANS=1)/(Select Count(GAS_ATTD_GRD3_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  GAS_ATTD_GRD3_PRICE >0  And P1_OFFR_ANS=1))")
        BD.QueryUpdate("Update MKT Set GAS_PRICE_SELF_GRD1_AVG=Round((Select SUM(GAS_SELF_GRD1_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  GAS_SELF_GRD1_PRICE >0 And P1_OFFR_ANS=1)/(Select Count(GAS_SELF_GRD1_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  GAS_SELF_GRD1_PRICE >0 And P1_OFFR_ANS=1))")
        BD.QueryUpdate("Update MKT Set GAS_PRICE_SELF_GRD2_AVG=Round((Select SUM(GAS_SELF_GRD2_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  GAS_SELF_GRD2_PRICE >0 And P1_OFFR_ANS=1)/(Select Count(GAS_SELF_GRD2_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  GAS_SELF_GRD2_PRICE >0 And P1_OFFR_ANS=1))")
        BD.QueryUpdate("Update MKT Set GAS_PRICE_SELF_GRD3_AVG=Round((Select SUM(GAS_SELF_GRD3_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  GAS_SELF_GRD3_PRICE >0 And P1_OFFR_ANS=1)/(Select Count(GAS_SELF_GRD3_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  GAS_SELF_GRD3_PRICE >0 And P1_OFFR_ANS=1))")

        ' The numerator sums CST_PRICE_1 over every row with P3_VOL >0, while the denominator
        ' counts only rows whose price is also positive. Zero prices add nothing to the sum, so
        ' prices 100, 0 and 120 give 220/2 = 110. The if(... is null,0,...) stores 0 when the
        ' quotient is null, as when no row matches. Unlike the fuel prices, this result is not
        ' rounded.
        BD.QueryUpdate("Update MKT Set CST_PRICE_1_AVG=if(((Select SUM(CST_PRICE_1) From OUTL WHERE " & Limit_REGION_STR & " P3_VOL >0)/(Select Count(CST_PRICE_1) From OUTL WHERE " & Limit_REGION_STR & "  P3_VOL >0 And CST_PRICE_1>0)) is null,0,((Select SUM(CST_PRICE_1) From OUTL WHERE " & Limit_REGION_STR & " P3_VOL >0)/(Select Count(CST_PRICE_1) From OUTL WHERE " & Limit_REGION_STR & "  P3_VOL >0 And CST_PRICE_1>0)))")
        BD.QueryUpdate("Update MKT Set CST_PRICE_2_AVG=if(((Select SUM(CST_PRICE_2) From OUTL WHERE " & Limit_REGION_STR & " P3_VOL >0)/(Select Count(CST_PRICE_2) From OUTL WHERE " & Limit_REGION_STR & "  P3_VOL >0 And CST_PRICE_2>0)) is null,0,((Select SUM(CST_PRICE_2) From OUTL WHERE " & Limit_REGION_STR & " P3_VOL >0)/(Select Count(CST_PRICE_2) From OUTL WHERE " & Limit_REGION_STR & "  P3_VOL >0 And CST_PRICE_2>0)))")
        BD.QueryUpdate("Update MKT Set CST_PRICE_3_AVG=if(((Select SUM(CST_PRICE_3) From OUTL WHERE " & Limit_REGION_STR & " P3_VOL >0)/(Select Count(CST_PRICE_3) From OUTL WHERE " & Limit_REGION_STR & "  P3_VOL >0 And CST_PRICE_3>0)) is null,0,((Select SUM(CST_PRICE_3) From OUTL WHERE " & Limit_REGION_STR & " P3_VOL >0)/(Select Count(CST_PRICE_3) From OUTL WHERE " & Limit_REGION_STR & "  P3_VOL >0 And CST_PRICE_3>0)))")

        ' These service averages use only the positive-value filter, with no offer-answer
        ' condition and no Round.
        BD.QueryUpdate("Update MKT Set WSH_VOL_AVG=((Select SUM(WSH_VOL) from OUTL WHERE " & Limit_REGION_STR & "  WSH_VOL >0)/(Select count(WSH_VOL) From OUTL WHERE " & Limit_REGION_STR & "  WSH_VOL >0)) ")
        BD.QueryUpdate("Update MKT Set OIL_CHANGE_AVG=((Select SUM(OIL_CHANGE_VOL) from OUTL WHERE " & Limit_REGION_STR & "  OIL_CHANGE_VOL >0)/(Select count(OIL_CHANGE_VOL) From OUTL WHERE " & Limit_REGION_STR & "  OIL_CHANGE_VOL >0)) ")
        BD.QueryUpdate("Update MKT Set QSR_SALES_AVG=((Select SUM(QSR_SALES) from OUTL WHERE " & Limit_REGION_STR & "  QSR_SALES >0)/(Select count(QSR_SALES) From OUTL WHERE " & Limit_REGION_STR & "  QSR_SALES >0)) ")

        ' Each volume average pairs P_n_VOL with its own P_n_OFFR_ANS; P1 through P4 feed the
        ' GAS_, DSL_, CST_ and CNG_ result columns in that order.
        BD.QueryUpdate("Update MKT Set GAS_OBS_VOL_AVG=((Select SUM(P1_VOL) From OUTL WHERE " & Limit_REGION_STR & "  P1_VOL >0 And P1_OFFR_ANS=1)/(Select Count(P1_VOL) From OUTL WHERE " & Limit_REGION_STR & "  P1_VOL >0 And P1_OFFR_ANS=1))")
        BD.QueryUpdate("Update MKT Set DSL_OBS_VOL_AVG=((Select SUM(P2_VOL) From OUTL WHERE " & Limit_REGION_STR & "  P2_VOL >0 And P2_OFFR_ANS=1)/(Select Count(P2_VOL) From OUTL WHERE " & Limit_REGION_STR & "  P2_VOL >0 And P2_OFFR_ANS=1))")
        BD.QueryUpdate("Update MKT Set CST_SALES_AVG=((Select SUM(P3_VOL) From OUTL WHERE " & Limit_REGION_STR & "  P3_VOL >0 And P3_OFFR_ANS=1)/(Select Count(P3_VOL) From OUTL WHERE " & Limit_REGION_STR & "  P3_VOL >0 And P3_OFFR_ANS=1))")
        BD.QueryUpdate("Update MKT Set CNG_OBS_VOL_AVG=((Select SUM(P4_VOL) From OUTL WHERE " & Limit_REGION_STR & "  P4_VOL >0 And P4_OFFR_ANS=1)/(Select Count(P4_VOL) From OUTL WHERE " & Limit_REGION_STR & "  P4_VOL >0 And P4_OFFR_ANS=1))")
        ' CNG_PRICE is summed but P4_VOL is counted, so an outlet with volume but a zero or null
        ' price still enlarges the divisor. For example, prices 100, null and 110 give 210/3 = 70.
        BD.QueryUpdate("Update MKT Set CNG_PRICE_AVG=((Select SUM(CNG_PRICE) From OUTL WHERE " & Limit_REGION_STR & "  P4_VOL >0  And P4_OFFR_ANS=1)/(Select Count(P4_VOL) From OUTL WHERE " & Limit_REGION_STR & "  P4_VOL >0 And P4_OFFR_ANS=1))")



    End Sub
End Module

''' <summary>
''' Computes a demand score for each row of table D in two ways. CalcHokkaidoDemand works inside the
''' database through two UPDATE statements on CST_Demand. P1_DMD_QTY_Result instead reads one row,
''' at index dmd_i in the first table of ds_D, and no method here loads that DataSet or index, so a
''' caller must set them up first. DemandFunction adds Adjusted_Households, Employees and Schools,
''' and the result then gets the same sign-keeping 0.4 power as in the database. The two paths
''' weight households (1 versus 0.54) and employees (1 versus 0.24) differently.
''' </summary>
Module Demand_Hokkaido
    Private ds_D As DataSet = New DataSet
    Private dmd_i As Integer
    Private ETH1_CNT, DMD_ID, DMD_TXT, ETH2_CNT, ETH3_CNT, ETH4_CNT, ETH5_CNT, FEM_CNT, HSEHLD_CNT,
    LATY_NUM, LONX_NUM, MALE_CNT, MED_HH_INC_AMT, MULTI_DWELL_CNT, TAC_ID, AGE1_CNT, AGE2_CNT,
        EMP_CNT, ENROLL1_CNT, ENROLL2_CNT, ENROLL3_CNT, AUTO_CNT, PED_CNT, DSL_AUTO_CNT, ETH_GRP_LK,
                AREA, AGE6_CNT, TAXI_CNT, AGE3_CNT, AGE4_CNT, AGE5_CNT, ISL_GRP_NUM,
           MKT_AVG_DEDICATED_PARKING_CNT, MKT_AVG_FREEZER_DOOR_CNT, MKT_AVG_OPEN_CASE_WIDTH,
           MKT_AVG_PRICE_BREAD, MKT_AVG_PRICE_EGG, MKT_AVG_PRICE_HAPPOSHU, MKT_AVG_PRICE_MILK,
           MKT_AVG_PRICE_RICE, MKT_AVG_REFRIGERATOR_DOOR_CNT, MKT_AVG_SALES_AREA_SIZE, MKT_CNTRY_CODE,
           MKT_DISTRIB_MEAN, MKT_DISTRIB_STDEV, MKT_STD_PRICE_BREAD, MKT_STD_PRICE_EGG, MKT_STD_PRICE_HAPPOSHU,
           MKT_STD_PRICE_MILK, MKT_STD_PRICE_RICE As Object


    'Fundamental functions
    Public Function IIf(ByVal vBool As Object, ByVal vTrue As Object, ByVal vFalse As Object) As Object
        ' vBool is converted to Boolean at run time, and both result arguments are evaluated
        ' before the call, so nothing short-circuits.
        If vBool Then
            IIf = vTrue
        Else
            IIf = vFalse
        End If
    End Function

    ''' <summary>
    ''' Copies columns of row dmd_i into the module's Object fields and always returns True; it
    ''' throws if the row or any named column is missing, and the MKT_ fields are never assigned
    ''' here.
    ''' </summary>
    Public Function InitGlobalVars() As Object
        'Fill globals

        ETH1_CNT = ds_D.Tables(0).Rows(dmd_i).Item("ETH1_CNT")
        DMD_ID = ds_D.Tables(0).Rows(dmd_i).Item("DMD_ID")
        DMD_TXT = ds_D.Tables(0).Rows(dmd_i).Item("DMD_TXT")
        ETH2_CNT = ds_D.Tables(0).Rows(dmd_i).Item("ETH2_CNT")
        ETH3_CNT = ds_D.Tables(0).Rows(dmd_i).Item("ETH3_CNT")
        ETH4_CNT = ds_D.Tables(0).Rows(dmd_i).Item("ETH4_CNT")
        ETH5_CNT = ds_D.Tables(0).Rows(dmd_i).Item("ETH5_CNT")
        FEM_CNT = ds_D.Tables(0).Rows(dmd_i).Item("FEM_CNT")
        HSEHLD_CNT = ds_D.Tables(0).Rows(dmd_i).Item("HSEHLD_CNT")
        LATY_NUM = ds_D.Tables(0).Rows(dmd_i).Item("LATY_NUM")
        LONX_NUM = ds_D.Tables(0).Rows(dmd_i).Item("LONX_NUM")
        MALE_CNT = ds_D.Tables(0).Rows(dmd_i).Item("MALE_CNT")
        MED_HH_INC_AMT = ds_D.Tables(0).Rows(dmd_i).Item("MED_HH_INC_AMT")
        MULTI_DWELL_CNT = ds_D.Tables(0).Rows(dmd_i).Item("MULTI_DWELL_CNT")
        TAC_ID = ds_D.Tables(0).Rows(dmd_i).Item("TAC_ID")
        AGE1_CNT = ds_D.Tables(0).Rows(dmd_i).Item("AGE1_CNT")
        AGE2_CNT = ds_D.Tables(0).Rows(dmd_i).Item("AGE2_CNT")
        EMP_CNT = ds_D.Tables(0).Rows(dmd_i).Item("EMP_CNT")
        ENROLL1_CNT = ds_D.Tables(0).Rows(dmd_i).Item("ENROLL1_CNT")
        ENROLL2_CNT = ds_D.Tables(0).Rows(dmd_i).Item("ENROLL2_CNT")
        ENROLL3_CNT = ds_D.Tables(0).Rows(dmd_i).Item("ENROLL3_CNT")
        AUTO_CNT = ds_D.Tables(0).Rows(dmd_i).Item("AUTO_CNT")
        PED_CNT = ds_D.Tables(0).Rows(dmd_i).Item("PED_CNT")
        DSL_AUTO_CNT = ds_D.Tables(0).Rows(dmd_i).Item("DSL_AUTO_CNT")
        ETH_GRP_LK = ds_D.Tables(0).Rows(dmd_i).Item("ETH_GRP_LK")
        AREA = ds_D.Tables(0).Rows(dmd_i).Item("AREA")
        AGE6_CNT = ds_D.Tables(0).Rows(dmd_i).Item("AGE6_CNT")
        TAXI_CNT = ds_D.Tables(0).Rows(dmd_i).Item("TAXI_CNT")
        AGE3_CNT = ds_D.Tables(0).Rows(dmd_i).Item("AGE3_CNT")
        AGE4_CNT = ds_D.Tables(0).Rows(dmd_i).Item("AGE4_CNT")
        AGE5_CNT = ds_D.Tables(0).Rows(dmd_i).Item("AGE5_CNT")


        Return True
    End Function

    Public Sub CalcHokkaidoDemand()
        Dim sql As String

        ' Example: HSEHLD_CNT 100, ENROLL2_CNT 50, ENROLL3_CNT 10 and EMP_CNT 20 give 100 + 3 +
        ' 1.6 + 20 = 124.6.
        sql = "Update D Set CST_Demand=(HSEHLD_CNT * 1) + " _
            & " (ENROLL2_CNT* 0.06 + ENROLL3_CNT* 0.16) + " _
            & " (EMP_CNT * 1) "
        BraviVel.BD.QueryUpdate(sql)

        ' This must run after the first update because it reads the value just written. Negatives
        ' are raised by their magnitude and then negated, since POW of a negative base with a
        ' fractional exponent is not real; 124.6 becomes about 6.89.
        sql = "Update D Set CST_Demand = if(CST_Demand>=0,POW(CST_Demand,0.4) ,(POW((CST_Demand * -1) , 0.4)*-1))"
        BraviVel.BD.QueryUpdate(sql)

    End Sub

    Function Adjusted_Households() As Double
        ' Reads the row directly rather than the HSEHLD_CNT field, so it does not need
        ' InitGlobalVars to have run.
        Adjusted_Households = ds_D.Tables(0).Rows(dmd_i).Item("HSEHLD_CNT") * 0.54
    End Function

    Function DemandFunction() As Double
        DemandFunction = Adjusted_Households() + Employees() + Schools()
        Return DemandFunction
    End Function

    Function Employees() As Double
        Employees = ds_D.Tables(0).Rows(dmd_i).Item("EMP_CNT") * 0.24
    End Function

    Function Schools() As Double
        Dim tmp1, ENRL2, ENRL3, tmp2, tmp3 As Double

        tmp3 = 0.0
        ENRL2 = ds_D.Tables(0).Rows(dmd_i).Item("ENROLL2_CNT")
        ENRL3 = ds_D.Tables(0).Rows(dmd_i).Item("ENROLL3_CNT")
        ' Counts at or below zero add nothing, because tmp1 and tmp2 stay 0; ENROLL2 50 and
        ' ENROLL3 -10 give 3.
        If (ENRL2 > 0) Then tmp1 = ENRL2 * 0.06
        If (ENRL3 > 0) Then tmp2 = ENRL3 * 0.16
        tmp3 = tmp1 + tmp2

        Schools = tmp3
        Return Schools
    End Function

    Function P1_DMD_QTY_Result() As Double
        Dim tmp4, tmp5 As Double


        tmp4 = DemandFunction()
        ' Keeps the sign: -32 gives 32^0.4 = 4, which then becomes -4.
        If (tmp4 >= 0.0) Then
            tmp5 = tmp4 ^ 0.4
        ElseIf (tmp4 < 0.0) Then
            tmp5 = (tmp4 * -1) ^ 0.4
            tmp5 = tmp5 * -1
        End If
        ' Rounds to five places by flooring the value times 100000 plus 0.5.
        P1_DMD_QTY_Result = LA_DEMAND.DORVANEXRound(tmp5, 5)

        Return P1_DMD_QTY_Result
    End Function

End Module

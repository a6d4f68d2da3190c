' Computes demand figures for three products from a location's demographic counts: a gas figure,
' and Cst and QSR figures that each weight age groups and scale them by an income factor.
' Init_NA_DMD_GlobalVars copies one demographic row into module-level fields, and every formula
' function after it reads those fields, so it must run first. MKT_Cntry_Code chooses the
' country-specific income centre and cap, and for QSR the age weights. Calc_NA_DMD works
' separately and writes gas and Cst demand for every row of table D in a single SQL update.
Imports MySql.Data.MySqlClient
Imports BraviVel
Public Module NA_DMD
    ''' <summary>
    ''' Holds the result of the SELECT on table D in Calc_NA_DMD.
    ''' </summary>
    Dim ds_D As New DataSet
    Private drDemScr As DataRow
    ''' <summary>
    ''' Declared As Object, so the arithmetic below is late-bound on whatever type each column value
    ''' carries.
    ''' </summary>
    Dim AUTO_CNT, PED_CNT, DSL_AUTO_CNT, EMP_CNT, ENROLL1_CNT, ENROLL2_CNT, ENROLL3_CNT, ETH_GRP_LK, AREA, AGE6_CNT, _
        TAXI_CNT, AGE3_CNT, AGE4_CNT, AGE5_CNT, ETH1_CNT, DMD_ID, DMD_TXT, ETH2_CNT, ETH3_CNT, ETH4_CNT, ETH5_CNT, FEM_CNT, _
        HSEHLD_CNT, LATY_NUM, LONX_NUM, MALE_CNT, MED_HH_INC_AMT, MULTI_DWELL_CNT, TAC_ID, AGE1_CNT, AGE2_CNT As Object
    ''' <summary>
    ''' MKT_Cntry_Code picks the branches in Cst_Income, QSR_Age_Mlt and QSR_Income.
    ''' </summary>
    Dim MKT_Cntry_Code, MKT_Gallon_Gas_Base_Prc_Slope_AT_Hi_Num, MKT_Gallon_Gas_Base_Prc_Slope_AT_Low_Num, MKT_Gallon_Gas_Base_Prc_Slope_AT_Mid_Num, _
        MKT_Gallon_Gas_Base_Prc_Slope_SF_Hi_Num, MKT_Gallon_Gas_Base_Prc_Slope_SF_Low_Num, MKT_Gallon_Gas_Base_Prc_Slope_SF_Mid_Num, MKT_Gas_AM_Pct, _
        MKT_Gas_AT_Pct, MKT_Gas_Attd_Oct1_Int_Num, MKT_Gas_Attd_Oct2_Int_Num, MKT_Gas_Attd_Oct3_Int_Num, MKT_Gas_Auto_Oct1_Int_Num, _
        MKT_Gas_Auto_Oct2_Int_Num, MKT_Gas_Auto_Oct3_Int_Num, MKT_Gas_Base_AM_Oct1_Prc_AMT, MKT_Gas_Base_AM_Oct2_Prc_AMT, MKT_Gas_Base_AM_Oct3_Prc_AMT, _
        MKT_Gas_Base_AT_Oct1_Prc_AMT, MKT_Gas_Base_AT_Oct2_Prc_AMT, MKT_Gas_Base_AT_Oct3_Prc_AMT, MKT_Gas_Base_Prc_Slope_AT_Hi_Num, _
        MKT_Gas_Base_Prc_Slope_AT_Low_Num, MKT_Gas_Base_Prc_Slope_AT_Mid_Num, MKT_Gas_Base_Prc_Slope_SF_Hi_Num, MKT_Gas_Base_Prc_Slope_SF_Low_Num, _
        MKT_Gas_Base_Prc_Slope_SF_Mid_Num, MKT_Gas_Base_SF_Oct1_Prc_AMT, MKT_Gas_Base_SF_Oct2_Prc_AMT, MKT_Gas_Base_SF_Oct3_Prc_AMT, MKT_Gas_OCT1_Pct, _
        MKT_Gas_OCT2_Pct, MKT_Gas_OCT3_Pct, MKT_Gas_Self_Oct1_Int_Num, MKT_Gas_Self_Oct2_Int_Num, MKT_Gas_Self_Oct3_Int_Num, MKT_Gas_SF_Pct, _
        MKT_Liter_Gas_Base_Prc_Slope_AT_Hi_Num, MKT_Liter_Gas_Base_Prc_Slope_AT_Low_Num, MKT_Liter_Gas_Base_Prc_Slope_AT_Mid_Num, _
        MKT_Liter_Gas_Base_Prc_Slope_SF_Hi_Num, MKT_Liter_Gas_Base_Prc_Slope_SF_Low_Num, MKT_Liter_Gas_Base_Prc_Slope_SF_Mid_Num, _
        MKT_P1_Aggr_Prc_Diff_Num, MKT_P1_Aggr_Prc_Slope_Num, MKT_Wash_Base_Price_With_Fill, MKT_Wash_Base_Price_Without_Fill As Object
    ''' <summary>
    ''' Turns a DBNull into Nothing and passes any other value through unchanged.
    ''' </summary>
    Public Function NVL(ByRef vVal As Object) As Object
        If IsDBNull(vVal) Then
            NVL = Nothing
        Else
            NVL = vVal
        End If
    End Function
    ''' <summary>
    ''' Returns vTrue when vBool is true and vFalse otherwise; the declared Boolean return type
    ''' converts the chosen value to Boolean.
    ''' </summary>
    Public Function IIf_Renamed(ByRef vBool As Object, ByRef vTrue As Object, ByRef vFalse As Object) As Boolean
        If vBool Then
            IIf_Renamed = vTrue
        Else
            IIf_Renamed = vFalse
        End If
    End Function
    ''' <summary>
    ''' drDemScr must hold a row that has every column named here before this runs, or Item throws;
    ''' each value goes through Nulls.NZ with 0 as the fallback. Returns -1 after all fields are
    ''' loaded.
    ''' </summary>
    Public Function Init_NA_DMD_GlobalVars() As Integer
        AUTO_CNT = Nulls.NZ(drDemScr.Item("AUTO_CNT"), 0)
        PED_CNT = Nulls.NZ(drDemScr.Item("PED_CNT"), 0)
        DSL_AUTO_CNT = Nulls.NZ(drDemScr.Item("DSL_AUTO_CNT"), 0)
        EMP_CNT = Nulls.NZ(drDemScr.Item("EMP_CNT"), 0)
        ENROLL1_CNT = Nulls.NZ(drDemScr.Item("ENROLL1_CNT"), 0)
        ENROLL2_CNT = Nulls.NZ(drDemScr.Item("ENROLL2_CNT"), 0)
        ENROLL3_CNT = Nulls.NZ(drDemScr.Item("ENROLL3_CNT"), 0)
        ETH_GRP_LK = Nulls.NZ(drDemScr.Item("ETH_GRP_LK"), 0)
        AREA = Nulls.NZ(drDemScr.Item("AREA"), 0)
        AGE6_CNT = Nulls.NZ(drDemScr.Item("AGE6_CNT"), 0)
        TAXI_CNT = Nulls.NZ(drDemScr.Item("TAXI_CNT"), 0)
        AGE3_CNT = Nulls.NZ(drDemScr.Item("AGE3_CNT"), 0)
        AGE4_CNT = Nulls.NZ(drDemScr.Item("AGE4_CNT"), 0)
        AGE5_CNT = Nulls.NZ(drDemScr.Item("AGE5_CNT"), 0)
        ETH1_CNT = Nulls.NZ(drDemScr.Item("ETH1_CNT"), 0)
        DMD_ID = Nulls.NZ(drDemScr.Item("DMD_ID"), 0)
        DMD_TXT = Nulls.NZ(drDemScr.Item("DMD_TXT"), 0)
        ETH2_CNT = Nulls.NZ(drDemScr.Item("ETH2_CNT"), 0)
        ETH3_CNT = Nulls.NZ(drDemScr.Item("ETH3_CNT"), 0)
        ETH4_CNT = Nulls.NZ(drDemScr.Item("ETH4_CNT"), 0)
        ETH5_CNT = Nulls.NZ(drDemScr.Item("ETH5_CNT"), 0)
        FEM_CNT = Nulls.NZ(drDemScr.Item("FEM_CNT"), 0)
        HSEHLD_CNT = Nulls.NZ(drDemScr.Item("HSEHLD_CNT"), 0)
        LATY_NUM = Nulls.NZ(drDemScr.Item("LATY_NUM"), 0)
        LONX_NUM = Nulls.NZ(drDemScr.Item("LONX_NUM"), 0)
        MALE_CNT = Nulls.NZ(drDemScr.Item("MALE_CNT"), 0)
        MED_HH_INC_AMT = Nulls.NZ(drDemScr.Item("MED_HH_INC_AMT"), 0)
        MULTI_DWELL_CNT = Nulls.NZ(drDemScr.Item("MULTI_DWELL_CNT"), 0)
        TAC_ID = Nulls.NZ(drDemScr.Item("TAC_ID"), 0)
        AGE1_CNT = Nulls.NZ(drDemScr.Item("AGE1_CNT"), 0)
        AGE2_CNT = Nulls.NZ(drDemScr.Item("AGE2_CNT"), 0)
        Return -1
    End Function
    Public Sub Calc_NA_DMD()
        Dim ds As New DataSet
        Dim comando As New MySqlCommand
        ' Loads table D here only to count and report its rows; the demand values come from the
        ' update that follows.
        ds_D = BD.queryDataSet("SELECT * FROM D;")
        Dim count As Integer = ds_D.Tables(0).Rows.Count
        MsgBox("Demand points: " & ds_D.Tables(0).Rows.Count)
        ' Fills GAS_Demand and CST_Demand for every row of D at once, with the 59000 centre and
        ' 106000 cap written into the SQL.
        BD.QueryUpdate("Update D Set `GAS_Demand`=((EMP_CNT * 0.001) * 0.5) + (HSEHLD_CNT  * 0.001) + POW(MED_HH_INC_AMT  * 0.001, 0.5), CST_Demand=(((0.5 * AGE2_CNT ) + (4 * AGE3_CNT ) + (2 * AGE4_CNT ) + (1 * AGE5_CNT )) / 1000) *  ( If( MED_HH_INC_AMT  <= 106000, POW(1 - Abs((59000 - MED_HH_INC_AMT ) / 59000),0.3),  0.63685)) + ( (0.5 * EMP_CNT ) / 1000)")
        ds_D.Dispose()
    End Sub
    Public Function Cst_Adj_Inc_Dmd() As Double
        ' Weighted age count times the rounded income factor.
        Cst_Adj_Inc_Dmd = (Cst_Age_Mlt() * Cst_Inc_Dmd())
    End Function
    Public Function Cst_Age_Mlt() As Double
        ' Example: AGE2_CNT 1000 and AGE3_CNT 500 with the rest 0 give (500 + 2000) / 1000 = 2.5.
        Cst_Age_Mlt = ((0.5 * AGE2_CNT) + (4 * AGE3_CNT) + (2 * AGE4_CNT) + (1 * AGE5_CNT)) / 1000
    End Function
    Public Function Cst_Dmd_Tot() As Double
        Cst_Dmd_Tot = (Cst_Adj_Inc_Dmd() + Cst_Emp_Dmd())
    End Function
    Public Function Cst_Emp_Dmd() As Double
        ' Zero or negative employment adds nothing; otherwise each 1000 employees add 0.5, so 4000
        ' gives 2.
        If EMP_CNT > 0 Then
            Cst_Emp_Dmd = ((0.5 * EMP_CNT) / 1000)
        Else
            Cst_Emp_Dmd = 0
        End If
    End Function
    Public Function Cst_Inc_Dmd() As Double
        Cst_Inc_Dmd = DORVANEXRound((Cst_Income()), 5)
    End Function
    Public Function Cst_Income() As Double
        ' The factor peaks at 1 when income equals the centre and falls off on either side.
        ' Example for code 2: 29500 gives (1 - 0.5) ^ 0.3 ≈ 0.8123. Incomes above the cap get a
        ' flat 0.63685.
        If (MKT_Cntry_Code = 2) Then
            If MED_HH_INC_AMT <= 106000 Then
                Cst_Income = (1 - Math.Abs((59000 - MED_HH_INC_AMT) / 59000)) ^ 0.3
            Else
                Cst_Income = 0.63685
            End If
        Else
            If MED_HH_INC_AMT <= 80000 Then
                Cst_Income = (1 - Math.Abs((45000 - MED_HH_INC_AMT) / 45000)) ^ 0.3
            Else
                Cst_Income = 0.63685
            End If
        End If
    End Function
    Public Function Gas_Dmd_Tot() As Double
        ' Example: EMP_CNT 2000, HSEHLD_CNT 3000 and income 40000 give sqrt(40) ≈ 6.3246 times 3 ≈
        ' 18.974, plus 1 from employees, for about 19.974.
        Gas_Dmd_Tot = ((Gas_Income() * Gas_Hseholds()) + Gas_Employees())
    End Function
    Public Function Gas_Employees() As Double
        Gas_Employees = (EMP_CNT * 0.001) * 0.5
    End Function
    Public Function Gas_Hseholds() As Double
        Gas_Hseholds = HSEHLD_CNT * 0.001
    End Function
    Public Function Gas_Income() As Double
        Gas_Income = (MED_HH_INC_AMT * 0.001) ^ 0.5
    End Function
    Public Function QSR_Adj_Inc_Dmd() As Double
        QSR_Adj_Inc_Dmd = (QSR_Age_Mlt() * QSR_Inc_dmd())
    End Function
    Public Function QSR_Age_Mlt() As Double
        ' Code 4 has its own age weights and also weights AGE6_CNT at 0.15. Example: AGE3_CNT 1000
        ' and the rest 0 give 0.72 under code 4 and 0.57 otherwise.
        If MKT_Cntry_Code = 4 Then
            Dim result As Double = ((0.36 * AGE2_CNT) + (0.72 * AGE3_CNT) + (0.48 * AGE4_CNT) + (0.3 * AGE5_CNT) + (0.15 * AGE6_CNT)) / 1000
            QSR_Age_Mlt = result
        Else
            Dim result As Double = ((0.25 * AGE2_CNT) + (0.57 * AGE3_CNT) + (0.68 * AGE4_CNT) + (0.53 * AGE5_CNT) + (0.03 * AGE6_CNT)) / 1000
            QSR_Age_Mlt = result
        End If
    End Function
    Public Function QSR_Dmd_Tot() As Double
        QSR_Dmd_Tot = (QSR_Adj_Inc_Dmd() + QSR_Emp_Dmd())
    End Function
    Public Function QSR_Emp_Dmd() As Double
        If EMP_CNT > 0 Then
            ' Each 1000 employees add 2.8, so 1000 gives 2.8.
            Dim resultado As Double = (2.8 * EMP_CNT / 1000)
            QSR_Emp_Dmd = resultado
        Else
            QSR_Emp_Dmd = 0
        End If
    End Function
    Public Function QSR_Inc_dmd() As Double
        QSR_Inc_dmd = DORVANEXRound((QSR_Income()), 5)
    End Function
    Public Function QSR_Income() As Double
        Dim result As Double
        ' Each branch sets a different centre and cap: code 4 uses 103846 and 169230, code 2 uses
        ' 70800 and 116600, and every other code uses 54000 and 88000. Incomes above the cap get
        ' 0.74.
        If MKT_Cntry_Code = 4 Then
            If MED_HH_INC_AMT <= 169230 Then
                result = (1 - Math.Abs((103846 - MED_HH_INC_AMT) / 103846)) ^ 0.3
            ElseIf MED_HH_INC_AMT > 169230 Then
                result = 0.74
            End If
        ElseIf MKT_Cntry_Code = 2 Then
            If MED_HH_INC_AMT <= 116600 Then
                result = (1 - Math.Abs((70800 - MED_HH_INC_AMT) / 70800)) ^ 0.3
            Else
                result = 0.74
            End If
        Else
            If MED_HH_INC_AMT <= 88000 Then
                result = (1 - Math.Abs((54000 - MED_HH_INC_AMT) / 54000)) ^ 0.3
            ElseIf MED_HH_INC_AMT > 88000 Then
                result = 0.74
            End If
        End If
        QSR_Income = result
    End Function
    Public Function P1_DMD_QTY_Result() As Double
        ' Math.Round defaults to banker's rounding, so a tie at the fifth decimal goes to the even
        ' digit.
        P1_DMD_QTY_Result = Math.Round(Gas_Dmd_Tot(), 5)
    End Function
    Public Function P2_DMD_QTY_Result() As Double

        ' Rounds to six decimals, where the gas result rounds to five.
        P2_DMD_QTY_Result = Math.Round(Cst_Dmd_Tot(), 6) '*NO CAMBIAR
    End Function
    Public Function P3_DMD_QTY_Result() As Double
        P3_DMD_QTY_Result = Math.Round(QSR_Dmd_Tot(), 6) '* NO CAMBIAR
    End Function
End Module

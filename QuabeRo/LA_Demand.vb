Option Explicit On

Imports MySql.Data.MySqlClient
Imports System.Windows.Forms

Module LA_DEMAND
    Private ds_D As DataSet = New DataSet
    Private drDemScr As DataRow
    Private AUTO_CNT, GNV_CNT, MED_HH_INC_AMT, DMD_ID, TAC_ID, LATY_NUM, LONX_NUM _
    , MKT_CNG_HI_PCT, MKT_CNG_LO_PCT, MKT_CNG_OBS_VOL_AVG, AGE5_CNT, AGE6_CNT _
    , HSEHLD_CNT, ETH_GRP_LK, MULTI_DWELL_CNT, PED_CNT, TAXI_CNT, MKT_DSL_PRICE_ATTD_GRD1_AVG _
    , MKT_CNG_PRICE_AVG, MKT_CNTRY_CODE, DMD_TXT, DSL_AUTO_CNT, EMP_CNT, AREA, FEM_CNT _
    , MKT_HIGH_INCOME _
    , MKT_OIL_CHANGE_AVG As Object


    'Fundamental functions
    Public Function IIf(ByVal vBool As Object, ByVal vTrue As Object, ByVal vFalse As Object) As Object
        If vBool Then
            IIf = vTrue
        Else
            IIf = vFalse
        End If
    End Function

    ''' <summary>
    ''' Rounds half away from zero for positive values, because Int floors: DORVANEXRound(2.5, 0) gives 3
    ''' where Round gives 2. Negative halves move toward zero: -2.5 gives -2.
    ''' </summary>
    Function DORVANEXRound(ByVal vVal As Object, ByVal vDecPlaces As Object) As Object
        Dim vBase As Object
        'Visual Basic's round goes to nearest even number so round does not work properly
        If vDecPlaces = 0 Then
            DORVANEXRound = Int(vVal + 0.5)
        Else
            ' Scales so the rounding happens at the last kept decimal, e.g. 5 places gives a base
            ' of 100000.
            vBase = 10 ^ vDecPlaces
            DORVANEXRound = (Int((vVal * vBase) + 0.5)) / vBase
        End If
    End Function


    ''' <summary>
    ''' drDemScr must already hold a row with these columns, or this throws. Always returns True.
    ''' </summary>
    Public Function InitDemandGlobalVars() As Object

        AUTO_CNT = drDemScr.Item("AUTO_CNT")
        MED_HH_INC_AMT = drDemScr.Item("MED_HH_INC_AMT")
        DMD_ID = drDemScr.Item("DMD_ID")
        LATY_NUM = drDemScr.Item("LATY_NUM")
        LONX_NUM = drDemScr.Item("LONX_NUM")
        HSEHLD_CNT = drDemScr.Item("HSEHLD_CNT")
        AREA = drDemScr.Item("AREA")
        Return True
    End Function

    ''' <summary>
    ''' Results: Whenever the GUI needs to calculate the demand.  All data will already be retreived and ds_D- dataset
    ''' ds_D- dataset is the table D with all of the columns
    ''' after running, writes the demand to the MySQL database.  Does not copy a file back to the GUI
    ''' </summary>
    ''' <param name="toolStrip">Progress bar shown while the demand is calculated</param>
    Public Sub Calc_LA_DMD(ByVal toolStrip As System.Windows.Forms.ToolStripProgressBar)

        'Init the dataset for the while loop sentence to find the Mar version and country fit
        Dim dsInit As DataSet = New DataSet
        ' Only the row count is used here. The demand columns are written by the UPDATE statements
        ' below.
        ds_D = BraviVel.BD.queryDataSet("SELECT * FROM D;")

        Dim countryFit, MarVersV6 As Integer

        Dim total As Integer = ds_D.Tables(0).Rows.Count

        With toolStrip
            .Visible = True
            .Enabled = True
            .Value = 0
            .Maximum = total

        End With

        ' Only the first MKT row is read, and this throws if MKT is empty.
        MarVersV6 = BraviVel.BD.QueryView("Select VERSION From MKT").Rows(0).Item(0)

        countryFit = BraviVel.BD.QueryView("Select COUNTRY_FIT From MKT").Rows(0).Item(0)

        'Determines if data was preloaded from MAR 6 
        If MarVersV6 >= 6 Then

            'Determines the Country Fit GAS demand for v6 MAR and above
            If countryFit = 1 Then

                ' Areas with fewer than one car get 0. For the rest the base is at least 0.1, e.g.
                ' AUTO_CNT=1 gives 0.1^0.29, about 0.513. DSL, CST and GNC use the same formulas
                ' in every branch, e.g. MED_HH_INC_AMT=20 gives DSL_Demand 10.
                BraviVel.BD.QueryUpdate("Update D Set " _
&  "`GAS_Demand`=if(AUTO_CNT>=1,pow((AUTO_CNT-0.9),0.29) , 0), " _
&  "DSL_Demand=POW(`MED_HH_INC_AMT`*5,0.5), " _
&  "CST_Demand=POW(`MED_HH_INC_AMT`,0.5)*`HSEHLD_CNT`+ `AUTO_CNT`*10,GNC_Demand=`GNV_CNT`;")


            Else    'Determines the GAS Demand for Non-Country Fit markets
                ' Without country fit, gas demand is linear in cars, e.g. 3 cars give 300.
                BraviVel.BD.QueryUpdate("Update D Set " _
    & "`GAS_Demand`=Round(`AUTO_CNT`*100,5), " _
    & "DSL_Demand=POW(`MED_HH_INC_AMT`*5,0.5), " _
    & "CST_Demand=POW(`MED_HH_INC_AMT`,0.5)*`HSEHLD_CNT`+ `AUTO_CNT`*10,GNC_Demand=`GNV_CNT`;")

            End If

        Else        'Preloaded data not found

            'Determines the GAS Demand for Non-Country Fit markets
            BraviVel.BD.QueryUpdate("Update D Set " _
  & "`GAS_Demand`=Round(`AUTO_CNT`*100,5), " _
  & "DSL_Demand=POW(`MED_HH_INC_AMT`*5,0.5), " _
  & "CST_Demand=POW(`MED_HH_INC_AMT`,0.5)*`HSEHLD_CNT`+ `AUTO_CNT`*10,GNC_Demand=`GNV_CNT`;")
        End If


        ds_D.Dispose()


    End Sub


    'Demand Values
    Public Function P1_DMD_QTY_Result() As Object
        ' The power binds before the product. With income 400, 10 households and 2 cars: 20*10 +
        ' 20 = 220. Reads the globals set by InitDemandGlobalVars.
        P1_DMD_QTY_Result = DORVANEXRound((MED_HH_INC_AMT ^ 0.5 * HSEHLD_CNT) + (AUTO_CNT * 10), 5)

    End Function

End Module

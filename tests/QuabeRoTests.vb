' Tests of the QuabeRo model jobs: scores, market averages, demand, area score, closure impact,
' natural breaks, type-of-operation tables, distances and a whole tactic run.
' Outlets 73000-73999, demand points 73000-73999, tactics 7300-7399. MKT, PRODS and SETTINGS hold
' one market, so every test sets the market it needs (and tests run one at a time).
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit builds a new instance for every test, so this constructor runs before each one. It deletes
''' the outlet, history, tactic and point rows in the ID ranges the tests use and sets
''' BraviVel.BD.erroresCount back to 0, so no row or count left by an earlier test is seen. Rows
''' outside those ranges stay as they are.
''' </summary>
Public Class QuabeRoTests
    Public Sub New()
        Db.Exec("DELETE FROM OUTL WHERE OUTL_ID BETWEEN 73000 AND 73999", "DELETE FROM OUTL_TAC WHERE OUTL_ID BETWEEN 73000 AND 73999",
                "DELETE FROM VVSR WHERE OUTL_ID BETWEEN 73000 AND 73999", "DELETE FROM VVSR_TAC WHERE OUTL_ID BETWEEN 73000 AND 73999 OR TACTIC_ID BETWEEN 7300 AND 7399",
                "DELETE FROM VVSR_PROCESSING WHERE OUTL_ID BETWEEN 73000 AND 73999", "DELETE FROM CR WHERE FR_OUTL_ID BETWEEN 73000 AND 73999 OR TACTIC_ID BETWEEN 7300 AND 7399",
                "DELETE FROM TACTIC WHERE TACTIC_ID BETWEEN 7300 AND 7399", "DELETE FROM D WHERE DMD_ID BETWEEN 73000 AND 73999")
        BraviVel.BD.erroresCount = 0
    End Sub

    ' One market row (VERSION 6, COUNTRY_FIT 1, REF_PROD 1 and the columns set by mkt), products 1
    ' to 4 with the given MODELED flags, one SETTINGS row (as the crow flies); the model goes where
    ' QuabeRo reads it, Utilitarios.Model.
    Private Sub Market(model As String, Optional mkt As String = "", Optional modeled As String = "1111")
        ' The model is set on Utilitarios.Model here and written to SETTINGS below.
        ' AreaScore_OnePointAtDistanceZeroWithRatio2 sets only this property.
        QuabeRo.Utilitarios.Model = model
        ' MKT and SETTINGS are emptied and refilled with one row each, so the market of an earlier
        ' test never mixes with this one. The four PRODS rows are deleted before the loop inserts
        ' them again, which keeps one row per REF_PROD.
        Db.Exec("DELETE FROM MKT", "INSERT INTO MKT (VERSION, COUNTRY_FIT, REF_PROD) VALUES (6, 1, 1)", "DELETE FROM PRODS WHERE REF_PROD BETWEEN 1 AND 4", "DELETE FROM SETTINGS")
        Db.ExecWith("INSERT INTO SETTINGS (MODEL, PHOTOS_DIR, Market_Name, AsTheCrowFlies) VALUES (@p0, '', 'test', 1)", model)
        ' The UPDATE has no WHERE. It changes only the market because MKT holds just the row
        ' inserted above. mkt is a comma-separated SET list, such as LaGas, spliced into the
        ' statement as it stands.
        If mkt <> "" Then Db.Exec("UPDATE MKT SET " & mkt)
        ' Mid is 1-based, so product p takes character p of modeled. For example, "1100" gives
        ' products 1 and 2 MODELED 1 and products 3 and 4 MODELED 0.
        For p = 1 To 4
            Db.ExecWith("INSERT INTO PRODS (REF_PROD, MODELED, Closed_Prod, CLIENT_NAME) VALUES (@p0, @p1, 1, 'C')", p, Mid(modeled, p, 1))
        Next
    End Sub

    ' A row of table with its key (OUTL gets ID = OUTL_ID) and the values vals in the columns cols.
    Private Sub Row(table As String, id As Integer, cols As String, ParamArray vals() As Object)
        ' OUTL is written with both ID and OUTL_ID, D is keyed by DMD_ID, and every other table by
        ' OUTL_ID alone. For OUTL_TAC, VVSR_PROCESSING and the like, TACTIC_ID has to come through
        ' cols.
        Dim key = If(table = "OUTL", "ID, OUTL_ID", If(table = "D", "DMD_ID", "OUTL_ID"))
        Dim all As New List(Of Object) From {id}
        If table = "OUTL" Then all.Add(id)
        all.AddRange(vals)
        ' Each value gets a parameter by position. Row("OUTL", 73001, "P1_OFFR_ANS,
        ' GAS_ATTD_GRD1_PRICE", 1, 3) runs INSERT INTO OUTL (ID, OUTL_ID, P1_OFFR_ANS,
        ' GAS_ATTD_GRD1_PRICE) VALUES (@p0, @p1, @p2, @p3) with 73001, 73001, 1, 3. The number of
        ' names in cols must equal the number of vals.
        Db.ExecWith("INSERT INTO " & table & " (" & key & ", " & cols & ") VALUES (" & String.Join(", ", all.Select(Function(v, i) "@p" & i)) & ")", all.ToArray())
    End Sub

    ''' <summary>
    ''' Reads one value as a Double for the numeric asserts. If the value comes back as DBNull, CDbl
    ''' throws, so a missing value fails the test instead of reading as 0.
    ''' </summary>
    Private Function Num(sql As String) As Double
        Return CDbl(Db.Scalar(sql))
    End Function

    ''' <summary>
    ''' The tactic runs take a form, a progress bar and a status label as their first three
    ''' arguments. Callers pass them as b(0), b(1) and b(2), in that order.
    ''' </summary>
    Private Function Bars() As Object()
        Return {New Form, New ToolStripProgressBar, New ToolStripStatusLabel}
    End Function

    ''' <summary>
    ''' Sets a grade 1 gasoline average price of 3 with its product and service ratios. Outlets in
    ''' these tests are priced at 3, the average, and are expected to get a price score of 100.
    ''' </summary>
    Private Const LaGas As String = "GAS_PRICE_ATTD_GRD1_AVG=3, GAS_ATTD_GRD1_HI_PCT=1.1, GAS_ATTD_GRD1_LO_PCT=0.9, PRODUCT_RATIO_GAS_GRD1=100, SERVICE_RATIO_ATTD_GAS=100"
    ''' <summary>
    ''' Every JP price average is 100 with a spread of 10, and the other averages are 1 or 100. An
    ''' outlet filled with these values sits at the market average.
    ''' </summary>
    Private Const JpPrices As String = "AVG_PRICE_BREAD=100, AVG_PRICE_EGG=100, AVG_PRICE_MILK=100, AVG_PRICE_RICE=100, AVG_PRICE_HAPPO_SHU=100, STD_PRICE_BREAD=10, STD_PRICE_EGG=10, STD_PRICE_MILK=10, STD_PRICE_RICE=10, STD_PRICE_HAPPO_SHU=10, AVG_SALES_AREA_SIZE=100, AVG_HOTCHEF_WIDTH=1, AVG_DEDICATED_PARKING_CNT=1, AVG_OPEN_CASE_WIDTH=1, AVG_FREEZER_DOOR_CNT=1, AVG_REFRIGERATOR_DOOR_CNT=1, DISTRIB_MEAN=1, DISTRIB_STDEV=1"
    ''' <summary>
    ''' Starts with a comma so it can follow a first column name directly, as in "P1_OFFR_ANS" &amp;
    ''' JpCols.
    ''' </summary>
    Private Const JpCols As String = ", PRICE_BREAD, PRICE_EGG, PRICE_MILK, PRICE_RICE, PRICE_HAPPO_SHU"

    ' ---------------------------------------------------------------- scores

    <Fact>
    Public Sub LaScoresOfOneRow()
        Market("LAGAS", LaGas)
        Row("OUTL", 73001, "P1_OFFR_ANS, GAS_ATTD_GRD1_PRICE", 1, 3)
        Dim s(,) As Integer = Nothing
        ' In the returned array the first index is the product and the second the score. The tests
        ' read column 3 as the price score (Price_SCR in the next test), column 1 as the facility
        ' score and column 4 as the traffic score.
        Db.Boxes(Sub() s = QuabeRo.LatinAmerica.Calc_LA_Scores_2012(BraviVel.BD.QueryView("SELECT * FROM OUTL WHERE OUTL_ID=73001").Rows(0)))
        Assert.Equal(100, s(1, 3))
        ' 10 and 599 are the same bounds that limit_Var_Range clamps to in
        ' LimitVarRangeClampsAndDistanceInMiles.
        Assert.InRange(s(1, 1), 10, 599)
    End Sub

    ' A grade priced at the station but with no market average is not scored, so its weight
    ' leaves the other grades' shares whole.
    <Fact>
    Public Sub LaPriceScore_GradeWithNoMarketAverage()
        Market("LAGAS", LaGas & ", PRODUCT_RATIO_GAS_GRD2=100")
        ' Both grades are priced at 3, but only grade 1 has an average in MKT; grade 2 has just a
        ' product ratio.
        Row("OUTL", 73002, "P1_OFFR_ANS, GAS_ATTD_GRD1_PRICE, GAS_ATTD_GRD2_PRICE", 1, 3, 3)
        Dim s(,) As Integer = Nothing
        Db.Boxes(Sub() s = QuabeRo.LatinAmerica.Calc_LA_Scores_2012(BraviVel.BD.QueryView("SELECT * FROM OUTL WHERE OUTL_ID=73002").Rows(0)))
        ' The score is still 100, the same as with grade 1 alone in LaScoresOfOneRow.
        Assert.Equal(100, s(1, 3))
    End Sub

    ' Shares given as fractions make each diesel weight a fraction of 1.
    <Fact>
    Public Sub LaDieselPriceScore_SharesAsFractions()
        Market("LAGAS", "DSL_PRICE_ATTD_GRD1_AVG=3, DSL_ATTD_GRD1_HI_PCT=1.1, DSL_ATTD_GRD1_LO_PCT=0.9, PRODUCT_RATIO_DSL_GRD1=1, SERVICE_RATIO_ATTD_DSL=1")
        ' Product 2 is diesel here, so its score is read from row 2 of the array.
        Row("OUTL", 73003, "P2_OFFR_ANS, DSL_ATTD_GRD1_PRICE", 1, 3)
        Dim s(,) As Integer = Nothing
        Db.Boxes(Sub() s = QuabeRo.LatinAmerica.Calc_LA_Scores_2012(BraviVel.BD.QueryView("SELECT * FROM OUTL WHERE OUTL_ID=73003").Rows(0)))
        Assert.Equal(100, s(2, 3))
    End Sub

    ' Canopy positions alone reach the products cap of 126, so no-canopy positions add nothing.
    <Fact>
    Public Sub LaCngFacilityScore_ProductsCapped()
        Market("LAGAS", "PRODUCT_RATIO_CNG=50")
        ' The two outlets differ only in no-canopy positions, 0 against 22. Equal facility scores
        ' therefore show that the cap was already reached.
        Row("OUTL", 73004, "P4_OFFR_ANS, CNG_CANOPY_SFP, CNG_NO_CANOPY_SFP", 1, 22, 0)
        Row("OUTL", 73005, "P4_OFFR_ANS, CNG_CANOPY_SFP, CNG_NO_CANOPY_SFP", 1, 22, 22)
        Dim a(,) As Integer = Nothing, b(,) As Integer = Nothing
        Db.Boxes(Sub() a = QuabeRo.LatinAmerica.Calc_LA_Scores_2012(BraviVel.BD.QueryView("SELECT * FROM OUTL WHERE OUTL_ID=73004").Rows(0)))
        Db.Boxes(Sub() b = QuabeRo.LatinAmerica.Calc_LA_Scores_2012(BraviVel.BD.QueryView("SELECT * FROM OUTL WHERE OUTL_ID=73005").Rows(0)))
        Assert.Equal(a(4, 1), b(4, 1))
    End Sub

    <Fact>
    Public Sub LaTacticScoresIntoVvsrProcessing()
        Market("LAGAS", LaGas)
        ' The tactic outlet and its processing row share tactic 7311 and type 1. Calc_LA_Scores is
        ' given the tactic ID, not a row.
        Row("OUTL_TAC", 73011, "TACTIC_ID, TAC_TYPE, P1_OFFR_ANS, GAS_ATTD_GRD1_PRICE, P1_VOL, P1_BR_NAME", 7311, 1, 1, 3, 1500, "Brand A")
        Row("VVSR_PROCESSING", 73011, "TACTIC_ID, Ref_Prod, Tac_Type", 7311, 1, 1)
        Db.Boxes(Sub() QuabeRo.LatinAmerica.Calc_LA_Scores(7311))
        Assert.Equal(100, Num("SELECT Price_SCR FROM VVSR_PROCESSING WHERE OUTL_ID=73011"))
        ' Survey_Vol is expected to carry the tactic outlet's P1_VOL, and Br_Name its P1_BR_NAME.
        Assert.Equal(1500, Num("SELECT Survey_Vol FROM VVSR_PROCESSING WHERE OUTL_ID=73011"))
        Assert.Equal("Brand A", Db.Scalar("SELECT Br_Name FROM VVSR_PROCESSING WHERE OUTL_ID=73011"))
    End Sub

    <Fact>
    Public Sub LaMarketScoresIntoVvsr_OfferedAndNotOffered()
        Market("LAGAS", LaGas, "1100")
        Row("OUTL", 73021, "P1_OFFR_ANS, P2_OFFR_ANS, GAS_ATTD_GRD1_PRICE", 1, 0, 3)
        ' Both VVSR rows start with PRICE_SCR 5, so the asserts see values written by the run and
        ' not the seeded ones.
        Row("VVSR", 73021, "Ref_Prod, PRICE_SCR", 1, 5)
        Row("VVSR", 73021, "Ref_Prod, PRICE_SCR", 2, 5)
        Db.Boxes(Sub() QuabeRo.LatinAmerica.Calc_LA_Scores_Updates())
        Assert.Equal(100, Num("SELECT PRICE_SCR FROM VVSR WHERE OUTL_ID=73021 AND Ref_Prod=1"))
        ' Product 2 is modeled but not offered (P2_OFFR_ANS 0), and its seeded score is expected
        ' to be reset to 0.
        Assert.Equal(0, Num("SELECT PRICE_SCR FROM VVSR WHERE OUTL_ID=73021 AND Ref_Prod=2"))
    End Sub

    <Fact>
    Public Sub NaMarketScoresIntoVvsr_OfferedAndNotOffered()
        Market("NAGAS", , "1100")
        Row("OUTL", 73031, "P1_OFFR_ANS, P2_OFFR_ANS", 1, 0)
        ' FAC_SCR is seeded with 5 for the same reason as in the LA test.
        Row("VVSR", 73031, "Ref_Prod, FAC_SCR", 1, 5)
        Row("VVSR", 73031, "Ref_Prod, FAC_SCR", 2, 5)
        ' At outlet location 4 a side-street barrier of 0 counts as 1, the side count halved too.
        Row("OUTL", 73032, "P1_OFFR_ANS, OUTLLOC_LK, ADDR2_TRAF_CNT, ADDR2_BARR_LK", 1, 4, 100, 1)
        ' Only ADDR2_BARR_LK differs from outlet 73032.
        Row("OUTL", 73033, "P1_OFFR_ANS, OUTLLOC_LK, ADDR2_TRAF_CNT, ADDR2_BARR_LK", 1, 4, 100, 0)
        Row("VVSR", 73032, "Ref_Prod", 1)
        Row("VVSR", 73033, "Ref_Prod", 1)
        Db.Boxes(Sub() QuabeRo.NA_VAR_SCRS.Calc_NA_Scores())
        Assert.InRange(Num("SELECT FAC_SCR FROM VVSR WHERE OUTL_ID=73031 AND Ref_Prod=1"), 10, 599)
        Assert.Equal(0, Num("SELECT FAC_SCR FROM VVSR WHERE OUTL_ID=73031 AND Ref_Prod=2"))
        Assert.Equal(Num("SELECT TRAFFIC_SCR FROM VVSR WHERE OUTL_ID=73032"), Num("SELECT TRAFFIC_SCR FROM VVSR WHERE OUTL_ID=73033"))
    End Sub

    <Fact>
    Public Sub JapanScores_AllPricesAtMarketAverageGive141()
        Market("JPCST", JpPrices)
        ' All five prices equal the JpPrices averages of 100.
        Row("OUTL", 73041, "P1_OFFR_ANS" & JpCols, 1, 100, 100, 100, 100, 100)
        Row("VVSR", 73041, "Ref_Prod", 1)
        Db.Boxes(Sub() QuabeRo.Japan.CalcHokkaidoScores())
        Assert.Equal(141, Num("SELECT PRICE_SCR FROM VVSR WHERE OUTL_ID=73041"))
    End Sub

    <Fact>
    Public Sub JapanScores_MeatOfferedAddsOneMerchandisingPoint()
        Market("JPCST", JpPrices)
        ' The two outlets differ only in GONDOLA_SIZE_FRESH_MEAT, 0 against 2, so the difference
        ' in their MERCH_SCR isolates that field.
        Row("OUTL", 73042, "P1_OFFR_ANS, LICENSE_TOBACCO, GONDOLA_SIZE_FRESH_MEAT", 1, 1, 0)
        Row("OUTL", 73043, "P1_OFFR_ANS, LICENSE_TOBACCO, GONDOLA_SIZE_FRESH_MEAT", 1, 1, 2)
        Row("VVSR", 73042, "Ref_Prod", 1)
        Row("VVSR", 73043, "Ref_Prod", 1)
        Db.Boxes(Sub() QuabeRo.Japan.CalcHokkaidoScores())
        Assert.Equal(1, Num("SELECT MERCH_SCR FROM VVSR WHERE OUTL_ID=73043") - Num("SELECT MERCH_SCR FROM VVSR WHERE OUTL_ID=73042"))
    End Sub

    <Fact>
    Public Sub ChileSupermarketAndHondurasScores()
        ' CLSUPER with no MKT columns set and all four products modeled.
        Market("CLSUPER")
        Row("OUTL", 73051, "P1_OFFR_ANS", 1)
        Row("VVSR", 73051, "Ref_Prod", 1)
        ' 3 cooler doors 22, 2 open cases 10, 1 gondola 2, external selling area 5 4, 5 external
        ' parking spaces Sqrt(1) * 20, and a selling area of 0 adds 1: 59.
        Row("OUTL", 73053, "P1_OFFR_ANS, COOLER_DOORS, OPEN_CASE, GONDOLAS, EXTERNAL_SELLING_AREA, PARK_SPACES_EXTERNAL", 1, 3, 2, 1, 5, 5)
        Row("VVSR", 73053, "Ref_Prod", 1)
        ' At site location 4 a side-street barrier of 0 counts as 1, the side traffic halved too.
        Row("OUTL", 73054, "P1_OFFR_ANS, SITE_LOCATION, TRAFFIC_SECONDARY, BARRIER_SECONDARY", 1, 4, 100000, 1)
        Row("OUTL", 73055, "P1_OFFR_ANS, SITE_LOCATION, TRAFFIC_SECONDARY, BARRIER_SECONDARY", 1, 4, 100000, 0)
        Row("VVSR", 73054, "Ref_Prod", 1)
        Row("VVSR", 73055, "Ref_Prod", 1)
        ' One run scores all three CLSUPER outlets written above.
        Db.Boxes(Sub() QuabeRo.CHILE__SUPER.Calc_SUPE_Scores_Chile())
        Assert.InRange(Num("SELECT PRICE_SCR FROM VVSR WHERE OUTL_ID=73051"), 10, 599)
        Assert.Equal(59, Num("SELECT FAC_SCR FROM VVSR WHERE OUTL_ID=73053"))
        Assert.Equal(Num("SELECT TRAFFIC_SCR FROM VVSR WHERE OUTL_ID=73054"), Num("SELECT TRAFFIC_SCR FROM VVSR WHERE OUTL_ID=73055"))
        Dim s(,) As Integer = Nothing, t(,) As Integer = Nothing
        ' The one-row function is expected to agree with the table run: the same 59 for outlet
        ' 73053.
        Db.Boxes(Sub() s = QuabeRo.ChileSuper.Calc_SUPERMARKET_Scores_2012(BraviVel.BD.QueryView("SELECT * FROM OUTL WHERE OUTL_ID=73053").Rows(0)))
        Assert.Equal(59, s(1, 1))
        Db.Boxes(Sub() s = QuabeRo.ChileSuper.Calc_SUPERMARKET_Scores_2012(BraviVel.BD.QueryView("SELECT * FROM OUTL WHERE OUTL_ID=73054").Rows(0)))
        Db.Boxes(Sub() t = QuabeRo.ChileSuper.Calc_SUPERMARKET_Scores_2012(BraviVel.BD.QueryView("SELECT * FROM OUTL WHERE OUTL_ID=73055").Rows(0)))
        Assert.Equal(s(1, 4), t(1, 4))

        ' Switching to HOCST rebuilds MKT, PRODS and SETTINGS but leaves the Chile outlet rows in
        ' place.
        Market("HOCST")
        Row("OUTL", 73052, "P1_OFFR_ANS, P1_VOL, P1_BR_NAME, PRICE_1, PRICE_2, PRICE_3, PRICE_4, PRICE_5, PRICE_6, PRICE_7, PRICE_8, PRICE_9", 1, 1000, "H", 10, 10, 10, 10, 10, 10, 10, 10, 10)
        Row("VVSR", 73052, "Ref_Prod", 1)
        Db.Boxes(Sub() QuabeRo.Honduras_Var.Honduras_VAR_Scores())
        Assert.Equal(91, Num("SELECT PRICE_SCR FROM VVSR WHERE OUTL_ID=73052"))
        Assert.Equal(1000, Num("SELECT Survey_Vol FROM VVSR WHERE OUTL_ID=73052"))
    End Sub

    <Fact>
    Public Sub MarketAverages()
        Market("LAGAS")
        ' Two offered outlets: prices 3 and 5 average to 4, and parking counts 10 and 20 average
        ' to 15.
        Row("OUTL", 73061, "P1_OFFR_ANS, GAS_ATTD_GRD1_PRICE, DEDICATED_PARKING_CNT, TYPE_BUSINESS_LK", 1, 3, 10, 1)
        Row("OUTL", 73062, "P1_OFFR_ANS, GAS_ATTD_GRD1_PRICE, DEDICATED_PARKING_CNT, TYPE_BUSINESS_LK", 1, 5, 20, 1)
        Db.Boxes(Sub() QuabeRo.LAMKTAVG.CalcLaMktAverages())
        Assert.Equal(4, Num("SELECT GAS_PRICE_ATTD_GRD1_AVG FROM MKT"))
        ' The JP averaging runs on the same OUTL rows while the model is still LAGAS.
        Db.Boxes(Sub() QuabeRo.JapanMktAvg.Calculate_Market_Atributes_JP())
        Assert.Equal(15, Num("SELECT AVG_DEDICATED_PARKING_CNT FROM MKT"))
    End Sub

    <Fact>
    Public Sub MarketVolumeAverage_OfOutletsOfferingTheProduct()
        Market("LAGAS", , "1000")
        Row("OUTL", 73063, "P1_OFFR_ANS, P1_VOL", 1, 1000)
        ' Outlet 73064 does not offer product 1, so its 3000 is left out. The average is 1000
        ' rather than (1000 + 3000) / 2 = 2000.
        Row("OUTL", 73064, "P1_OFFR_ANS, P1_VOL", 0, 3000)
        Db.Boxes(Sub() QuabeRo.LAMKTAVG.CalcLaMktAverages())
        Assert.Equal(1000, Num("SELECT GAS_OBS_VOL_AVG FROM MKT"))
    End Sub

    ' ---------------------------------------------------------------- demand

    <Fact>
    Public Sub DemandModels()
        Market("LAGAS")
        ' One point holding the inputs of each demand model called below.
        Row("D", 73101, "AUTO_CNT, MED_HH_INC_AMT, HSEHLD_CNT, EMP_CNT, GNV_CNT, ENROLL2_CNT, ENROLL3_CNT", 10.9, 4000, 50, 50, 7, 0, 0)
        QuabeRo.LA_DEMAND.Calc_LA_DMD(New ToolStripProgressBar)
        Assert.Equal(Math.Sqrt(20000), Num("SELECT DSL_Demand FROM D WHERE DMD_ID=73101"), 6)
        ' GNC_Demand is expected to equal the GNV_CNT of 7.
        Assert.Equal(7, Num("SELECT GNC_Demand FROM D WHERE DMD_ID=73101"))
        QuabeRo.Demand_Hokkaido.CalcHokkaidoDemand()
        Assert.Equal(Math.Pow(100, 0.4), Num("SELECT CST_Demand FROM D WHERE DMD_ID=73101"), 6)
        ' Employment and households are zeroed before the NA model runs. The expected 2 is for
        ' those zeroed inputs.
        Db.Exec("UPDATE D SET EMP_CNT=0, HSEHLD_CNT=0 WHERE DMD_ID=73101")
        Db.Boxes(Sub() QuabeRo.NA_DMD.Calc_NA_DMD())
        Assert.Equal(2, Num("SELECT GAS_Demand FROM D WHERE DMD_ID=73101"), 6)
    End Sub

    <Fact>
    Public Sub DemandScoresOfTheMarket()
        Market("LAGAS", , "1001")
        ' The outlet, its VVSR rows for products 1 and 4, and the point all share one location.
        Row("OUTL", 73111, "P1_VOL, LATY_NUM, LONX_NUM", 1000, -41.1, 146.1)
        Row("VVSR", 73111, "Ref_Prod, LATY_NUM, LONX_NUM", 1, -41.1, 146.1)
        Row("VVSR", 73111, "Ref_Prod, LATY_NUM, LONX_NUM", 4, -41.1, 146.1)
        Row("D", 73111, "LATY_NUM, LONX_NUM, AUTO_CNT, MED_HH_INC_AMT", -41.1, 146.1, 10.9, 4000)
        Db.Boxes(Sub() QuabeRo.Demand.Calculate_Demand_Scores(New ToolStripProgressBar, New ToolStripLabel))
        Assert.True(Num("SELECT DMD_SCR FROM VVSR WHERE OUTL_ID=73111 AND Ref_Prod=1") > 0)
        ' Product 4 is expected at exactly 100, while product 1 only needs to be positive.
        Assert.Equal(100, Num("SELECT DMD_SCR FROM VVSR WHERE OUTL_ID=73111 AND Ref_Prod=4"))

        ' A c-store market with a row of a product it does not model: that row is passed over.
        Market("JPCST", , "1000")
        Row("VVSR", 73112, "Ref_Prod, LATY_NUM, LONX_NUM", 1, -41.1, 146.1)
        Row("VVSR", 73112, "Ref_Prod, LATY_NUM, LONX_NUM", 3, -41.1, 146.1)
        ' Households are set and the other counts zeroed on the point left from the first half, so
        ' the c-store demand has an input.
        Db.Exec("UPDATE D SET HSEHLD_CNT=100, EMP_CNT=0, ENROLL2_CNT=0, ENROLL3_CNT=0 WHERE DMD_ID=73111")
        Db.Boxes(Sub() QuabeRo.Demand.Calculate_Demand_Scores(New ToolStripProgressBar, New ToolStripLabel))
        Assert.True(Num("SELECT DMD_SCR FROM VVSR WHERE OUTL_ID=73112 AND Ref_Prod=1") > 0)
    End Sub

    <Fact>
    Public Sub DemandAtOneLocation()
        Market("LAGAS")
        Row("D", 73121, "LATY_NUM, LONX_NUM, AUTO_CNT, MED_HH_INC_AMT, GNV_CNT", -42.2, 147.2, 10.9, 4000, 7)
        QuabeRo.LA_DEMAND.Calc_LA_DMD(New ToolStripProgressBar)
        ' At the point itself the decay is 1, so the product's own demand comes back.
        Assert.Equal(Math.Sqrt(20000), QuabeRo.Demand.Calcular_Demand_Tactica(0, -42.2, 147.2, 2), 6)
        ' Product 4 gives 7, the GNC_Demand of DemandModels for the same GNV_CNT. Product 2 gives
        ' the DSL value of the same inputs.
        Assert.Equal(7, QuabeRo.Demand.Calcular_Demand_Tactica(0, -42.2, 147.2, 4), 6)
    End Sub

    ' ---------------------------------------------------------------- area, closure, breaks, tables

    <Fact>
    Public Sub AreaScore_OnePointAtDistanceZeroWithRatio2()
        ' Only the model is set; MKT and SETTINGS keep whatever an earlier test left.
        QuabeRo.Utilitarios.Model = "JPCST"
        ' Survey_Vol 200 over yhat_a 100 gives the ratio 2 in the test name.
        Row("VVSR_PROCESSING", 73201, "TACTIC_ID, Ref_Prod, Tac_Type, Survey_Vol, yhat_a, BC_SCR, LATY_NUM, LONX_NUM", 0, 1, 0, 200, 100, 1, -43.3, 148.3)
        ' The point's own coordinates are passed, so its distance is zero.
        Assert.Equal(122.47449, CDbl(QuabeRo.Entorno.Entorno_SCR_2012(0, 1, -43.3, 148.3)), 4)
    End Sub

    <Fact>
    Public Sub ClosureImpact()
        Market("JPCST", , "1000")
        ' The closing site of tactic 7321, type 2, with CI_CURVE 1.
        Row("OUTL_TAC", 73211, "TACTIC_ID, TAC_TYPE, CI_CURVE", 7321, 2, 1)
        ' The site's processing row has CALC_VOL 1000 and Survey_Vol 0.
        Row("VVSR_PROCESSING", 73211, "TACTIC_ID, Ref_Prod, Tac_Type, CALC_VOL, Survey_Vol", 7321, 1, 2, 1000, 0)
        ' The neighbour is a tactic-0 row with 2000 in both volumes.
        Row("VVSR_PROCESSING", 73212, "TACTIC_ID, Ref_Prod, Tac_Type, CALC_VOL, Survey_Vol", 0, 1, 0, 2000, 2000)
        ' The CR row links the site to the neighbour at CONV_RATE 1; the closure run reads this
        ' pairing.
        Db.Exec("INSERT INTO CR (TACTIC_ID, FR_OUTL_ID, TO_OUTL_ID, CONV_RATE) VALUES (7321, 73211, 73212, 1)")
        Db.Boxes(Sub() QuabeRo.Cierre.CI_V6_CST_8_2012(7321))
        ' The site's gap of 1000 goes to its neighbour up to 40% of the neighbour's 2000; the rest
        ' stays unrealized.
        Assert.Equal(1200, Num("SELECT CALC_AFT_CIERRE FROM VVSR_PROCESSING WHERE OUTL_ID=73212"), 3)
        Assert.Equal(800, Num("SELECT CALC_AFT_CIERRE FROM VVSR_PROCESSING WHERE OUTL_ID=73211"), 3)
        ' Diff is the neighbour's new 1200 against its 2000: 1200 - 2000 = -800.
        Assert.Equal(-800, Num("SELECT Diff FROM VVSR_PROCESSING WHERE OUTL_ID=73212"), 3)
    End Sub

    <Fact>
    Public Sub NaturalBreaksAndTablesByTypeOfOperation()
        ' Ten volumes in separated groups (1-3, 10-12, 50-51, 100-101) for the breaks to split.
        Dim v = {1, 2, 3, 10, 11, 12, 50, 51, 100, 101}
        For i = 0 To v.Length - 1
            ' i Mod 4 + 1 spreads the outlets over types 1 to 4. i = 0, 4 and 8 get type 1, and i
            ' = 9 gets type 2.
            Row("OUTL", 73301 + i, "TYPE_OF_OPERATION", i Mod 4 + 1)
            ' Each outlet gets a VVSR_TAC row and a VVSR row, both tactic 0, brand QTEST and the
            ' same CALC_VOL.
            Row("VVSR_TAC", 73301 + i, "TACTIC_ID, Ref_Prod, BR_NAME, CALC_VOL, LOC_VOL, BRD_VOL, FL_VOL", 0, 1, "QTEST", v(i), 10, 10, 5)
            Row("VVSR", 73301 + i, "TACTIC_ID, Ref_Prod, BR_NAME, CALC_VOL", 0, 1, "QTEST", v(i))
        Next
        Assert.Single(Db.Boxes(Sub() QuabeRo.Jenks_ClassificationMethod.CreateNatBreaks(QuabeRo.Jenks_ClassificationMethod.moRatioGaps, "CALC_VOL")))
        ' The market is set only after the breaks, so the tables below are built under LAGAS.
        Market("LAGAS")
        Db.Boxes(Sub() QuabeRo.Utilitarios.Create_ByTypeOP_Data())
        Assert.True(Num("SELECT COUNT(*) FROM TYPE_OP_DATA WHERE BRAND='QTEST'") > 0)
        Assert.True(Num("SELECT COUNT(*) FROM N_OUTLETS_TYPE_OP WHERE BRAND='QTEST'") > 0)
    End Sub

    <Fact>
    Public Sub MarketShareByTypeOfOperation_IsTheBrandsShareOfVolume()
        Row("OUTL", 73311, "TYPE_OF_OPERATION", 1)
        Row("OUTL", 73312, "TYPE_OF_OPERATION", 2)
        Row("VVSR_TAC", 73311, "TACTIC_ID, Ref_Prod, BR_NAME, CALC_VOL", 0, 1, "QSHARE", 300)
        ' Two tactic-0 brands in different types of operation. QSHARE holds 300 of the 300 + 700 =
        ' 1000 total.
        Row("VVSR_TAC", 73312, "TACTIC_ID, Ref_Prod, BR_NAME, CALC_VOL", 0, 1, "QOTHER", 700)
        Market("LAGAS")
        Db.Boxes(Sub() QuabeRo.Utilitarios.Create_ByTypeOP_Data())
        ' 300 / 1000 = 0.3, expected in the CODO column of the Market Share row.
        Assert.Equal(0.3, Num("SELECT CODO FROM TYPE_OP_DATA WHERE BRAND='QSHARE' AND DATA='Market Share'"), 6)
    End Sub

    ' ---------------------------------------------------------------- quality rules, utilities

    <Fact>
    Public Sub JapanQualityRulesOfOneOutlet()
        Row("OUTL", 73401, "P1_VOL", 500)
        Row("OUTL", 73402, "P1_VOL", 50)
        ' Nine columns C0 to C8, with column 2 renamed Formula. The row below puts the message at
        ' index 7 and the field at index 8, the field the error list reports.
        Dim rules As New DataTable
        For i = 0 To 8 : rules.Columns.Add("C" & i) : Next
        rules.Columns(2).ColumnName = "Formula"
        ' The rule holds when P1_VOL is above 100: true for 500, false for 50.
        rules.Rows.Add(1, 0, "P1_VOL > 100", "", "", "", "", "Volume too high", "P1_VOL")
        Dim outlets = BraviVel.BD.QueryView("SELECT * FROM OUTL WHERE OUTL_ID IN (73401, 73402)")
        ' 73402 is checked first and expects no entry; 73401 then expects exactly one. The index
        ' therefore counts only the errors of the last call.
        QuabeRo.QCONTROL_JP.LogicChecks_Japan(73402, rules, outlets)
        Assert.Equal(0, QuabeRo.QCONTROL_JP.Error_Index_JP)
        QuabeRo.QCONTROL_JP.LogicChecks_Japan(73401, rules, outlets)
        Assert.Equal(1, QuabeRo.QCONTROL_JP.Error_Index_JP)
        ' Column 2 of the error entry holds the rule's field.
        Assert.Equal("P1_VOL", QuabeRo.QCONTROL_JP.Errorlist_JP(0, 2))
    End Sub

    <Fact>
    Public Sub LimitVarRangeClampsAndDistanceInMiles()
        ' limit_Var_Range changes its argument in place, as the check on a after the calls shows.
        Dim a As Double = 3, b As Double = 720, c As Double = 42
        Assert.Equal(10.0, QuabeRo.Utilitarios.limit_Var_Range(a))
        Assert.Equal(599.0, QuabeRo.Utilitarios.limit_Var_Range(b))
        Assert.Equal(42.0, QuabeRo.Utilitarios.limit_Var_Range(c))
        Assert.Equal(10.0, a)
        ' Two points one degree apart on the equator are about 69.17 apart, so Distance returns
        ' miles.
        Assert.Equal(69.17, QuabeRo.Funciones_Distancia.Distance(0, 0, 0, 1), 2)
    End Sub

    ' ---------------------------------------------------------------- tactic runs

    <Fact>
    Public Sub CrowFlightDistancesForATactic()
        Market("LAGAS", LaGas, "1000")
        ' A TACTIC row, so the run has a tactic to mark as RAN.
        Db.Exec("INSERT INTO TACTIC (TACTIC_ID, TACTIC_DESC) VALUES (7331, 'crow')")
        ' The tactic outlet is at -44.4. The tactic-0 row 73502 lies 0.01 degree of latitude away,
        ' about 69.17 x 0.01 = 0.69 miles.
        Row("OUTL_TAC", 73501, "TACTIC_ID, TAC_TYPE, TYPE_LOCATION, LATY_NUM, LONX_NUM, P1_OFFR_ANS, GAS_ATTD_GRD1_PRICE, P1_VOL", 7331, 2, 1, -44.4, 149.4, 1, 3, 100)
        Row("VVSR_PROCESSING", 73501, "TACTIC_ID, Ref_Prod, Tac_Type, LATY_NUM, LONX_NUM", 7331, 1, 2, -44.4, 149.4)
        Row("VVSR_PROCESSING", 73502, "TACTIC_ID, Ref_Prod, Tac_Type, LATY_NUM, LONX_NUM, CALC_VOL, Survey_Vol, yhat_a, BC_SCR", 0, 1, 0, -44.41, 149.4, 900, 900, 900, 1)
        Dim b = Bars()
        ' Market wrote AsTheCrowFlies 1 into SETTINGS, so this run pairs outlets by straight-line
        ' distance.
        Db.Boxes(Sub() QuabeRo.Funciones_Distancia.Create_CR_withoutProduct(b(0), b(1), b(2), 7331, False, 1, "English"))
        ' CONV_RATE is expected to hold the 0.69 miles, the same in both directions.
        Assert.Equal(0.69, Num("SELECT CONV_RATE FROM CR WHERE TACTIC_ID=7331 AND FR_OUTL_ID=73501 AND TO_OUTL_ID=73502"), 2)
        Assert.Equal(0.69, Num("SELECT CONV_RATE FROM CR WHERE TACTIC_ID=7331 AND FR_OUTL_ID=73502 AND TO_OUTL_ID=73501"), 2)
        ' An outlet paired with itself gets 0.
        Assert.Equal(0, Num("SELECT CONV_RATE FROM CR WHERE TACTIC_ID=7331 AND FR_OUTL_ID=73501 AND TO_OUTL_ID=73501"))
        ' The simulation ran after the distances.
        Assert.Equal(1, Num("SELECT RAN FROM TACTIC WHERE TACTIC_ID=7331"))
    End Sub

    <Fact>
    Public Sub CrowFlightDistancesForANorthAmericanTactic()
        Market("NAGAS", , "1000")
        Db.Exec("INSERT INTO TACTIC (TACTIC_ID, TACTIC_DESC) VALUES (7332, 'crow')")
        ' Same layout as the LA test, 0.01 degree of latitude apart, under NAGAS.
        Row("OUTL_TAC", 73511, "TACTIC_ID, TAC_TYPE, TYPE_LOCATION, LATY_NUM, LONX_NUM", 7332, 2, 1, -44.5, 149.5)
        Row("VVSR_PROCESSING", 73511, "TACTIC_ID, Ref_Prod, Tac_Type, LATY_NUM, LONX_NUM", 7332, 1, 2, -44.5, 149.5)
        Row("VVSR_PROCESSING", 73512, "TACTIC_ID, Ref_Prod, Tac_Type, LATY_NUM, LONX_NUM, CALC_VOL, Survey_Vol, yhat_a, BC_SCR", 0, 1, 0, -44.51, 149.5, 900, 900, 900, 1)
        Dim b = Bars()
        Db.Boxes(Sub() QuabeRo.Funciones_Distancia.Create_CR_withoutProduct(b(0), b(1), b(2), 7332, False, 1, "English"))
        ' Outside JPCST the limit is 10 miles, so the neighbour 0.69 miles away is paired.
        Assert.Equal(0.69, Num("SELECT CONV_RATE FROM CR WHERE TACTIC_ID=7332 AND FR_OUTL_ID=73511 AND TO_OUTL_ID=73512"), 2)
    End Sub

    <Fact>
    Public Sub WholeRunOfASmallTactic()
        Market("LAGAS", LaGas, "1000")
        ' RUN_ERROR starts as 'old', so the empty value asserted below shows that the run cleared
        ' it.
        Db.Exec("INSERT INTO TACTIC (TACTIC_ID, TACTIC_DESC, RUN_ERROR) VALUES (7341, 'run', 'old')")
        ' A new tactic outlet of type 2 with no volume, priced at the LaGas average of 3.
        Row("OUTL_TAC", 73601, "TACTIC_ID, TAC_TYPE, TYPE_LOCATION, LATY_NUM, LONX_NUM, P1_OFFR_ANS, GAS_ATTD_GRD1_PRICE, P1_VOL, P1_BR_NAME", 7341, 2, 1, -45.5, 150.5, 1, 3, 0, "New")
        ' A VVSR neighbour 0.01 degree away, with CALC_VOL 2000.
        Row("VVSR", 73602, "Ref_Prod, Tac_Type, LATY_NUM, LONX_NUM, CALC_VOL, Survey_Vol, yhat_a, BC_SCR", 1, 0, -45.51, 150.5, 2000, 2000, 1000, 1)
        Dim b = Bars(), ok As Boolean
        Db.Boxes(Sub() ok = QuabeRo.Modelo.Run_INI_Convenience_ratings(b(0), b(1), b(2), 7341, False, 1, "English"))
        ' On failure the assert message is the stored RUN_ERROR.
        Assert.True(ok, CStr(Db.Scalar("SELECT RUN_ERROR FROM TACTIC WHERE TACTIC_ID=7341")))
        Assert.Equal(1, Num("SELECT RAN FROM TACTIC WHERE TACTIC_ID=7341"))
        Assert.Equal("", Db.Scalar("SELECT RUN_ERROR FROM TACTIC WHERE TACTIC_ID=7341"))
        ' A price of 3 against the average of 3 gives 100, as in the one-row tests.
        Assert.Equal(100, Num("SELECT PRICE_SCR FROM VVSR_TAC WHERE TACTIC_ID=7341 AND OUTL_ID=73601"))
        Assert.True(Num("SELECT AREA_SCR FROM VVSR_TAC WHERE TACTIC_ID=7341 AND OUTL_ID=73601") > 0)
        ' The neighbour's value after closure is expected to stay at its CALC_VOL of 2000.
        Assert.Equal(2000, Num("SELECT CALC_AFT_CIERRE FROM VVSR_TAC WHERE TACTIC_ID=7341 AND OUTL_ID=73602"))
    End Sub
End Class

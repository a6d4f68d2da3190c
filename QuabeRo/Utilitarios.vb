' Builds per-operation-type analysis tables from tactic volume data, and holds a few small
' database helpers. Create_ByTypeOP_Data empties TYPE_OP_DATA and N_OUTLETS_TYPE_OP, then for each
' product runs grouped queries over VVSR_TAC joined to OUTL. It inserts one row per brand and
' metric, splitting each figure across operation types 1 to 4. Most reads and writes go through
' BD, with brand names escaped and numbers concatenated into the SQL text. The other routines
' build an INSERT…SELECT text from OUTL into EDS, look up outlet ids, format a date as
' year-month-day text and clamp a score into a fixed range.
Imports MySql.Data.MySqlClient
Imports BraviVel

Public Module Utilitarios
    Public DmdDsl100 As Boolean = False
    'This part of code is used to create all the tables needed to do data's analysis by type of operation.
    Public Version1 As Integer, Model As String, MyProgessBarTactic As ToolStripProgressBar, mystatusStripTactic As ToolStripStatusLabel
    ''' <summary>
    ''' Per product I, writes a 'Number of Outlets' row and an 'Outlet Share' row for each brand,
    ''' then one averaged row per metric J from 3 to 11, and for J = 3 also 'Market Share' and
    ''' 'Market Effectiveness'. Every figure is restricted to VVSR_TAC rows with CALC_VOL above 0
    ''' and TACTIC_ID 0.
    ''' </summary>
    Public Sub Create_ByTypeOP_Data()
        Dim Query, Update As String, Type_of_Data(20), W_Type_of_OP, TypeOPData(20) As String
        Dim I, J, K, L, Outlets, Counts, OutletCount As Integer
        Dim DBRow As DataRow
        Dim MyData_Product As DataTable
        W_Type_of_OP = "Type_Of_Operation"
        ' Operation types 1 to 4 fill CODO, COCO, DODO and OTHER in the order of the INSERT column
        ' lists below, so type 1 lands in CODO and type 2 in COCO; N_OUTLETS_TYPE_OP keeps the
        ' type numbers as column names.
        BD.QueryInsert("CREATE TABLE IF NOT EXISTS TYPE_OP_DATA (BRAND Char(40), DATA Char(40),  PRODUCT Integer,  COCO DOUBLE, CODO DOUBLE, DODO DOUBLE, OTHER DOUBLE, `BRAND TOTAL` DOUBLE)")
        BD.QueryInsert("CREATE TABLE IF NOT EXISTS N_OUTLETS_TYPE_OP (BRAND Char(40), DATA Char(40),  PRODUCT Integer,  `1` DOUBLE, `2` DOUBLE, `3` DOUBLE, `4` DOUBLE, `BRAND TOTAL` DOUBLE)")
        ' Labels written to the DATA column. Entries 3 to 11 are picked by J in the metric loop,
        ' while the first three are repeated as literals in their own INSERTs.
        TypeOPData(0) = "Outlet Share"
        TypeOPData(1) = "Market Share"
        TypeOPData(2) = "Market Effectiveness"
        TypeOPData(3) = "Total Market Volume"
        TypeOPData(4) = "V1_vol"
        TypeOPData(5) = "V2_Vol"
        TypeOPData(6) = "Location Effectiveness"
        TypeOPData(7) = "Fac_SCR"
        TypeOPData(8) = "Brand Contribution"
        TypeOPData(9) = "merch_scr"
        TypeOPData(10) = "price_scr"
        TypeOPData(11) = "Operational Effectiveness"
        Cursor.Current = Cursors.WaitCursor
        ' The inserts never check for existing rows, so these deletes are what make a rerun
        ' replace earlier results instead of duplicating them.
        BD.QueryUpdate("DELETE FROM TYPE_OP_DATA;")
        BD.QueryUpdate("DELETE FROM N_OUTLETS_TYPE_OP;")
        ' Counts is the last Ref_Prod value processed; at 1, only product 1 is analysed.
        Counts = 1
        ' Type_of_Data(J) is the SQL expression averaged under the label TypeOPData(J), so both
        ' arrays must stay aligned by index; entries 3 and 4 both average CALC_VOL under different
        ' labels.
        Type_of_Data(3) = "VVSR_TAC.CALC_VOL"
        Type_of_Data(4) = "VVSR_TAC.CALC_VOL"
        Type_of_Data(5) = "VVSR_TAC.LOC_VOL"
        Type_of_Data(6) = "VVSR_TAC.CALC_VOL/VVSR_TAC.LOC_VOL"
        Type_of_Data(7) = "VVSR_TAC.Fac_SCR"
        ' Converting to signed lets the difference go negative when FL_VOL exceeds BRD_VOL; if
        ' those columns are unsigned, MySQL would otherwise reject a negative result of the
        ' subtraction.
        Type_of_Data(8) = "(convert(VVSR_TAC.BRD_VOL , signed) - convert(VVSR_TAC.FL_VOL, signed))"
        Type_of_Data(9) = "VVSR_TAC.Merch_scr"
        Type_of_Data(10) = "VVSR_TAC.Price_scr"
        Type_of_Data(11) = "VVSR_TAC.CALC_VOL/VVSR_TAC.BRD_VOL"

        For I = 1 To Counts
            Type_of_Data(0) = "100*Count(VVSR.CALC_VOL)/((select count(CALC_VOL) from VVSR where CALC_VOL>0 and Ref_Prod= " & I & "))"
            Type_of_Data(1) = "100*Sum(VVSR.CALC_VOL)/((select sum(CALC_VOL) from VVSR where CALC_VOL>1 and Ref_Prod= " & I & "))"
            Type_of_Data(2) = "Avg(VVSR.CALC_VOL)/((select Avg(CALC_VOL) from VVSR where CALC_VOL>1 and Ref_Prod= " & I & "))"
            Type_of_Data(0) = "If(CALC_VOL>0,1,0)"
            MyData_Product = New DataTable
            ' Counts selling outlets per brand and operation type. Each aN is 1 only for outlets
            ' of type N and NULL otherwise, so SUM gives NULL for a brand with no outlet of that
            ' type, which NZ later writes as 0. Result columns are BR_NAME, Ref_Prod, then types 1
            ' to 4 at indexes 2 to 5.
            Query = "select  BR_NAME, Ref_Prod ," & _
                        "  Sum(a1) as '1', SUM(a2) as '2', SUM(a3) as '3', SUM(a4) as '4'from (SELECT VVSR_TAC.BR_NAME, VVSR_TAC.Ref_Prod, if(CALC_VOL>0,1,0) AS `The Value`," & _
                        " IF(OUTL.Type_Of_Operation IN (1),if(CALC_VOL>0,1,0),Null) AS 'a1', " & _
                        " IF(OUTL.TYPE_OF_OPERATION IN (2),if(CALC_VOL>0,1,0),Null) AS 'a2', " & _
                        " IF(OUTL.Type_Of_Operation IN (3),if(CALC_VOL>0,1,0),Null) AS 'a3', " & _
                        " IF(OUTL.TYPE_OF_OPERATION IN (4),if(CALC_VOL>0,1,0),Null) AS 'a4' " & _
                        " FROM VVSR_TAC INNER JOIN OUTL ON VVSR_TAC.OUTL_ID = OUTL.OUTL_ID " & _
                        " Where(VVSR_TAC.CALC_VOL > 0 And VVSR_TAC.Ref_Prod = " & I & " And VVSR_TAC.TACTIC_ID = 0) ) as tab2 " & _
                        " GROUP BY BR_NAME, Ref_Prod " & _
                        " ORDER BY BR_NAME, Ref_Prod;"
            MyData_Product = BD.queryDataTable(Query)
            If MyData_Product.Rows.Count > 0 Then
                For K = 0 To MyData_Product.Rows.Count - 1
                    DBRow = MyData_Product.Rows(K)
                    ' Outlet counts go to N_OUTLETS_TYPE_OP under the numeric columns `1` to `4`,
                    ' with NULL counts written as 0.
                    Update = " INSERT INTO N_OUTLETS_TYPE_OP (Brand, Data, Product, `1`,`2`,`3`,`4`) VALUES ('" & MySqlHelper.EscapeString(DBRow(0).ToString()) & "', 'Number of Outlets', " & I & " , " & Nulls.NZ(DBRow(2), 0) & ", " & Nulls.NZ(DBRow(3), 0) & ", " & Nulls.NZ(DBRow(4), 0) & ", " & Nulls.NZ(DBRow(5), 0) & ") "
                    BD.QueryUpdate(Update)
                    OutletCount = BD.QueryView("Select Count(Calc_VOL) From VVSR_TAC Where CALC_VOL>0 And Ref_Prod=" & I & " And TACTIC_ID=0").Rows(0).Item(0)
                    If OutletCount > 0 Then
                        ' `Brand Total` receives DBRow(1), which is the Ref_Prod column of the
                        ' grouped query.
                        Update = " INSERT INTO TYPE_OP_DATA (Brand, Data, Product, CODO,COCO, DODO, OTHER, `Brand Total`)  VALUES ('" & MySqlHelper.EscapeString(DBRow(0).ToString()) & "', 'Outlet Share', " & I & " , " & Nulls.NZ(DBRow(2), 0) / OutletCount & ", " & Nulls.NZ(DBRow(3), 0) / OutletCount & ", " & Nulls.NZ(DBRow(4), 0) / OutletCount & ", " & Nulls.NZ(DBRow(5), 0) / OutletCount & ", " & Nulls.NZ(DBRow(1), 0) & ") ;"
                        BD.QueryUpdate(Update)
                    End If
                Next
            End If
            ' J starts at 3 because metrics 0 to 2 are written by their own code rather than
            ' through Type_of_Data.
            For J = 3 To 11
                MyData_Product.Rows.Clear()
                MyData_Product.Columns.Clear()
                ' Each aN column holds the value only for operation type N and NULL otherwise, so
                ' each AVG covers one type. Outlets with a type outside 1 to 4 reach no column,
                ' and a brand with no outlet of a type gets NULL there. The averages are not
                ' rounded, so ratio metrics keep their fractions. Type_of_Data(J)
                ' is pasted in as raw SQL, so every entry must be a valid expression over VVSR_TAC
                ' and OUTL columns.
                Query = "Select  BR_NAME, Ref_Prod ," &
                    "  AVG(a1) as '1', AVG(a2) as '2', AVG(a3) as '3', AVG(a4) as '4' " &
                    " from (  SELECT VVSR_TAC.BR_NAME, VVSR_TAC.Ref_Prod, " &
                    Type_of_Data(J) & " AS `The Value`, " &
                    "     IF(OUTL.Type_Of_Operation IN (1)," & Type_of_Data(J) & ",Null) AS 'a1', " &
                    "     IF(OUTL.TYPE_OF_OPERATION IN (2)," & Type_of_Data(J) & ",Null) AS 'a2', " &
                    "     IF(OUTL.Type_Of_Operation IN (3)," & Type_of_Data(J) & ",Null) AS 'a3', " &
                    "     IF(OUTL.TYPE_OF_OPERATION IN (4)," & Type_of_Data(J) & ",Null) AS 'a4' " &
                    "    FROM VVSR_TAC INNER JOIN OUTL ON VVSR_TAC.OUTL_ID = OUTL.OUTL_ID " &
                    "                Where(VVSR_TAC.CALC_VOL > 0 And VVSR_TAC.Ref_Prod = " & I & " And VVSR_TAC.TACTIC_ID = 0) ) as tab2 " &
                    "  GROUP BY BR_NAME, Ref_Prod " &
                    "  ORDER BY BR_NAME, Ref_Prod;"
                ' Rows come back with the brand at index 0 and the four type averages at indexes 2
                ' to 5. NZ writes a missing type as 0, so a 0 in the table can mean either no
                ' outlets of that type or a true zero average.
                MyData_Product = BD.queryDataTable(Query)
                If MyData_Product.Rows.Count > 0 Then
                    For L = 0 To MyData_Product.Rows.Count - 1
                        DBRow = MyData_Product.Rows(L)
                        Update = " INSERT INTO TYPE_OP_DATA (Brand, Data, Product, CODO,COCO, DODO, OTHER, `Brand Total`)  VALUES ('" & MySqlHelper.EscapeString(DBRow(0).ToString()) & "', '" & TypeOPData(J) & "', " & I & " , " & Nulls.NZ(DBRow(2), 0) & ", " & Nulls.NZ(DBRow(3), 0) & ", " & Nulls.NZ(DBRow(4), 0) & ", " & Nulls.NZ(DBRow(5), 0) & ", " & Nulls.NZ(DBRow(1), 0) & ") ;"
                        BD.QueryUpdate(Update)
                        ' Only the 'Total Market Volume' pass, whose rows hold average CALC_VOL
                        ' per type, also writes the two market rows, since both rest on that
                        ' volume.
                        If J = 3 Then
                            ' The row loop runs only when the grouped query found matching
                            ' VVSR_TAC rows, so the product's total volume is above 0. Market Share is
                            ' the brand's volume for a type divided by the product's total volume over
                            ' all selling outlets: 3000 out of 40000 gives 0.075.
                            Dim TotalVol As String = "(Select Sum(Calc_VOL) From VVSR_TAC Where CALC_VOL>0 And Ref_Prod=@p0 And TACTIC_ID=@t)"
                            Dim ShareRow As DataRow = Modelo.TacticSql("Select Sum(IF(OUTL.Type_Of_Operation IN (1),VVSR_TAC.CALC_VOL,0))/" & TotalVol & ", Sum(IF(OUTL.TYPE_OF_OPERATION IN (2),VVSR_TAC.CALC_VOL,0))/" & TotalVol & ", Sum(IF(OUTL.Type_Of_Operation IN (3),VVSR_TAC.CALC_VOL,0))/" & TotalVol & ", Sum(IF(OUTL.TYPE_OF_OPERATION IN (4),VVSR_TAC.CALC_VOL,0))/" & TotalVol & " FROM VVSR_TAC INNER JOIN OUTL ON VVSR_TAC.OUTL_ID = OUTL.OUTL_ID Where VVSR_TAC.CALC_VOL > 0 And VVSR_TAC.Ref_Prod = @p0 And VVSR_TAC.TACTIC_ID = @t And VVSR_TAC.BR_NAME <=> @p1", 0, I, DBRow(0)).Rows(0)
                            Update = " INSERT INTO TYPE_OP_DATA (Brand, Data, Product, CODO,COCO, DODO, OTHER, `Brand Total`)  VALUES ('" & MySqlHelper.EscapeString(DBRow(0).ToString()) & "', 'Market Share', " & I & " , " & Nulls.NZ(ShareRow(0), 0) & ", " & Nulls.NZ(ShareRow(1), 0) & ", " & Nulls.NZ(ShareRow(2), 0) & ", " & Nulls.NZ(ShareRow(3), 0) & ", " & Nulls.NZ(DBRow(1), 0) & ") ;"
                            BD.QueryUpdate(Update)
                            Outlets = BD.QueryView("Select Avg(Calc_VOL) From VVSR_TAC Where CALC_VOL>0 And Ref_Prod=" & I & " And TACTIC_ID=0").Rows(0).Item(0)
                            Update = " INSERT INTO TYPE_OP_DATA (Brand, Data, Product, CODO,COCO, DODO, OTHER, `Brand Total`)  VALUES ('" & MySqlHelper.EscapeString(DBRow(0).ToString()) & "', 'Market Effectiveness', " & I & " , " & Nulls.NZ(DBRow(2), 0) / Outlets & ", " & Nulls.NZ(DBRow(3), 0) / Outlets & ", " & Nulls.NZ(DBRow(4), 0) / Outlets & ", " & Nulls.NZ(DBRow(5), 0) / Outlets & ", " & Nulls.NZ(DBRow(1), 0) & ") ;"
                            BD.QueryUpdate(Update)
                        End If
                    Next
                End If
            Next
        Next
        ' Reached only when every query succeeds, since this method catches no errors.
        MsgBox("All Tables have been populated successfully. Thanks for your patience")
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds in str1 the text of an INSERT…SELECT that copies every OUTL row into EDS.
    ''' </summary>
    Public Sub queries()
        Dim str1 As String
        ' INSERT…SELECT pairs columns by position, not by name, so both lists must keep the same
        ' count and order. Several columns are renamed on the way, such as OUTL_ID to EDS_ID,
        ' ADDRESS_PRIMARY to CALLE_PRINCIPAL, ADDRESS_SECONDARY to CALLE_SECUNDARIA and COMMENTS
        ' to Comentarios.
        str1 = "insert into EDS(`EDS_ID`,`EDS_ID_OLD`,`ACCESS_2_PRIMARY_ST`,`ACCESS_TO_3RD_STREET`,`ACCESSIBILITY_RATING`,`CALLE_PRINCIPAL`,`CALLE_SECUNDARIA`,`ADDRESS1_BARRIER`,`ADDRESS1_NEAR_TRAFFIC_CONTROL`,`ADDRESS1_THRU_LANES`,`ADDRESS1_TRAFFIC`,`ADDRESS2_BARRIER`,`ADDRESS2_NEAR_TRAFFIC_CONTROL`,`ADDRESS2_THRU_LANES`, `ADDRESS2_TRAFFIC`,`APPEARANCE_RATING`,`BYPASS_LANES`,`CNG_ADDR1_TRAFF`,`CNG_ADDR2_TRAFF`,`CNG_CANOPY_SFP`,`CNG_NO_CANOPY_SFP`,`CNG_NOZ`,`CNG_PRICE`,`CNG_PRICE_POST`,`CNG_PUMPS`,`CNG_ACCESS_RATE`,`CNG_LAYOUT`,`CNG_BSNS_CREDIT_DAYS`,`CNG_CREDIT_PCT`,`CREDIT_CARD_BANK`,`CST_COOLER_DOORS`,`CST_DED_PARK_SPACES`,`CST_FF_MODULE`,`CST_GONDOLAS`,`CST_GONDOLAS_SIZE`,`CST_HOT_DRINKS`,`CST_INSIDE_APPEARANCE`,`CST_PED_RATE`,`CST_PRICE_1`,`CST_PRICE_2`,`CST_PRICE_3`, `CST_SEATS`,`CST_SELLING_AREA`,`CST_STORE_TYPE`,`CST_WINE_LIQUOR`,`DSL_ACCESS_RATE`,`DSL_ADR1_AADT_TRAFF`,`DSL_ADR2_AADT_TRAFF`,`DSL_ATTD_CANOPY_SFP`,`DSL_ATTD_GRD1_PRICE`,`DSL_ATTD_GRD1_PRICE_POST`,`DSL_ATTD_GRD2_PRICE`,`DSL_ATTD_GRD2_PRICE_POST`,`DSL_ATTD_NO_CANOPY_SFP`,`DSL_ATTD_NOZ`,`DSL_ATTD_PUMPS`,`DSL_BSNS_CREDIT_DAYS`, `DSL_BSNS_CREDIT_PCT`,`DSL_GRD1_SFP`,`DSL_GRD2_SFP`,`DSL_SELF_CANOPY_SFP`,`DSL_SELF_GRD1_PRICE`,`DSL_SELF_GRD1_PRICE_POST`,`DSL_SELF_GRD2_PRICE`,`DSL_SELF_GRD2_PRICE_POST`,`DSL_SELF_NO_CANOPY_SFP`,`DSL_SELF_NOZ`,`DSL_SELF_PUMPS`,`ELECTRONIC_PUMPS`,`FORECOURT_LAYOUT`,`GAS_ALC_POST_DATED_CHECKS_DAYS`,`GAS_ALC_POST_DATED_CHECKS_PCT`,`GAS_ATTD_CANOPY_FP`,`GAS_ATTD_GRD1_PRICE`,`GAS_ATTD_GRD2_PRICE`,`GAS_ATTD_GRD3_PRICE`,`GAS_ATTD_NO_CANOPY_FP`,`GAS_ATTD_NOZZLES`,`GAS_ATTD_OCT1_POSTED`,`GAS_ATTD_OCT2_POSTED`,`GAS_ATTD_OCT3_POSTED`,`GAS_ATTD_PUMPS`,`GAS_CREDIT_DAYS`,`GAS_CREDIT_PCT`,`GAS_OCT1_SFP`,`GAS_OCT2_SFP`,`GAS_OCT3_SFP`,`GAS_SELF_CANOPY_FP`,`GAS_SELF_GRD1_PRICE`,`GAS_SELF_GRD2_PRICE`,`GAS_SELF_GRD3_PRICE`,`GAS_SELF_NO_CANOPY_FP`,`GAS_SELF_NOZZLES`,`GAS_SELF_OCT1_POST`,`GAS_SELF_OCT2_POST`,`GAS_SELF_OCT3_POST`,`GAS_SELF_PUMPS`,`HOURS_ATTD_NOT_OFRD`,`HOURS_CST_NOT_OFRD`,`HOURS_OPEN_MON_FRI`,`HOURS_OPEN_SAT`,`HOURS_OPEN_SUN`,`HYPERMARKET_TYPE`,`INTERSTATE_AWARENESS_RATING`,`INTERSTATE_CONVENIENCE_RATING`,`ISL_GRP_NUM`,`LATY_NUM`,`LONX_NUM`,`LOTDEPTH`,`LOTFRONT`,`MECHANICAL_PUMPS`,`MULTI_HOSE_MPD`,`NEAR_FAR_CORNER`,`NO_OF_REGISTERS`,`NORMAL_OIL_CHANGE_BAYS`,`OIL_CHANGE_VOL`,`OUTL_NAME` ,`P1_BR_NAME`,`P1_OFFR_ANS`,`P1_OVRD_A_SCR`,`P1_VOL`,`P2_BR_NAME`,`P2_OFFR_ANS`,`P2_VOL`,`P3_BR_NAME`,`P3_OFFR_ANS`,`P3_OVRD_A_SCR`,`P3_VOL`,`P4_BR_NAME`,`P4_OFFR_ANS`,`P4_OVRD_A_SCR`,`P4_OVRD_B_SCR_B1_NUM`,`P4_VOL`,`P4VS3_OVRD_VAR_SCR`,`P5_BR_NAME`,`P5_OFFR_ANS`,`P5_OVRD_A_SCR`,`P5_OVRD_B_SCR_B1_NUM`,`P5_VOL`,`P5VS3_OVRD_VAR_SCR`,`PAYMENT_LOCATION`,`PMT_CRED_CARD_ACCEPTOR`,`PMT_EXACT_CHG_AFT_HRS`,`PMT_POST_PAY`,`PMT_PRE_PAY`,`QSR_BREAKFAST_SERVED`,`QSR_CHAIN1`,`QSR_CHAIN2`,`QSR_CHICKEN`,`QSR_DINNER_SERVED`,`QSR_DONUTS`,`QSR_Drive_Up`,`QSR_EMPANADAS`,`QSR_HAMBURGER`,`QSR_INSIDE_SEATS`,`QSR_LUNCH_SERVED`,`QSR_OTHER`,`QSR_PIZZA`,`QSR_SALES`,`QSR_SANDWICH`,`QUICK_OIL_CHANGE_BAYS`,`SERV_ATM`,`SERV_AUTO_REPAIR_BAYS`,`SERV_CHECK_CASHING`,`SERV_KIOSK`,`SERV_LUNCH_BAR`,`SERV_OTHER`,`SERV_RESTAURANT`,`SERV_TBA`,`SERV_TIRE_REPAIR`,`SERV_TRUCK_OIL_CHG`,`SITE_LOCATION`,`SITE_LOCATION_DIRECTION`,`SRVY_DATE`,`STRAT_LK`,`SUB_MKTS_NUM`,`SUBURB`,`TAC_TYPE`,`TYPE_LOCATION`,`TYPE_OF_OPERATION`,`VISIBILITY_RATING`,`WSH_BAYS`,`WSH_BRUSH`,`WSH_BRUSHLESS`,`WSH_BY_HAND`,`WSH_CLOTH`,`WSH_DRYER`,`WSH_FAC_TYPE`,`WSH_TRUCKS`,`WSH_UNDERBODY`,`WSH_VOL`,`WSH_WAX`,`N_TCounts`,`N_TCounts_Final`,`TERRITORY_ID`,`TC_TERR`,`Comentarios`,`REGION`,`CITY`,`GNV_Accesibilidad`,`GNV_CREDITO_DIAS`,`GNV_CREDITO_PERCENT`,`P1_O_OVRD`,`P2_O_OVRD`,`P3_O_OVRD`,`P4_O_OVRD`,`P1_A_OVRD`,`P2_A_OVRD`,`P3_A_OVRD`,`P4_A_OVRD`,`P1_GM_OVRD`,`P2_GM_OVRD`,`P3_GM_OVRD`,`P4_GM_OVRD`,`Disposicion_Islas_GNV`,`ADDRESS`,`Area_Venta`,`GAS_VOL_CONF`,`DSL_VOL_CONF`,`T_C_VOL_CONF`)" & _
         " select `OUTL_ID`,`EDS_ID_OLD`,`ACCESS_2_PRIMARY_ST`,`ACCESS_TO_3RD_STREET`,`ACCESSIBILITY_RATING`,`ADDRESS_PRIMARY`,`ADDRESS_SECONDARY`,`ADDRESS1_BARRIER`,`ADDRESS1_NEAR_TRAFFIC_CONTROL`,`ADDRESS1_THRU_LANES`,`ADDRESS1_TRAFFIC`,`ADDRESS2_BARRIER`,`ADDRESS2_NEAR_TRAFFIC_CONTROL`,`ADDRESS2_THRU_LANES`,`ADDRESS2_TRAFFIC`,`APPEARANCE_RATING`,`BYPASS_LANES`,`CNG_ADDR1_TRAFF`,`CNG_ADDR2_TRAFF`,`CNG_CANOPY_SFP`,`CNG_NO_CANOPY_SFP`,`CNG_NOZ`,`CNG_PRICE`,`CNG_PRICE_POST`,`CNG_PUMPS`,`CNG_ACCESS_RATE`,`CNG_LAYOUT`,`CNG_BSNS_CREDIT_DAYS`,`CNG_CREDIT_PCT`,`CREDIT_CARD_BANK`,`CST_COOLER_DOORS`,`CST_DED_PARK_SPACES`,`CST_FF_MODULE`,`CST_GONDOLAS`,`CST_GONDOLAS_SIZE`,`CST_HOT_DRINKS`,`CST_INSIDE_APPEARANCE`,`CST_PED_RATE`,`CST_PRICE_1`,`CST_PRICE_2`,`CST_PRICE_3`,`CST_SEATS`,`CST_SELLING_AREA`,`CST_STORE_TYPE`,`CST_WINE_LIQUOR`,`DSL_ACCESS_RATE`,`DSL_ADR1_AADT_TRAFF`,`DSL_ADR2_AADT_TRAFF`,`DSL_ATTD_CANOPY_SFP`,`DSL_ATTD_GRD1_PRICE`,`DSL_ATTD_GRD1_PRICE_POST`,`DSL_ATTD_GRD2_PRICE`,`DSL_ATTD_GRD2_PRICE_POST`,`DSL_ATTD_NO_CANOPY_SFP`,`DSL_ATTD_NOZ`,`DSL_ATTD_PUMPS`,`DSL_BSNS_CREDIT_DAYS`,`DSL_BSNS_CREDIT_PCT`,`DSL_GRD1_SFP`,`DSL_GRD2_SFP`,`DSL_SELF_CANOPY_SFP`,`DSL_SELF_GRD1_PRICE`,`DSL_SELF_GRD1_PRICE_POST`,`DSL_SELF_GRD2_PRICE`,`DSL_SELF_GRD2_PRICE_POST`,`DSL_SELF_NO_CANOPY_SFP`,`DSL_SELF_NOZ`,`DSL_SELF_PUMPS`,`ELECTRONIC_PUMPS`,`FORECOURT_LAYOUT`,`GAS_ALC_POST_DATED_CHECKS_DAYS`,`GAS_ALC_POST_DATED_CHECKS_PCT`,`GAS_ATTD_CANOPY_FP`,`GAS_ATTD_GRD1_PRICE`,`GAS_ATTD_GRD2_PRICE`,`GAS_ATTD_GRD3_PRICE`,`GAS_ATTD_NO_CANOPY_FP`,`GAS_ATTD_NOZZLES`,`GAS_ATTD_OCT1_POSTED`,`GAS_ATTD_OCT2_POSTED`,`GAS_ATTD_OCT3_POSTED`,`GAS_ATTD_PUMPS`,`GAS_CREDIT_DAYS`,`GAS_CREDIT_PCT`,`GAS_OCT1_SFP`,`GAS_OCT2_SFP`,`GAS_OCT3_SFP`,`GAS_SELF_CANOPY_FP`,`GAS_SELF_GRD1_PRICE`,`GAS_SELF_GRD2_PRICE`,`GAS_SELF_GRD3_PRICE`,`GAS_SELF_NO_CANOPY_FP`,`GAS_SELF_NOZZLES`,`GAS_SELF_OCT1_POST`,`GAS_SELF_OCT2_POST`,`GAS_SELF_OCT3_POST`,`GAS_SELF_PUMPS`,`HOURS_ATTD_NOT_OFRD`,`HOURS_CST_NOT_OFRD`,`HOURS_OPEN_MON_FRI`,`HOURS_OPEN_SAT`,`HOURS_OPEN_SUN`,`HYPERMARKET_TYPE`,`INTERSTATE_AWARENESS_RATING`,`INTERSTATE_CONVENIENCE_RATING`,`ISL_GRP_NUM`,`LATY_NUM`,`LONX_NUM`,`LOTDEPTH`,`LOTFRONT`,`MECHANICAL_PUMPS`,`MULTI_HOSE_MPD`,`NEAR_FAR_CORNER`,`NO_OF_REGISTERS`,`NORMAL_OIL_CHANGE_BAYS`,`OIL_CHANGE_VOL`,`OUTL_NAME`,`P1_BR_NAME`,`P1_OFFR_ANS`,`P1_OVRD_A_SCR`,`P1_VOL`,`P2_BR_NAME`,`P2_OFFR_ANS`,`P2_VOL`,`P3_BR_NAME`,`P3_OFFR_ANS`,`P3_OVRD_A_SCR`,`P3_VOL`,`P4_BR_NAME`,`P4_OFFR_ANS`,`P4_OVRD_A_SCR`,`P4_OVRD_B_SCR_B1_NUM`,`P4_VOL`,`P4VS3_OVRD_VAR_SCR`,`P5_BR_NAME`,`P5_OFFR_ANS`,`P5_OVRD_A_SCR`,`P5_OVRD_B_SCR_B1_NUM`,`P5_VOL`,`P5VS3_OVRD_VAR_SCR`,`PAYMENT_LOCATION`,`PMT_CRED_CARD_ACCEPTOR`,`PMT_EXACT_CHG_AFT_HRS`,`PMT_POST_PAY`,`PMT_PRE_PAY`,`QSR_BREAKFAST_SERVED`,`QSR_CHAIN1`,`QSR_CHAIN2`,`QSR_CHICKEN`,`QSR_DINNER_SERVED`,`QSR_DONUTS`,`QSR_Drive_Up`,`QSR_EMPANADAS`,`QSR_HAMBURGER`,`QSR_INSIDE_SEATS`,`QSR_LUNCH_SERVED`,`QSR_OTHER`,`QSR_PIZZA`,`QSR_SALES`,`QSR_SANDWICH`,`QUICK_OIL_CHANGE_BAYS`,`SERV_ATM`,`SERV_AUTO_REPAIR_BAYS`,`SERV_CHECK_CASHING`,`SERV_KIOSK`,`SERV_LUNCH_BAR`,`SERV_OTHER`,`SERV_RESTAURANT`,`SERV_TBA`,`SERV_TIRE_REPAIR`,`SERV_TRUCK_OIL_CHG`,`SITE_LOCATION`,`SITE_LOCATION_DIRECTION`,`SRVY_DATE`,`STRAT_LK`,`SUB_MKTS_NUM`,`SUBURB`,`TAC_TYPE`,`TYPE_LOCATION`,`TYPE_OF_OPERATION`,`VISIBILITY_RATING`,`WSH_BAYS`,`WSH_BRUSH`,`WSH_BRUSHLESS`,`WSH_BY_HAND`,`WSH_CLOTH`,`WSH_DRYER`,`WSH_FAC_TYPE`,`WSH_TRUCKS`,`WSH_UNDERBODY`,`WSH_VOL`,`WSH_WAX`,`N_TCounts`,`N_TCounts_Final`,`TERRITORY_ID`,`TC_TERR`,`COMMENTS`,`REGION`,`CITY`,`GNV_Accesibilidad`,`GNV_CREDITO_DIAS`,`GNV_CREDITO_PERCENT`,`P1_O_OVRD`,`P2_O_OVRD`,`P3_O_OVRD`,`P4_O_OVRD`,`P1_A_OVRD`,`P2_A_OVRD`,`P3_A_OVRD`,`P4_A_OVRD`,`P1_GM_OVRD`,`P2_GM_OVRD`,`P3_GM_OVRD`,`P4_GM_OVRD`,`Disposicion_Islas_GNV`,`ADDRESS`,`Area_Venta`,`GAS_VOL_CONF`,`DSL_VOL_CONF`,`T_C_VOL_CONF` from OUTL"
    End Sub
    ''' <summary>
    ''' Joins the parts with dashes and no zero padding, so a month or day below 10 comes out as a
    ''' single digit.
    ''' </summary>
    Public Function AssembleDate(fecha As Date) As String
        Return fecha.Year & "-" & fecha.Month & "-" & fecha.Day
    End Function
    ''' <summary>
    ''' Returns the highest OUTL_ID, or 0 when OUTL is empty: MAX over no rows yields a single NULL
    ''' row, which the IsDBNull check catches.
    ''' </summary>
    Public Function Get_TopOUTL() As Integer
        Dim dt As New DataTable
        dt = BD.queryDataTable("SELECT Max(OUTL.OUTL_ID) AS MaxOfOUTL_ID FROM OUTL;")
        If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)(0)) Then
            Get_TopOUTL = dt.Rows(0)(0)
        Else
            Get_TopOUTL = 0
        End If
    End Function
    ''' <summary>
    ''' True only when exactly one OUTL row has the id; no match or duplicate ids return False. A
    ''' query error is shown in a message box and the function returns False.
    ''' </summary>
    Public Function Does_OUTL_ID_exist(EDSNum As Integer, cnnStr As String) As Boolean
        Dim dt As New DataTable
        Does_OUTL_ID_exist = False
        Try
            dt = BD.queryDataTable("Select  count(*) from OUTL Where OUTL_ID=" & EDSNum & ";")
            If dt.Rows(0)(0) = 1 Then
                Does_OUTL_ID_exist = True
            Else
                Does_OUTL_ID_exist = False
            End If
        Catch ex As Exception
            MsgBox("Error in Does OUTL Exist routine: " & vbNewLine & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Clamps score to the range 10 through 599, writing the result back to the caller's variable
    ''' through ByRef and also returning it: 5 becomes 10, 700 becomes 599, 250 stays. NaN fails
    ''' both tests and passes through unchanged.
    ''' </summary>
    Public Function limit_Var_Range(ByRef score As Double)
        If score < 10 Then
            score = 10
        ElseIf score > 599 Then
            score = 599
        End If
        Return score
    End Function
End Module

' Computes four variable scores for each of four products (Gasoline, Diesel, C-store, GNV) from an
' outlet row and the first row of the MKT table. Both public routines first set the module-level
' rows drMKT and drVarScr, then call InitGlobalVars, and only then call the P{n}VS4..VS7 result
' functions, each wrapped in limit_Var_Range. Calc_LA_Scores_2012 scores one given outlet row and
' returns the scores as an array. Calc_LA_Scores_Updates walks every OUTL row, writes the scores
' into the matching VVSR rows in memory, and saves them all with one BatchUpdate_VVSR call. The
' tables and rows are module fields, so each call overwrites the state the other routine left
' behind.
Imports System.Data.OleDb.OleDbDataAdapter
Imports BraviVel.BD
Imports QuabeRo.Utilitarios
Partial Public Module LatinAmerica
    Dim con As OleDb.OleDbConnection
    Dim cmd As OleDb.OleDbCommand
    Dim da As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Holds the OUTL rows during Calc_LA_Scores_Updates; it is disposed at the end of that
    ''' routine.
    ''' </summary>
    Dim dt As New DataTable
    ''' <summary>
    ''' Holds the MKT table. Both routines reload it, and drMKT points at its first row.
    ''' </summary>
    Dim dtMKT As New DataTable
    Dim ds As New DataSet
    ''' <summary>
    ''' drVarScr is the outlet row currently being scored and drMKT is the first market row. Both
    ''' stay set between calls because they are module fields.
    ''' </summary>
    Dim drVarScr, drD, drMKT As DataRow

    ''' <summary>
    ''' Declared As Object, so these can hold any value, and comparisons on them are resolved at run
    ''' time.
    ''' </summary>
    Dim CST_MERCH_RATE, _
FORECOURT_LAYOUT, GNV_FORECOURT_LAYOUT, _
CST_SEATS, OUTL_NAME, CST_DED_PARK_SPACES, _
QSR_INSIDE_SEATS, DSL_SELF_GRD1_PRICE_POST, _
GAS_OCT1_SFP, _
DSL_SELF_GRD2_PRICE_POST, _
GAS_CREDIT_PCT, GAS_CREDIT_DAYS, _
GAS_SELF_NOZZLES, GAS_ATTD_CANOPY_FP, GAS_ATTD_NO_CANOPY_FP, _
GAS_ATTD_OCT3_POSTED, GAS_SELF_OCT1_POST, TYPE_LOCATION, GAS_ATTD_GRD1_PRICE, GAS_ATTD_GRD2_PRICE, _
GAS_ATTD_GRD3_PRICE, WSH_FAC_TYPE, GAS_SELF_OCT3_POST, _
GNV_APPEARANCE, _
CNG_CANOPY_SFP, CNG_NO_CANOPY_SFP, GAS_ATTD_OCT1_POSTED, GAS_ATTD_OCT2_POSTED, _
DSL_ATTD_GRD1_PRICE_POST, GAS_OCT2_SFP, GAS_OCT3_SFP, _
SERV_AUTO_REPAIR_BAYS, _
DSL_ATTD_GRD2_PRICE_POST, GAS_SELF_GRD2_PRICE, GAS_SELF_GRD3_PRICE, _
GNV_ACCESS_RATE, CST_GONDOLAS, _
P2_OFFR_ANS, P3_OFFR_ANS, P4_OFFR_ANS, _
ACCESSIBILITY_RATING, CNG_NOZ, _
GAS_SELF_OCT2_POST, GAS_SELF_GRD1_PRICE, GAS_SELF_CANOPY_FP, GAS_SELF_NO_CANOPY_FP, _
MKT_GAS_ATTD_GRD1_HI_PCT, MKT_GAS_ATTD_GRD1_LO_PCT, _
MKT_GAS_ATTD_GRD2_HI_PCT, MKT_GAS_ATTD_GRD2_LO_PCT, MKT_GAS_ATTD_GRD3_HI_PCT, MKT_GAS_ATTD_GRD3_LO_PCT, _
MKT_GAS_PRICE_ATTD_GRD1_AVG, MKT_GAS_PRICE_ATTD_GRD2_AVG, MKT_GAS_PRICE_ATTD_GRD3_AVG, MKT_GAS_PRICE_SELF_GRD1_AVG, _
MKT_GAS_PRICE_SELF_GRD2_AVG, MKT_GAS_PRICE_SELF_GRD3_AVG, MKT_GAS_SELF_GRD1_HI_PCT, MKT_GAS_SELF_GRD1_LO_PCT, MKT_GAS_SELF_GRD2_HI_PCT, _
MKT_GAS_SELF_GRD2_LO_PCT, MKT_GAS_SELF_GRD3_HI_PCT, MKT_GAS_SELF_GRD3_LO_PCT _
As Object
    ''' <summary>
    ''' Scores a single outlet row and returns them without writing to the database.
    ''' </summary>
    Public Function Calc_LA_Scores_2012(My_DR_OUTL_TAC As DataRow) As Integer(,)
        Dim q As String
        Dim PR As String = "Gasoline"

        q = "Select * From MKT;"
        ' Reloaded on every call. If MKT has no rows, drMKT keeps whatever it held from an earlier
        ' call instead of failing here.
        dtMKT = queryDataTable(q)

        If dtMKT.Rows.Count > 0 Then
            drMKT = dtMKT.Rows(0)
        End If

        ' drVarScr must point at the caller's row before InitGlobalVars and the score functions
        ' run, because they run against the module state set here.
        drVarScr = My_DR_OUTL_TAC
        InitGlobalVars()
        '3para variables para cada productos
        Dim LA_Product_Scores(4, 4) As Integer
        Try

            ' PR is updated before each product block so an error message names the product that
            ' was being scored when it failed.
            PR = "Gasoline"
            '  Gasoline
            LA_Product_Scores(1, 1) = limit_Var_Range(P1VS4_VAR_SCR_Result())
            LA_Product_Scores(1, 2) = limit_Var_Range(P1VS5_VAR_SCR_Result())
            LA_Product_Scores(1, 3) = limit_Var_Range(P1VS6_VAR_SCR_Result())
            LA_Product_Scores(1, 4) = limit_Var_Range(P1VS7_VAR_SCR_Result())


            PR = "Diesel"
            '  Diesel
            LA_Product_Scores(2, 1) = limit_Var_Range(P2VS4_VAR_SCR_Result())
            LA_Product_Scores(2, 2) = limit_Var_Range(P2VS5_VAR_SCR_Result())
            LA_Product_Scores(2, 3) = limit_Var_Range(P2VS6_VAR_SCR_Result())
            LA_Product_Scores(2, 4) = limit_Var_Range(P2VS7_VAR_SCR_Result())


            PR = "C-store"
            '  C-Store
            LA_Product_Scores(3, 1) = limit_Var_Range(P3VS4_VAR_SCR_Result())
            LA_Product_Scores(3, 2) = limit_Var_Range(P3VS5_VAR_SCR_Result())
            LA_Product_Scores(3, 3) = limit_Var_Range(P3VS6_VAR_SCR_Result())
            LA_Product_Scores(3, 4) = limit_Var_Range(P3VS7_VAR_SCR_Result())


            PR = "GNV"
            '  GNV
            LA_Product_Scores(4, 1) = limit_Var_Range(P4VS4_VAR_SCR_Result())
            LA_Product_Scores(4, 2) = limit_Var_Range(P4VS5_VAR_SCR_Result())
            LA_Product_Scores(4, 3) = limit_Var_Range(P4VS6_VAR_SCR_Result())
            LA_Product_Scores(4, 4) = limit_Var_Range(P4VS7_VAR_SCR_Result())

        Catch ex As Exception
            ' After an error the slots not yet reached remain 0, and the partly filled array is
            ' still returned below.
            MessageBox.Show(ex.ToString(), "Error Calculating Variable Scores :-(...   outl id:" & My_DR_OUTL_TAC("outl_id") & " Product:" & PR)
        End Try

        Return LA_Product_Scores

    End Function

    ''' <summary>
    ''' Recomputes the scores for every OUTL row and saves them into the matching VVSR rows.
    ''' </summary>
    Public Sub Calc_LA_Scores_Updates()
        Dim ds1 As New DataSet

        ' The whole VVSR table is loaded up front. Scores are edited in these in-memory rows and
        ' saved in one batch after the loop.
        ds1 = BraviVel.BD.queryDataSet("Select * From VVSR;")
        Dim q As String = "Select * From MKT;"
        dtMKT = queryDataTable(q)

        If dtMKT.Rows.Count > 0 Then
            drMKT = dtMKT.Rows(0)
        Else
            ' Unlike Calc_LA_Scores_2012, this routine stops here if the market table is empty,
            ' because no scores can be computed without a market row.
            MsgBox("Market table is empty.  Execution terminates...")
            Exit Sub
        End If


        q = "Select * from OUTL;"
        ' Every outlet is loaded. If OUTL is empty the loop is skipped, but the batch save below
        ' still runs with no changed rows.
        dt = queryDataTable(q)

        If dt.Rows.Count > 0 Then

            drVarScr = dt.Rows(0)   ' I need at least one default row to perform calculations
            InitGlobalVars()

            'For each row in Outl
            Dim I As Integer
            If dt.Rows.Count > 0 Then
                For I = 0 To dt.Rows.Count - 1
                    ' Each outlet becomes the current row and InitGlobalVars is rerun before that
                    ' outlet's product scores are computed.
                    drVarScr = dt.Rows(I)
                    InitGlobalVars()

                    ' The Try is per outlet. An error skips the rest of that outlet's products,
                    ' keeps any VVSR rows already written for it, and moves on to the next outlet.
                    Try
                        ' get the source data rows, and set data fields accordingly.
                        Dim barraPresupuesto As Double
                        Dim gondolas As Double
                        Dim facTamano As Double
                        Dim facTraf As Double
                        Dim myDataRow() As DataRow
                        Dim myDataRow1() As DataRow
                        Dim myDataRow2() As DataRow
                        Dim myDataRow0() As DataRow


                        ' 1era queryif Gasoline fue modelado
                        If BraviVel.BD.QueryView("Select modeled from PRODS Where Ref_Prod=1;").Rows(0).Item(0) = 1 Then
                            'Facility

                            If P1_OFFR_ANS = 1 Then
                                ' This branch runs only when PRODS marks product 1 as modeled and
                                ' P1_OFFR_ANS = 1. The four results go to Fac_Scr, Merch_SCR,
                                ' Price_SCR and Traffic_SCR, in that order.
                                barraPresupuesto = limit_Var_Range(P1VS4_VAR_SCR_Result())
                                gondolas = limit_Var_Range(P1VS5_VAR_SCR_Result())
                                facTamano = limit_Var_Range(P1VS6_VAR_SCR_Result())
                                facTraf = limit_Var_Range(P1VS7_VAR_SCR_Result())


                                ' Select returns every VVSR row for this outlet and product, but
                                ' only the first is written. If no row matches, the index (0)
                                ' throws and the Catch below handles it.
                                myDataRow = ds1.Tables(0).Select("OUTL_ID=" & drVarScr("OUTL_ID") & " And Ref_Prod= 1")
                                ' Each stored score has a floor of 10: a result of 7 is stored as
                                ' 10, 10 stays 10, and 42 is stored as 42.
                                myDataRow(0)("Fac_Scr") = If(barraPresupuesto > 10, barraPresupuesto, 10)
                                myDataRow(0)("Merch_SCR") = If(gondolas > 10, gondolas, 10)
                                myDataRow(0)("Price_SCR") = If(facTamano > 10, facTamano, 10) ' Price_SCR is actually Facility Size
                                myDataRow(0)("Traffic_SCR") = If(facTraf > 10, facTraf, 10) ' Traffic_SCR is actually Facility Traffic

                            Else

                                ' If the product is modeled but the outlet does not offer it, all
                                ' four scores are set to 0. If the product is not modeled at all,
                                ' the VVSR row is left unchanged.
                                myDataRow = ds1.Tables(0).Select("OUTL_ID=" & drVarScr("OUTL_ID") & " And Ref_Prod= 1")
                                myDataRow(0)("Merch_SCR") = 0
                                myDataRow(0)("Price_SCR") = 0
                                myDataRow(0)("Fac_Scr") = 0
                                myDataRow(0)("Traffic_SCR") = 0

                            End If
                        End If


                        ' 2da queryif Diesel fue modelado
                        If BraviVel.BD.QueryView("Select modeled from PRODS Where Ref_Prod=2;").Rows(0).Item(0) = 1 Then
                            'Facility

                            If P2_OFFR_ANS = 1 Then
                                ' Diesel uses the same steps with Ref_Prod 2 and P2_OFFR_ANS. The
                                ' PRODS query is repeated for every outlet.
                                barraPresupuesto = limit_Var_Range(P2VS4_VAR_SCR_Result())
                                gondolas = limit_Var_Range(P2VS5_VAR_SCR_Result())
                                facTamano = limit_Var_Range(P2VS6_VAR_SCR_Result())
                                facTraf = limit_Var_Range(P2VS7_VAR_SCR_Result())


                                myDataRow1 = ds1.Tables(0).Select("OUTL_ID=" & drVarScr("OUTL_ID") & " And Ref_Prod= 2")
                                myDataRow1(0)("Fac_Scr") = If(barraPresupuesto > 10, barraPresupuesto, 10)
                                myDataRow1(0)("Merch_SCR") = If(gondolas > 10, gondolas, 10)
                                myDataRow1(0)("Price_SCR") = If(facTamano > 10, facTamano, 10) ' Price_SCR is actually Facility Size
                                myDataRow1(0)("Traffic_SCR") = If(facTraf > 10, facTraf, 10) ' Traffic_SCR is actually Facility Traffic

                            Else

                                myDataRow1 = ds1.Tables(0).Select("OUTL_ID=" & drVarScr("OUTL_ID") & " And Ref_Prod= 2")
                                myDataRow1(0)("Merch_SCR") = 0
                                myDataRow1(0)("Price_SCR") = 0
                                myDataRow1(0)("Fac_Scr") = 0
                                myDataRow1(0)("Traffic_SCR") = 0

                            End If
                        End If

                        ' 3era queryif Cstore fue modelado
                        If BraviVel.BD.QueryView("Select modeled from PRODS Where Ref_Prod=3;").Rows(0).Item(0) = 1 Then
                            'Facility

                            If P3_OFFR_ANS = 1 Then
                                ' C-store uses the same steps with Ref_Prod 3 and P3_OFFR_ANS.
                                barraPresupuesto = limit_Var_Range(P3VS4_VAR_SCR_Result())
                                gondolas = limit_Var_Range(P3VS5_VAR_SCR_Result())
                                facTamano = limit_Var_Range(P3VS6_VAR_SCR_Result())
                                facTraf = limit_Var_Range(P3VS7_VAR_SCR_Result())


                                myDataRow2 = ds1.Tables(0).Select("OUTL_ID=" & drVarScr("OUTL_ID") & " AND Ref_Prod= 3")
                                myDataRow2(0)("Fac_Scr") = If(barraPresupuesto > 10, barraPresupuesto, 10)
                                myDataRow2(0)("Merch_SCR") = If(gondolas > 10, gondolas, 10)
                                myDataRow2(0)("Price_SCR") = If(facTamano > 10, facTamano, 10) ' Price_SCR is actually Facility Size
                                myDataRow2(0)("Traffic_SCR") = If(facTraf > 10, facTraf, 10) ' Traffic_SCR is actually Facility Traffic
                            Else

                                myDataRow2 = ds1.Tables(0).Select("OUTL_ID=" & drVarScr("OUTL_ID") & " And Ref_Prod= 3")
                                myDataRow2(0)("Merch_SCR") = 0
                                myDataRow2(0)("Price_SCR") = 0
                                myDataRow2(0)("Fac_Scr") = 0
                                myDataRow2(0)("Traffic_SCR") = 0

                            End If
                        End If

                        ' 4ta queryif GNV fue modelado
                        If BraviVel.BD.QueryView("Select modeled from PRODS Where Ref_Prod=4;").Rows(0).Item(0) = 1 Then
                            'Facility

                            If P4_OFFR_ANS = 1 Then
                                ' GNV uses the same steps with Ref_Prod 4 and P4_OFFR_ANS.
                                barraPresupuesto = limit_Var_Range(P4VS4_VAR_SCR_Result())
                                gondolas = limit_Var_Range(P4VS5_VAR_SCR_Result())
                                facTamano = limit_Var_Range(P4VS6_VAR_SCR_Result())
                                facTraf = limit_Var_Range(P4VS7_VAR_SCR_Result())


                                myDataRow0 = ds1.Tables(0).Select("OUTL_ID=" & drVarScr("OUTL_ID") & " And Ref_Prod= 4")
                                myDataRow0(0)("Fac_Scr") = If(barraPresupuesto > 10, barraPresupuesto, 10)
                                myDataRow0(0)("Merch_SCR") = If(gondolas > 10, gondolas, 10)
                                myDataRow0(0)("Price_SCR") = If(facTamano > 10, facTamano, 10) ' Price_SCR is actually Facility Size
                                myDataRow0(0)("Traffic_SCR") = If(facTraf > 10, facTraf, 10) ' Traffic_SCR is actually Facility Traffic

                            Else

                                myDataRow0 = ds1.Tables(0).Select("OUTL_ID=" & drVarScr("OUTL_ID") & " And Ref_Prod= 4")
                                myDataRow0(0)("Merch_SCR") = 0
                                myDataRow0(0)("Price_SCR") = 0
                                myDataRow0(0)("Fac_Scr") = 0
                                myDataRow0(0)("Traffic_SCR") = 0

                            End If
                        End If

                    Catch ex As Exception
                        ' The message does not name the outlet or product, so errors from
                        ' different rows look the same.
                        MessageBox.Show(ex.ToString(), "Error in variable calculation.  Please check your data...")
                    End Try
                Next

            End If
        End If
        Try
            ' All the in-memory edits to VVSR are saved in this single call. If it returns
            ' anything other than True, the routine exits before the tables are disposed.
            If Not BraviVel.BD.BatchUpdate_VVSR(ds1.Tables(0)) = True Then
                MsgBox("error updating VVSR")
                Exit Sub
            End If
        Catch ex As Exception
            ' If the save throws, only the message is shown, and execution continues to dispose
            ' the tables.
            MsgBox(ex.Message)
        End Try


        ' Both tables are module fields and are reassigned by queryDataTable on the next call.
        dt.Dispose()
        dtMKT.Dispose()

    End Sub

End Module

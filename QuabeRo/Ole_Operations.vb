' Provides three helpers: bulk-copying a DataTable into an Excel sheet, a distance between two
' latitude/longitude points, and rebuilding two MySQL summary tables that break brand metrics down
' by type of operation. Create_ByTypeOP_Data creates TYPE_OP_DATA and N_OUTLETS_TYPE_OP if needed,
' empties them, then runs, for each modeled product, grouped SELECTs through BD and writes one
' INSERT per brand and metric. Each metric row spreads the value over four columns for operation
' types 1 to 4, plus a brand total. The Excel copy is independent of the database code and takes
' its target sheet as an argument.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports MySql.Data.MySqlClient
Imports BraviVel
Imports BraviVel.BD
Imports QuabeRo.Nulls


Module Ole_Operations
    ''' <summary>
    ''' Module-wide Excel objects that other code can share; the routines here do not touch them, as
    ''' the copy routine writes to the sheet it is given.
    ''' </summary>
    Public xlappl As Microsoft.Office.Interop.Excel.Application
    Public xlBook As Microsoft.Office.Interop.Excel.Workbook
    Public xlworksheet As Microsoft.Office.Interop.Excel.Worksheet
    Dim ds As DataSet = New DataSet
    Dim cmd As MySqlCommand = New MySqlCommand
    Dim Sql_Strg As String
    Public ASF(2) As Double
    Public Alphas(7) As Double

    'Copy DataTable directly to Excel Sheet
    Public Sub Copy_Datatable_TOExcel(ByVal dt As DataTable, ByVal obXlsheet As Object)
        'Create a two dimensional array to hold all DataTable data
        Dim ArrToCopy(dt.Rows.Count, dt.Columns.Count - 1) As Object
        'Get the array with column names
        For intIterMr As Integer = 0 To dt.Columns.Count - 1
            ' Row 0 of the array holds the column names, so data rows are stored one index lower
            ' down, at intIterRow + 1.
            ArrToCopy(0, intIterMr) = dt.Columns.Item(intIterMr).ColumnName
        Next
        'Get each data element and save it to the array
        For intIterCol As Integer = 0 To dt.Columns.Count - 1
            For intIterRow As Integer = 0 To dt.Rows.Count - 1
                ArrToCopy(intIterRow + 1, intIterCol) = dt.Rows.Item(intIterRow).ItemArray(intIterCol)
            Next
        Next
        'Calculate the cell range
        Dim strCellRange As String = String.Empty
        Dim strAlphabet As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Dim intBase As Integer = strAlphabet.Length
        'In case there are more than 26 cells
        If (dt.Columns.Count > intBase) Then
            strCellRange = strAlphabet.Substring((dt.Columns.Count - 1) \ intBase - 1, 1)
        End If
        strCellRange &= strAlphabet.Substring((dt.Columns.Count - 1) Mod intBase, 1)
        ' The range starts at row 2 and spans Rows.Count + 1 rows, the same height as the array,
        ' so with 10 data rows it is A2:x12 with the headers in row 2.
        Dim strRange As String = String.Format("A2:{0}{1}", strCellRange, dt.Rows.Count + 2)
        'Set the values for the cell range
        obXlsheet.Range(strRange).Value2 = ArrToCopy
        obXlsheet = Nothing
    End Sub

    'Radians
    Public Function Distance(fr_lon As Double, fr_lat As Double, to_lon As Double, to_lat As Double) As Double
        Dim result As Double = 0
        Dim b As Double = 0
        ' Pi / 180, used to turn the degree inputs into radians.
        Dim radian As Double = 0.01745329252
        'same coordinates
        If (fr_lon = to_lon AndAlso fr_lat = to_lat) Then
            Return 0
        End If
        fr_lat *= radian
        fr_lon *= radian
        to_lat *= radian
        to_lon *= radian
        ' Spherical law of cosines: b is the cosine of the central angle between the two points.
        b = Math.Sin(fr_lat) * Math.Sin(to_lat) + Math.Cos(fr_lat) * Math.Cos(to_lat) * Math.Cos(to_lon - fr_lon)
        ' Atan2 returns the central angle in [0, pi] for any sign of b, including b = 0.
        ' Example: b = -0.5 gives Atan2(0.866, -0.5), which is about 2.094.
        result = Math.Atan2(Math.Sqrt(1 - b * b), b)
        ' Scales the central angle by 3963; for example (0,0) to (90,0) gives b = 0, angle pi/2 ≈
        ' 1.5708, result ≈ 6225.07.
        result *= 3963
        ' Result is rounded to 5 decimals through DORVANEXRound.
        result = DORVANEXRound(result, 5)
        Return result
    End Function

    Public Sub Create_ByTypeOP_Data()
        Dim prod As Integer
        Dim supply_total, Market_Volume As Long
        Dim N_Outlets As Integer
        Dim row As DataRow
        Dim i_Sql As String
        Dim Type_OP As String = "Type_Of_Operation"
        Dim tbl_calc As DataTable
        Dim i, tactics As Integer
        Dim Insert_Q As String
        Dim Output_Titles(20) As String
        Dim Variables(20) As String

        'Create Outlet, Brand and VOLUME DATA Tables--------------------------------------------------------------------------------
        'Type_of_operation
        QueryInsert("CREATE TABLE IF NOT EXISTS TYPE_OP_DATA (BRAND Char(40), DATA Char(40),  PRODUCT Integer,  COCO DOUBLE DEFAULT '0', CODO DOUBLE DEFAULT '0', DODO DOUBLE DEFAULT '0', OTHER DOUBLE DEFAULT '0', `BRAND TOTAL` DOUBLE DEFAULT '0')")

        ' Columns `1` to `4` hold outlet counts for Type_Of_Operation codes 1 to 4.
        QueryInsert("CREATE TABLE IF NOT EXISTS N_OUTLETS_TYPE_OP (BRAND Char(40), DATA Char(40),  PRODUCT Integer,  `1` DOUBLE DEFAULT '0', `2` DOUBLE DEFAULT '0', `3` DOUBLE DEFAULT '0', `4` DOUBLE DEFAULT '0', `BRAND TOTAL` DOUBLE DEFAULT '0')")


        Output_Titles(0) = "Outlet Share"
        Output_Titles(1) = "Market Share"
        Output_Titles(2) = "Market Effectiveness"
        Output_Titles(3) = "Total Market Volume"
        Output_Titles(4) = "V1_vol"
        Output_Titles(5) = "V2_Vol"
        Output_Titles(6) = "Location Effectiveness"
        Output_Titles(7) = "Fac_SCR"
        Output_Titles(8) = "Brand Contribution"
        Output_Titles(9) = "merch_scr"
        Output_Titles(10) = "price_scr"
        Output_Titles(11) = "Operational Effectiveness"

        Cursor.Current = Cursors.WaitCursor
        ' CREATE TABLE IF NOT EXISTS keeps earlier rows, so both tables are emptied to stop a
        ' rerun from adding duplicate rows.
        QueryUpdate("DELETE FROM TYPE_OP_DATA;")
        QueryUpdate("DELETE FROM N_OUTLETS_TYPE_OP;")

        ' Upper bound of the product loop: products 1 through 4 are processed.
        i = 4

        'Variables and select queries sentence---------------------------------------------------------------------------------------

        'Exclusive variables
        Variables(3) = "VVSR_TAC.CALC_VOL"
        ' Entries 3 to 11 are SQL expressions spliced into the averaging query below, each
        ' labelled by the Output_Titles entry with the same index; 3 and 4 both average CALC_VOL
        ' under different labels.
        Variables(4) = "VVSR_TAC.CALC_VOL"
        Variables(5) = "VVSR_TAC.LOC_VOL"
        Variables(6) = "VVSR_TAC.CALC_VOL/VVSR_TAC.LOC_VOL"
        Variables(7) = "VVSR_TAC.Fac_SCR"
        ' Both volumes are converted to signed so the difference can be negative without MySQL
        ' rejecting an unsigned subtraction.
        Variables(8) = "(convert(VVSR_TAC.BRD_VOL , signed) - convert(VVSR_TAC.FL_VOL, signed))"
        Variables(9) = "VVSR_TAC.Merch_scr"
        Variables(10) = "VVSR_TAC.Price_scr"
        Variables(11) = "VVSR_TAC.CALC_VOL/VVSR_TAC.BRD_VOL"

        ' A product is processed only when PRODS.Modeled is 1 for it; Rows(0) expects PRODS to
        ' have a row for every product number.
        For prod = 1 To i

            'Common variables
            If BD.QueryView("Select Modeled FROM PRODS Where REF_PROD=" & prod & ";").Rows(0).Item(0) = 1 Then
                Variables(0) = "100*Count(VVSR.CALC_VOL)/((select count(CALC_VOL) from VVSR where CALC_VOL>0 and Ref_Prod= " & prod & "))"
                Variables(1) = "100*Sum(VVSR.CALC_VOL)/((select sum(CALC_VOL) from VVSR where CALC_VOL>1 and Ref_Prod= " & prod & "))"
                Variables(2) = "Avg(VVSR.CALC_VOL)/((select Avg(CALC_VOL) from VVSR where CALC_VOL>1 and Ref_Prod= " & prod & "))"
                Variables(0) = "If(CALC_VOL>0,1,0)"

                'Select values for N_Outlets row
                tbl_calc = New DataTable
                ' Since the WHERE keeps only CALC_VOL > 0, each inner IF yields 1, so a1 to a4
                ' count a brand's outlets per operation type and a5 counts all its outlets; a type
                ' with no outlets sums to NULL, which NZ turns into 0.
                i_Sql = "select  BR_NAME, Ref_Prod ,  Sum(a1) as '1', SUM(a2) as '2', SUM(a3) as '3', SUM(a4) as '4', Sum(a5) As `a5`" &
               "from (" &
                "SELECT VVSR_TAC.BR_NAME, VVSR_TAC.Ref_Prod, " &
                "if(CALC_VOL>0,1,0) AS `The Value`, " &
                "IF(OUTL.Type_Of_Operation IN (1),if(CALC_VOL>0,1,0),Null) AS 'a1', " &
                " IF(OUTL.TYPE_OF_OPERATION IN (2),if(CALC_VOL>0,1,0),Null) AS 'a2', " &
                " IF(OUTL.Type_Of_Operation IN (3),if(CALC_VOL>0,1,0),Null) AS 'a3', " &
                " IF(OUTL.TYPE_OF_OPERATION IN (4),if(CALC_VOL>0,1,0),Null) AS 'a4', " &
                " 1 AS 'a5' " &
                " FROM VVSR_TAC INNER JOIN OUTL ON VVSR_TAC.OUTL_ID = OUTL.OUTL_ID " &
                " Where(VVSR_TAC.CALC_VOL > 0 And VVSR_TAC.Ref_Prod = " & prod & " And VVSR_TAC.TACTIC_ID = 0) " &
                ") as tab2 " &
                " GROUP BY BR_NAME, Ref_Prod " &
                " ORDER BY BR_NAME, Ref_Prod;"
                tbl_calc = BD.queryDataTable(i_Sql)

                If tbl_calc.Rows.Count > 0 Then
                    For Each row In tbl_calc.Rows
                        Insert_Q = " INSERT INTO N_OUTLETS_TYPE_OP (Brand, Data, Product, `1`,`2`,`3`,`4`,`Brand Total`) VALUES ('" & MySqlHelper.EscapeString(row(0).ToString()) & "', '" & "Number of Outlets" & "', " & prod & " , " & NZ(row(2), 0) & ", " & NZ(row(3), 0) & ", " & NZ(row(4), 0) & ", " & NZ(row(5), 0) & ", " &
                                                        NZ(row("a5"), 0) & ") "
                        BD.QueryUpdate(Insert_Q)


                        ' Total outlets with volume for the product across all brands, the
                        ' denominator for Outlet Share; it is the same on every pass of this loop.
                        N_Outlets = BD.QueryView("Select Count(Calc_VOL) From VVSR_TAC Where CALC_VOL>0 And Ref_Prod=" & prod & " And TACTIC_ID=0").Rows(0).Item(0)
                        ' The column list puts CODO before COCO, so type 1 goes to CODO, 2 to
                        ' COCO, 3 to DODO and 4 to OTHER; for example 5 type-1 outlets out of 20
                        ' gives CODO = 25.
                        If N_Outlets > 0 Then
                            'Insert into TYPE_OP Data- Outlet Share

                            Insert_Q = " INSERT INTO TYPE_OP_DATA (Brand, Data, Product, CODO,COCO, DODO, OTHER, `Brand Total`) " & " VALUES ('" & MySqlHelper.EscapeString(row(0).ToString()) & "', '" & "Outlet Share" & "', " & prod & " , " & 100 * NZ(row(2), 0) / N_Outlets & ", " & 100 * NZ(row(3), 0) / N_Outlets & ", " & 100 * NZ(row(4), 0) / N_Outlets & ", " & 100 * NZ(row(5), 0) / N_Outlets & ", " &
                                                         (100 * NZ(row("a5") / N_Outlets, 0)) & ") ;"
                            BD.QueryUpdate(Insert_Q)
                        End If
                    Next
                End If

                ' Same grouping as the outlet count, but summing CALC_VOL, so the columns hold
                ' volume per operation type.
                i_Sql = "select  BR_NAME, Ref_Prod ,  Sum(a1) as '1', SUM(a2) as '2', SUM(a3) as '3', SUM(a4) as '4', Sum(a5) As 'Brand total'" &
          "from (" &
          "SELECT VVSR_TAC.BR_NAME, VVSR_TAC.Ref_Prod, " &
          "if(CALC_VOL>0,CALC_VOL,0) AS `The Value`, " &
          "IF(OUTL.Type_Of_Operation IN (1),if(CALC_VOL>0,CALC_VOL,0),Null) AS 'a1', " &
          " IF(OUTL.TYPE_OF_OPERATION IN (2),if(CALC_VOL>0,CALC_VOL,0),Null) AS 'a2', " &
          " IF(OUTL.Type_Of_Operation IN (3),if(CALC_VOL>0,CALC_VOL,0),Null) AS 'a3', " &
          " IF(OUTL.TYPE_OF_OPERATION IN (4),if(CALC_VOL>0,CALC_VOL,0),Null) AS 'a4', " &
          " CALC_VOL AS 'a5' " &
           " FROM VVSR_TAC INNER JOIN OUTL ON VVSR_TAC.OUTL_ID = OUTL.OUTL_ID " &
           " Where(VVSR_TAC.CALC_VOL > 0 And VVSR_TAC.Ref_Prod = " & prod & " And VVSR_TAC.TACTIC_ID = 0) " &
           ") as tab2 " &
           " GROUP BY BR_NAME, Ref_Prod " &
           " ORDER BY BR_NAME, Ref_Prod;"
                tbl_calc = BD.queryDataTable(i_Sql)
                ' NZ turns a NULL sum (no rows) into 0, and the supply_total guard then skips
                ' every insert rather than dividing by zero.
                supply_total = NZ(BD.QueryView("Select sum(Calc_VOL) From VVSR_TAC Where CALC_VOL>0 And Ref_Prod=" & prod & " And TACTIC_ID=0").Rows(0).Item(0), 0)

                For Each row In tbl_calc.Rows
                    If supply_total > 0 Then
                        ' Market Share is 100 * type volume / total product volume; for example
                        ' 300 in type 2 out of 1200 gives COCO = 25.
                        Insert_Q = " INSERT INTO TYPE_OP_DATA (Brand, Data, Product, CODO,COCO, DODO, OTHER, `Brand Total`) " & " VALUES ('" & MySqlHelper.EscapeString(row(0).ToString()) & "', '" & "Market Share" & "', " & prod & " , " & 100 * NZ(row("1"), 0) / supply_total & ", " & 100 * NZ(row("2"), 0) / supply_total & ", " & 100 * NZ(row("3"), 0) / supply_total & ", " & 100 * NZ(row("4"), 0) / supply_total & ", " &
                                                        (100 * NZ(row("Brand total") / supply_total, 0)) & ") ;"
                        BD.QueryUpdate(Insert_Q)
                    End If
                Next

                'Operational and Location effectiveness variables
                For tactics = 3 To 11
                    tbl_calc.Rows.Clear()
                    tbl_calc.Columns.Clear()
                    ' ROUND keeps two decimals, so ratio metrics such as 6 and 11 keep their
                    ' fractional part.
                    i_Sql = "Select  BR_NAME, Ref_Prod ,  Round(AVG(a1), 2) as '1', Round(AVG(a2), 2) as '2', Round(AVG(a3), 2) as '3', Round(AVG(a4), 2) as '4', Round(AVG(Brand_Total), 2) As 'Brand Total'" &
               " from (" &
               "  SELECT VVSR_TAC.BR_NAME, VVSR_TAC.Ref_Prod, " & Variables(tactics) & " AS `The Value`, " &
               "     IF(OUTL.Type_Of_Operation IN (1)," & Variables(tactics) & ",Null) AS 'a1', " &
               "     IF(OUTL.TYPE_OF_OPERATION IN (2)," & Variables(tactics) & ",Null) AS 'a2', " &
               "     IF(OUTL.Type_Of_Operation IN (3)," & Variables(tactics) & ",Null) AS 'a3', " &
               "     IF(OUTL.TYPE_OF_OPERATION IN (4)," & Variables(tactics) & ",Null) AS 'a4', " &
               "  " & Variables(tactics) & " AS 'Brand_Total' " &
               "    FROM VVSR_TAC INNER JOIN OUTL ON VVSR_TAC.OUTL_ID = OUTL.OUTL_ID " &
               "                 Where(VVSR_TAC.CALC_VOL > 0 And VVSR_TAC.Ref_Prod = " & prod & " And VVSR_TAC.TACTIC_ID = 0) " &
               ") as tab2 " &
               "  GROUP BY BR_NAME, Ref_Prod " &
               "  ORDER BY BR_NAME, Ref_Prod;"
                    ' Each column is the per-type average of the chosen expression; types without
                    ' outlets average to NULL and are stored as 0 through NZ.
                    tbl_calc = BD.queryDataTable(i_Sql)
                    If tbl_calc.Rows.Count > 0 Then
                        For Each row In tbl_calc.Rows
                            Insert_Q = " INSERT INTO TYPE_OP_DATA (Brand, Data, Product, CODO,COCO, DODO, OTHER, `Brand Total`) " & " VALUES ('" & MySqlHelper.EscapeString(row(0).ToString()) & "', '" & Output_Titles(tactics) & "', " & prod & " , " & NZ(row(2), 0) & ", " & NZ(row(3), 0) & ", " & NZ(row(4), 0) & ", " & NZ(row(5), 0) & ", " & NZ(row("Brand Total"), 0) & ") ;"
                            BD.QueryUpdate(Insert_Q)

                            ' The average volume from expression 3 is also turned into Market
                            ' Effectiveness, titled by hand as Output_Titles(3) already labels the
                            ' plain average.
                            If tactics = 3 Then
                                ' Market_Volume is a Long, so the market average is converted to a
                                ' whole number; a brand averaging 150 in type 1 against a market
                                ' average of 100 stores CODO = 1.5.
                                Market_Volume = BD.QueryView("Select Avg(Calc_VOL) From VVSR_TAC Where CALC_VOL>0 And Ref_Prod=" & prod & " And TACTIC_ID=0").Rows(0).Item(0)
                                Insert_Q = " INSERT INTO TYPE_OP_DATA (Brand, Data, Product, CODO,COCO, DODO, OTHER, `Brand Total`) " &
                                               " VALUES ('" & MySqlHelper.EscapeString(row(0).ToString()) & "', '" & "Market Effectiveness" & "', " & prod & " , " & Math.Round(NZ(row(2), 0) / Market_Volume, 2) & ", " & Math.Round(NZ(row(3), 0) / Market_Volume, 2) & ", " & Math.Round(NZ(row(4), 0) / Market_Volume, 2) & ", " & Math.Round(NZ(row(5), 0) / Market_Volume, 2) & ", " &
                                               Math.Round(NZ(row("Brand Total") / Market_Volume, 0), 2) & ") ;"
                                BD.QueryUpdate(Insert_Q)
                            End If
                        Next
                    End If

                Next

            End If
        Next

        ' Shown once, after all four products have been processed.
        MsgBox("All Tables have been populated successfully. Thanks for your patience")

        Cursor.Current = Cursors.Default
    End Sub


End Module

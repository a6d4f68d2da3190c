' Recomputes four per-product scores (facing, merchandising, price, traffic) for each outlet of a
' tactic and stores them, with survey volume and brand name, in VVSR_PROCESSING. Both entry points
' load the MKT row and the tactic's OUTL_TAC rows into module-level state (dtMKT, drMKT, dt,
' drVarScr), then call InitGlobalVars once per outlet before reading the P1 to P4 result globals.
' Calc_LA_Scores edits an in-memory copy of the tactic's VVSR_PROCESSING rows and saves them in
' one pass through BatchUpdate_VVSR_PROCESSING. Calc_LA_Scores_Original instead sends one UPDATE
' statement per product per outlet.
Imports BraviVel
Imports System.Windows.Forms
Partial Public Module LatinAmerica

    Public Sub Calc_LA_Scores(ByVal MyTacticID As Integer)
        Dim vsetMKT As String
        Dim ds As New DataSet
        ' The inner join keeps only VVSR_PROCESSING rows whose outlet belongs to this tactic in
        ' OUTL_TAC, so the later Select calls search just the rows that can be written back.
        ds = BraviVel.BD.queryDataSet("Select VVSR_PROCESSING.* From VVSR_PROCESSING inner join OUTL_TAC on (VVSR_PROCESSING.OUTL_ID=OUTL_TAC.OUTL_ID and OUTL_TAC.TACTIC_ID=" & MyTacticID & ") Where VVSR_PROCESSING.TACTIC_ID=" & MyTacticID & ";")
        Dim drows() As DataRow
        vsetMKT = "Select * From MKT;"
        dtMKT = BraviVel.BD.queryDataTable(vsetMKT)
        ' If MKT is empty, drMKT is left holding whatever value it had before this call.
        If dtMKT.Rows.Count > 0 Then
            drMKT = dtMKT.Rows(0)
        End If
        ' Outlets with Tac_Type 0, negative, or 3 are excluded and keep their stored scores.
        dt = BraviVel.BD.queryDataTable("Select * from OUTL_TAC Where (Tac_Type>0) and (Tac_Type<>3) And TACTIC_ID=" & MyTacticID & ";")
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                drVarScr = dt.Rows(i)
                ' InitGlobalVars works from the drVarScr set on the line above and fills the
                ' P?VS?_VAR_SCR_Result globals read below, so it must run after drVarScr is
                ' assigned and before any of those reads.
                InitGlobalVars()
                Try
                    ' The filter text becomes, for example, "OUTL_ID=57 And Ref_Prod=1". Only the
                    ' first match is edited, so a duplicate outlet/product row keeps its old
                    ' values.
                    drows = ds.Tables(0).Select("OUTL_ID=" & drVarScr.Item("OUTL_ID") & " And Ref_Prod=1")
                    If drows.Length > 0 Then
                        ' Each score is passed through limit_Var_Range before storing. Editing the
                        ' row marks it Modified, which is what makes the batch update send it.
                        drows(0).Item("Fac_Scr") = limit_Var_Range(P1VS4_VAR_SCR_Result)
                        drows(0).Item("Merch_SCR") = limit_Var_Range(P1VS5_VAR_SCR_Result)
                        drows(0).Item("Price_SCR") = limit_Var_Range(P1VS6_VAR_SCR_Result)
                        drows(0).Item("Traffic_SCR") = limit_Var_Range(P1VS7_VAR_SCR_Result)
                        drows(0).Item("Survey_Vol") = drVarScr.Item("P1_VOL")
                        drows(0).Item("Br_Name") = drVarScr.Item("P1_BR_NAME")
                    End If
                    ' Products 2 to 4 repeat the same steps with their own result globals and the
                    ' P2 to P4 volume and brand columns. A product with no matching row is skipped
                    ' silently.
                    drows = ds.Tables(0).Select("OUTL_ID=" & drVarScr.Item("OUTL_ID") & " And Ref_Prod= 2")
                    If drows.Length > 0 Then
                        drows(0).Item("Fac_Scr") = limit_Var_Range(P2VS4_VAR_SCR_Result)
                        drows(0).Item("Merch_SCR") = limit_Var_Range(P2VS5_VAR_SCR_Result)
                        drows(0).Item("Price_SCR") = limit_Var_Range(P2VS6_VAR_SCR_Result)
                        drows(0).Item("Traffic_SCR") = limit_Var_Range(P2VS7_VAR_SCR_Result)
                        drows(0).Item("Survey_Vol") = drVarScr.Item("P2_VOL")
                        drows(0).Item("Br_Name") = drVarScr.Item("P2_BR_NAME")
                    End If
                    drows = ds.Tables(0).Select("OUTL_ID=" & drVarScr.Item("OUTL_ID") & " And Ref_Prod= 3")
                    If drows.Length > 0 Then
                        drows(0).Item("Fac_Scr") = limit_Var_Range(P3VS4_VAR_SCR_Result)
                        drows(0).Item("Merch_SCR") = limit_Var_Range(P3VS5_VAR_SCR_Result)
                        drows(0).Item("Price_SCR") = limit_Var_Range(P3VS6_VAR_SCR_Result)
                        drows(0).Item("Traffic_SCR") = limit_Var_Range(P3VS7_VAR_SCR_Result)
                        drows(0).Item("Survey_Vol") = drVarScr.Item("P3_VOL")
                        drows(0).Item("Br_Name") = drVarScr.Item("P3_BR_NAME")
                    End If
                    drows = ds.Tables(0).Select("OUTL_ID=" & drVarScr.Item("OUTL_ID") & " And Ref_Prod= 4")
                    If drows.Length > 0 Then
                        drows(0).Item("Fac_Scr") = limit_Var_Range(P4VS4_VAR_SCR_Result)
                        drows(0).Item("Merch_SCR") = limit_Var_Range(P4VS5_VAR_SCR_Result)
                        drows(0).Item("Price_SCR") = limit_Var_Range(P4VS6_VAR_SCR_Result)
                        drows(0).Item("Traffic_SCR") = limit_Var_Range(P4VS7_VAR_SCR_Result)
                        drows(0).Item("Survey_Vol") = drVarScr.Item("P4_VOL")
                        drows(0).Item("Br_Name") = drVarScr.Item("P4_BR_NAME")
                    End If

                Catch Ex As Exception
                    ' An exception shows a message and moves on to the next outlet. Products
                    ' already written to the table for that outlet stay changed and are still
                    ' saved.
                    MessageBox.Show(Ex.ToString(), "Calculating Variable Scores :-(...")
                End Try
            Next
        End If
        Try
            ' A batch size of 1 makes the adapter send one UPDATE per modified row. A False result
            ' or an exception sets erroresCount to 1 so callers can detect the failure.
            If Not BatchUpdate_VVSR_PROCESSING(ds.Tables(0), 1) Then
                BraviVel.BD.erroresCount = 1
                MsgBox("ERROR: calculating variables")
            End If
        Catch ex As Exception
            BraviVel.BD.erroresCount = 1
            MsgBox(ex.Message)
        End Try
        dt.Dispose()
        dtMKT.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the modified rows of dataTable to VVSR_PROCESSING, keyed on outlet, product and
    ''' tactic, the way BD.BatchUpdate_VVSR writes VVSR. Returns False on any error instead of throwing.
    ''' </summary>
    Public Function BatchUpdate_VVSR_PROCESSING(dataTable As DataTable, batchSize As Integer) As Boolean
        Try
            ' The Using block disposes the connection even when Update throws. The exception is
            ' then caught below and turned into False.
            Using connection As New MySql.Data.MySqlClient.MySqlConnection(BD.getConnecionString)
                Dim dataAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter
                connection.Open()

                dataAdapter.UpdateCommand = New MySql.Data.MySqlClient.MySqlCommand("UPDATE VVSR_PROCESSING SET Fac_Scr=@Fac_Scr, Merch_SCR=@Merch_SCR, Price_SCR=@Price_SCR, Traffic_SCR=@Traffic_SCR, Survey_Vol=@Survey_Vol, Br_Name=@Br_Name " &
                            "WHERE OUTL_ID=@OUTL_ID and Ref_Prod=@Ref_Prod and TACTIC_ID=@TACTIC_ID;", connection)
                ' Each parameter names its source column, so the adapter fills it from the
                ' matching column of every row it sends. The three key parameters locate the row
                ' in the WHERE clause.
                dataAdapter.UpdateCommand.Parameters.Add("@OUTL_ID", MySql.Data.MySqlClient.MySqlDbType.Int32, 11, "OUTL_ID")
                dataAdapter.UpdateCommand.Parameters.Add("@Ref_Prod", MySql.Data.MySqlClient.MySqlDbType.Int32, 4, "Ref_Prod")
                dataAdapter.UpdateCommand.Parameters.Add("@TACTIC_ID", MySql.Data.MySqlClient.MySqlDbType.Int32, 11, "TACTIC_ID")
                dataAdapter.UpdateCommand.Parameters.Add("@Fac_Scr", MySql.Data.MySqlClient.MySqlDbType.Int32, 4, "Fac_Scr")
                dataAdapter.UpdateCommand.Parameters.Add("@Merch_SCR", MySql.Data.MySqlClient.MySqlDbType.Int32, 4, "Merch_SCR")
                dataAdapter.UpdateCommand.Parameters.Add("@Price_SCR", MySql.Data.MySqlClient.MySqlDbType.Int32, 4, "Price_SCR")
                dataAdapter.UpdateCommand.Parameters.Add("@Traffic_SCR", MySql.Data.MySqlClient.MySqlDbType.Int32, 4, "Traffic_SCR")
                dataAdapter.UpdateCommand.Parameters.Add("@Survey_Vol", MySql.Data.MySqlClient.MySqlDbType.Int32, 11, "Survey_Vol")
                dataAdapter.UpdateCommand.Parameters.Add("@Br_Name", MySql.Data.MySqlClient.MySqlDbType.VarChar, 150, "Br_Name")
                ' None stops the adapter from reading values back into the DataTable after each
                ' UPDATE.
                dataAdapter.UpdateCommand.UpdatedRowSource = UpdateRowSource.None
                dataAdapter.UpdateBatchSize = batchSize

                ' Update runs UpdateCommand only for rows in the Modified state. No Insert or
                ' Delete command is set, so an added or deleted row would raise an error and the
                ' function would return False.
                dataAdapter.Update(dataTable)
                connection.Close()
            End Using
            Return True
        Catch exp As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the same outlet selection and score sources as Calc_LA_Scores but writes each product
    ''' with its own UPDATE statement. The statement runs even when no VVSR_PROCESSING row matches,
    ''' and no row-existence check is made.
    ''' </summary>
    Public Sub Calc_LA_Scores_Original(ByVal MyTacticID As Integer)
        Dim real_final_var_score, real_final_MerchVarScore, real_final_price_var_score, real_final_traffic_var_score As Double
        Dim vsetMKT As String
        vsetMKT = "Select * From MKT;"
        dtMKT = BraviVel.BD.queryDataTable(vsetMKT)
        If dtMKT.Rows.Count > 0 Then
            drMKT = dtMKT.Rows(0)
        End If
        dt = BraviVel.BD.queryDataTable("Select * from OUTL_TAC Where (Tac_Type>0) and (Tac_Type<>3) And TACTIC_ID=" & MyTacticID & ";")
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                drVarScr = dt.Rows(i)
                InitGlobalVars()
                Try

                    ' These four locals are reused for each product in turn. Each must be set
                    ' again before its product's UPDATE is built.
                    real_final_var_score = limit_Var_Range(P1VS4_VAR_SCR_Result)
                    real_final_MerchVarScore = limit_Var_Range(P1VS5_VAR_SCR_Result)
                    real_final_price_var_score = limit_Var_Range(P1VS6_VAR_SCR_Result)
                    real_final_traffic_var_score = limit_Var_Range(P1VS7_VAR_SCR_Result)


                    ' The values are concatenated into the SQL text. Br_Name is wrapped in double
                    ' quotes and escaped by SqlText, and OUTL_ID comes straight from the OUTL_TAC
                    ' row.
                    BraviVel.BD.QueryUpdate("Update VVSR_PROCESSING set Fac_Scr =" & real_final_var_score & ", Merch_SCR=" & real_final_MerchVarScore & ", Price_SCR=" & real_final_price_var_score & ", Traffic_SCR=" & real_final_traffic_var_score & ", Survey_Vol=" & drVarScr.Item("P1_VOL") & ", Br_Name=""" & SqlText(drVarScr.Item("P1_BR_NAME")) & """" & " where ((OUTL_ID=" & drVarScr.Item("OUTL_ID") & ") And (Ref_Prod=1) AND (TACTIC_ID=" & MyTacticID & "));")
                    real_final_var_score = limit_Var_Range(P2VS4_VAR_SCR_Result)
                    real_final_MerchVarScore = limit_Var_Range(P2VS5_VAR_SCR_Result)
                    real_final_price_var_score = limit_Var_Range(P2VS6_VAR_SCR_Result)
                    real_final_traffic_var_score = limit_Var_Range(P2VS7_VAR_SCR_Result)
                    BraviVel.BD.QueryUpdate("Update VVSR_PROCESSING set Fac_Scr =" & real_final_var_score & ", Merch_SCR=" & real_final_MerchVarScore & ", Price_SCR=" & real_final_price_var_score & ", Traffic_SCR=" & real_final_traffic_var_score & ", Survey_Vol=" & drVarScr.Item("P2_VOL") & ", Br_Name=""" & SqlText(drVarScr.Item("P2_BR_NAME")) & """" & " where ((OUTL_ID=" & drVarScr.Item("OUTL_ID") & ") And (Ref_Prod=2) AND (TACTIC_ID=" & MyTacticID & "));")
                    real_final_var_score = limit_Var_Range(P3VS4_VAR_SCR_Result)
                    real_final_MerchVarScore = limit_Var_Range(P3VS5_VAR_SCR_Result)
                    real_final_price_var_score = limit_Var_Range(P3VS6_VAR_SCR_Result)
                    real_final_traffic_var_score = limit_Var_Range(P3VS7_VAR_SCR_Result)
                    BraviVel.BD.QueryUpdate("Update VVSR_PROCESSING set Fac_Scr =" & real_final_var_score & ", Merch_SCR=" & real_final_MerchVarScore & ", Price_SCR=" & real_final_price_var_score & ", Traffic_SCR=" & real_final_traffic_var_score & ", Survey_Vol=" & drVarScr.Item("P3_VOL") & ", Br_Name=""" & SqlText(drVarScr.Item("P3_BR_NAME")) & """" & " where ((OUTL_ID=" & drVarScr.Item("OUTL_ID") & ") And (Ref_Prod=3) AND (TACTIC_ID=" & MyTacticID & "));")
                    real_final_var_score = limit_Var_Range(P4VS4_VAR_SCR_Result)
                    real_final_MerchVarScore = limit_Var_Range(P4VS5_VAR_SCR_Result)
                    real_final_price_var_score = limit_Var_Range(P4VS6_VAR_SCR_Result)
                    real_final_traffic_var_score = limit_Var_Range(P4VS7_VAR_SCR_Result)
                    BraviVel.BD.QueryUpdate("Update VVSR_PROCESSING set Fac_Scr =" & real_final_var_score & ", Merch_SCR=" & real_final_MerchVarScore & ", Price_SCR=" & real_final_price_var_score & ", Traffic_SCR=" & real_final_traffic_var_score & ", Survey_Vol=" & drVarScr.Item("P4_VOL") & ", Br_Name=""" & SqlText(drVarScr.Item("P4_BR_NAME")) & """" & " where ((OUTL_ID=" & drVarScr.Item("OUTL_ID") & ") And (Ref_Prod=4) AND (TACTIC_ID=" & MyTacticID & "));")

                Catch Ex As Exception
                    ' An exception in any statement skips the remaining products for that outlet
                    ' only, and the loop continues with the next outlet.
                    MessageBox.Show(Ex.ToString(), "Calculando variables...")
                End Try
            Next
        End If
        ' dt and dtMKT are module-level, so they are disposed here after the loop. drMKT and
        ' drVarScr still refer to rows from them afterwards.
        dt.Dispose()
        dtMKT.Dispose()

    End Sub

    ''' <summary>
    ''' Escapes text for use inside a double-quoted SQL literal by doubling backslashes and double
    ''' quotes, for example a"b\c becomes a""b\\c. Nothing gives an empty string, and DBNull.Value
    ''' also gives an empty string through ToString.
    ''' </summary>
    Private Function SqlText(ByVal vValue As Object) As String
        If vValue Is Nothing Then Return ""
        Return vValue.ToString().Replace("\", "\\").Replace("""", """""")
    End Function

    ''' <summary>
    ''' Rounds half up by adding 0.5 and taking Int, which floors toward negative infinity. For vVal
    ''' 2.345 and vDecPlaces 2, the factor is 100, Int(234.5 + 0.5) is 235, and the result is 2.35.
    ''' Negative halves move up, so -2.5 with 0 places gives -2. The parameters are untyped, so the
    ''' arithmetic is late-bound.
    ''' </summary>
    Private Function DORVANEXRound(ByVal vVal, ByVal vDecPlaces) As Object
        If vDecPlaces = 0 Then
            DORVANEXRound = Int(vVal + 0.5)
        Else
            Dim cFactor
            cFactor = 10 ^ vDecPlaces
            DORVANEXRound = Int(vVal * cFactor + 0.5) / cFactor
        End If
    End Function

End Module

Imports BraviVel
Imports MySql.Data.MySqlClient

''' <summary>
''' Entry of a tactic run: loads the tactic's working rows, builds its distances, then runs the
''' scores, area and demand values and closure impact QuabeRo holds for the market model, and
''' stores the results in VVSR_TAC and TACTIC.
''' </summary>
Public Module Modelo
    Dim RunOK As Boolean

    ''' <summary>
    ''' Runs one tactic; True when every step finished without an error.
    ''' </summary>
    Public Function Run_INI_Convenience_ratings(mainForm As Form, pBar As ToolStripProgressBar, stBar As ToolStripStatusLabel, tactic_ID As Integer, runMany As Boolean, atcf As Integer, Language As String) As Boolean
        RunOK = False
        BD.erroresCount = 0
        Try
            stBar.Text = "Loading tactic..."
            ' The distances are built from VVSR_PROCESSING, so its rows come first.
            BD.QueryUpdate("DELETE FROM VVSR_PROCESSING;")
            TacticSql("INSERT INTO VVSR_PROCESSING (OUTL_ID, TACTIC_ID, Ref_Prod, BR_NAME, Type_Of_Operation, OUTL_NAME, LATY_NUM, LONX_NUM, Tac_Type, Survey_Vol, DMD_SCR, TRAFFIC_SCR, FAC_SCR, MERCH_SCR, PRICE_SCR, AREA_SCR, OPER_SCR, BA_SCR, BC_SCR, LOC_Vol, FL_VOL, BRD_VOL, Price_VOL, OPER_VOL, CALC_VOL, ACTIVE, yhat_a) " &
                      "SELECT OUTL_ID, TACTIC_ID, Ref_Prod, BR_NAME, Type_Of_Operation, OUTL_NAME, LATY_NUM, LONX_NUM, Tac_Type, Survey_Vol, DMD_SCR, TRAFFIC_SCR, FAC_SCR, MERCH_SCR, PRICE_SCR, AREA_SCR, OPER_SCR, BA_SCR, BC_SCR, LOC_Vol, FL_VOL, BRD_VOL, Price_VOL, OPER_VOL, CALC_VOL, ACTIVE, yhat_a " &
                      "FROM VVSR WHERE TACTIC_ID=0 AND OUTL_ID NOT IN (SELECT OUTL_ID FROM OUTL_TAC WHERE TACTIC_ID=@t)", tactic_ID)
            ' The tactic's outlets, one row per modeled product; model values come from the
            ' market row of the same outlet, when it has one.
            TacticSql("INSERT INTO VVSR_PROCESSING (OUTL_ID, TACTIC_ID, Ref_Prod, BR_NAME, Type_Of_Operation, OUTL_NAME, LATY_NUM, LONX_NUM, Tac_Type, Survey_Vol, DMD_SCR, TRAFFIC_SCR, FAC_SCR, MERCH_SCR, PRICE_SCR, AREA_SCR, OPER_SCR, BA_SCR, BC_SCR, LOC_Vol, FL_VOL, BRD_VOL, Price_VOL, OPER_VOL, CALC_VOL, ACTIVE, yhat_a) " &
                      "SELECT T.OUTL_ID, T.TACTIC_ID, P.REF_PROD, ELT(P.REF_PROD, T.P1_BR_NAME, T.P2_BR_NAME, T.P3_BR_NAME, T.P4_BR_NAME), T.TYPE_OF_OPERATION, T.OUTL_NAME, T.LATY_NUM, T.LONX_NUM, T.TAC_TYPE, ELT(P.REF_PROD, T.P1_VOL, T.P2_VOL, T.P3_VOL, T.P4_VOL), " &
                      "V.DMD_SCR, V.TRAFFIC_SCR, V.FAC_SCR, V.MERCH_SCR, V.PRICE_SCR, V.AREA_SCR, V.OPER_SCR, V.BA_SCR, V.BC_SCR, V.LOC_Vol, V.FL_VOL, V.BRD_VOL, V.Price_VOL, V.OPER_VOL, V.CALC_VOL, V.ACTIVE, V.yhat_a " &
                      "FROM OUTL_TAC T INNER JOIN PRODS P ON P.MODELED=1 LEFT JOIN VVSR V ON (V.OUTL_ID=T.OUTL_ID AND V.Ref_Prod=P.REF_PROD AND V.TACTIC_ID=0) WHERE T.TACTIC_ID=@t", tactic_ID)
            Funciones_Distancia.Create_CR_withoutProduct(mainForm, pBar, stBar, tactic_ID, runMany, atcf, Language)
        Catch ex As Exception
            Mark_Run(tactic_ID, ex.Message)
        End Try
        Return RunOK
    End Function

    ''' <summary>
    ''' Runs the tactic's steps in the order their data needs and marks the tactic as run, or its
    ''' RUN_ERROR on failure.
    ''' </summary>
    Public Sub Run_Simulation_2012(mainForm As Form, tactic_ID As Integer, pBar As ToolStripProgressBar, stBar As ToolStripStatusLabel, runMany As Boolean, Language As String)
        Try
            stBar.Text = "Variable scores..."
            If Utilitarios.Model = "LAGAS" Then
                LatinAmerica.Calc_LA_Scores(tactic_ID)
            ElseIf Utilitarios.Model = "JPCST" Then
                Japan.CalcHokkaidoScores(tactic_ID)
            ElseIf Utilitarios.Model = "HOCST" Then
                Honduras_Var.Honduras_VAR_Scores(tactic_ID)
            End If

            stBar.Text = "Area and demand scores..."
            For Each r As DataRow In TacticSql("SELECT OUTL_ID, Ref_Prod, LATY_NUM, LONX_NUM FROM VVSR_PROCESSING WHERE Tac_Type>0 AND Tac_Type<>3 AND TACTIC_ID=@t", tactic_ID).Rows
                TacticSql("UPDATE VVSR_PROCESSING SET AREA_SCR=@p0, DMD_SCR=@p1 WHERE OUTL_ID=@p2 AND Ref_Prod=@p3 AND TACTIC_ID=@t", tactic_ID,
                          Entorno.Entorno_SCR_2012(r("OUTL_ID"), r("Ref_Prod"), r("LATY_NUM"), r("LONX_NUM")),
                          Demand.Calcular_Demand_Tactica(r("OUTL_ID"), r("LATY_NUM"), r("LONX_NUM"), r("Ref_Prod")), r("OUTL_ID"), r("Ref_Prod"))
            Next

            stBar.Text = "Closed-System calculations..."
            If Utilitarios.Model = "LAGAS" Or Utilitarios.Model = "NAGAS" Then
                Cierre.Competitive_Impact_V5_Fuels(tactic_ID, pBar, stBar)
            Else
                Cierre.CI_V6_CST_8_2012(tactic_ID)
            End If

            stBar.Text = "Saving results..."
            TacticSql("DELETE FROM VVSR_TAC WHERE TACTIC_ID=@t", tactic_ID)
            TacticSql("INSERT INTO VVSR_TAC (TACTIC_ID, OUTL_ID, Ref_Prod, BR_NAME, Type_Of_Operation, OUTL_NAME, LATY_NUM, LONX_NUM, Tac_Type, Survey_Vol, DMD_SCR, TRAFFIC_SCR, FAC_SCR, MERCH_SCR, PRICE_SCR, AREA_SCR, OPER_SCR, BA_SCR, BC_SCR, LOC_Vol, FL_VOL, BRD_VOL, Price_VOL, OPER_VOL, CALC_VOL, ACTIVE, yhat_a, Cierre, CALC_AFT_CIERRE, Diff) " &
                      "SELECT @t, OUTL_ID, Ref_Prod, BR_NAME, Type_Of_Operation, OUTL_NAME, LATY_NUM, LONX_NUM, Tac_Type, Survey_Vol, DMD_SCR, TRAFFIC_SCR, FAC_SCR, MERCH_SCR, PRICE_SCR, AREA_SCR, OPER_SCR, BA_SCR, BC_SCR, LOC_Vol, FL_VOL, BRD_VOL, Price_VOL, OPER_VOL, CALC_VOL, ACTIVE, yhat_a, Cierre, CALC_AFT_CIERRE, Diff FROM VVSR_PROCESSING", tactic_ID)
            If BD.erroresCount <> 0 Then
                Mark_Run(tactic_ID, "ERROR: calculating variables")
            Else
                Mark_Run(tactic_ID, "")
            End If
        Catch ex As Exception
            Mark_Run(tactic_ID, ex.Message)
        End Try
    End Sub

    Private Sub Mark_Run(tactic_ID As Integer, runError As String)
        RunOK = (runError = "")
        TacticSql("UPDATE TACTIC SET RAN=@p0, RUN_ERROR=@p1 WHERE TACTIC_ID=@t", tactic_ID, If(RunOK, 1, 0), runError)
    End Sub

    ''' <summary>
    ''' Runs sql with @t as the tactic and @p0, @p1 ... as the values given; returns its rows.
    ''' </summary>
    Friend Function TacticSql(sql As String, tactic_ID As Integer, ParamArray values() As Object) As DataTable
        Dim tb As New DataTable
        Using c As New MySqlConnection(BD.getConnecionString)
            Using cmd As New MySqlCommand(sql, c)
                cmd.Parameters.AddWithValue("@t", tactic_ID)
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Dim da As New MySqlDataAdapter(cmd)
                da.Fill(tb)
            End Using
        End Using
        Return tb
    End Function
End Module

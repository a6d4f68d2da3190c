' Spreads each outlet's volume gap (Calc_Vol minus Survey_Vol) over its neighbouring outlets in
' VVSR_PROCESSING, using one CI_<OUTL_ID> column per outlet of a tactic. Every public routine
' follows the same order. It drops all CI_ columns and adds fresh ones for the outlets in
' OUTL_TAC. It then loops over the tactic's rows with TAC_TYPE>0, filling the scratch table
' COM_IMP with distance-weighted neighbours from CR, turning those weights into negative CI_
' shares and giving the source outlet's own row the positive remainder. Finally CALC_AFT_CIERRE
' becomes Survey_Vol plus every CI_ column, and Diff becomes its gap to Survey_Vol. The routines
' differ in decay formula, curve parameters, distance cutoff and share capping. COM_IMP is shared
' scratch state, so overlapping runs would overwrite each other's rows.
Imports BraviVel
Imports System.IO
Imports System.Windows.Forms

Module Cierre
    ''' <summary>
    ''' The For Each loops below declare their own dr, which shadows this module-level field inside
    ''' those loops.
    ''' </summary>
    Dim dr As DataRow
    Dim Current_Row As Integer
    ''' <summary>
    ''' Scratch SQL text shared by CI_V6_CST_8_2012, CI_V6_CST_4_2012_OLD and
    ''' Competitive_Impact_V5_CST; Competitive_Impact_V5_Fuels declares a local of the same name
    ''' instead.
    ''' </summary>
    Dim Sql_Cierre As String


#Region "Algoritmo final + Alcance + ref_prod en (1,2)"
    ''' <summary>
    ''' Capped variant: each neighbour's share is limited to MAX_Contrib, the own row absorbs only
    ''' the part of the gap that was actually placed, and neighbours of product 1 and product 2 are
    ''' weighted in one pool.
    ''' </summary>
    Public Sub CI_V6_CST_8_2012(ByVal MyTacID As Integer)
        ' Trabajamos en metros
        ' sur = 50 + (Curve nor=1 en pies,Nor=6 en MTs)
        Dim CI_X, MAX_Contrib, Mycom_Vol_Cierre As Double
        Dim Dr_OutlTac As DataTable
        Dim Dr_Prods As DataTable
        Dim dt_sel As DataTable
        Dim A, Tmp_Cu, C, D, E, G As Single
        Dim contrib As Double = 0
        CI_X = 0.0#
        MAX_Contrib = 0.0#

        ' Dropping before the CREATE ensures COM_IMP has the full column set (CI_MAX, MAX_Contrib,
        ' Not_Realized), even if an older, narrower COM_IMP was left by a routine that only uses
        ' CREATE IF NOT EXISTS.
        BD.QueryUpdate("Drop Table COM_IMP")
        BD.QueryUpdate("CREATE TABLE IF NOT EXISTS COM_IMP (OUTL_ID Double, CALC_VOL Double,Survey_VOL Double, Distance Double, Ref_Prod Double, CI_X Double, CI_MAX Double, MAX_Contrib Double, Not_Realized Double ) COLLATE='utf8_unicode_ci'")

        Dr_OutlTac = New DataTable
        Dr_Prods = New DataTable

        dt_sel = New DataTable
        dt_sel = BD.queryDataTable("Select * FROM VVSR_PROCESSING")

        ' Every CI_ column from a previous run is removed, so only outlets of the current tactic
        ' get a column and old shares cannot leak into CALC_AFT_CIERRE.
        For Each col As DataColumn In dt_sel.Columns
            If Mid(col.ColumnName, 1, 3) = "CI_" Then
                BD.QueryUpdate("ALTER TABLE VVSR_PROCESSING Drop COLUMN " & col.ColumnName & ";")
            End If
        Next
        dt_sel.Columns.Clear()
        dt_sel.Dispose()

        BD.QueryUpdate("Update VVSR_PROCESSING set Cierre=0")

        ' One CI_<OUTL_ID> column per outlet of the tactic, defaulting to 0; the loop below writes
        ' into the column named after the outlet whose gap is being spread.
        Dr_OutlTac = BD.queryDataTable("Select * FROM OUTL_TAC WHERE TACTIC_ID=" & MyTacID & "  Order by OUTL_ID;")
        For Each dr As DataRow In Dr_OutlTac.Rows
            BD.QueryUpdate("ALTER TABLE VVSR_PROCESSING Add COLUMN CI_" & dr("OUTL_ID") & " Double DEFAULT '0';")
        Next

        Dr_Prods.Rows.Clear()
        ' These rows drive the loop: one pass per outlet/product row of the tactic with
        ' TAC_TYPE>0.
        Dr_Prods = BD.queryDataTable("SELECT * From VVSR_PROCESSING Where TAC_TYPE>0 AND TACTIC_ID=" & MyTacID & ";")

        For Each dr As DataRow In Dr_Prods.Rows
            Dim Not_Realized As Single = 0
            ' COM_IMP holds only the current outlet's neighbours, so it is emptied at the start of
            ' every pass.
            BD.QueryUpdate("Delete from COM_IMP;")

            Mycom_Vol_Cierre = 5.0#  'Optimo 7 Mcf/d/m , Max 30 Mcf/d/m
            Dim CmdS = "Select CI_CURVE From OUTL_TAC Where OUTL_ID=" & dr("OUTL_ID").ToString & " And TACTIC_ID=" & MyTacID.ToString & ";"
            Dim Mycurve_ID As Integer
            ' Rows(0) requires an OUTL_TAC row for this outlet and tactic; a NULL curve falls back
            ' to 1.
            Mycurve_ID = Nulls.NZ(BD.QueryView(CmdS).Rows(0).Item(0), 1)
            If Mycom_Vol_Cierre < 0 Or IsDBNull(Mycom_Vol_Cierre) Then Mycom_Vol_Cierre = 0
            ' A curve ID outside these cases keeps the parameters and contrib of the previous pass
            ' (or zeros on the first). contrib is the distance cutoff for CR.
            Select Case Mycurve_ID
                Case 0, 1
                    A = 2.5 : Tmp_Cu = 0.00001 : C = 1.2 : D = 0.45 : E = 2.0 : G = 2.5
                    contrib = 4.0#
                Case 5  ''pastaza
                    A = 0.3 : Tmp_Cu = 0.00001 : C = 4.0 : D = 0.6 : E = 0.5 : G = 0.1
                    contrib = 0.5#
                Case 6  ''pastaza
                    A = 4 : Tmp_Cu = 0.00001 : C = 2.0 : D = 1.0 : E = 0.4 : G = 0.5
                    contrib = 20.0#
                Case 7  ''pastaza cap
                    A = 0.7 : Tmp_Cu = 0.00001 : C = 2.0 : D = 0.95 : E = 0.6 : G = 2.0
                    contrib = 1.1#
            End Select

            'Curva + Alcance superior a 12 mts ponia el precorte cero.
            Dim newprod As String = ""
            ' For the JPCST model the text makes the later WHERE read (Ref_prod=1 or
            ' VVSR_PROCESSING.Ref_Prod=2), so both product rows of the outlet get their own-row
            ' value. Otherwise only the row's own Ref_Prod does.
            If Utilitarios.Model = "JPCST" Then
                newprod = "1 or VVSR_PROCESSING.Ref_Prod=2"
            Else
                newprod = dr("Ref_Prod")
            End If
            ' Applied only in the product-2 half below. Because SUM_CI_X pools both halves, a
            ' product-2 neighbour with the same CALC_VOL and distance as a product-1 neighbour
            ' gets 0.08 of its weight.
            Dim MaxCIDistance As Double = 0.08
            ' CI_X is CALC_VOL times exp(-distance^E/A), scaled by constants of the curve. Only
            ' neighbours with FR_OUTL_ID equal to this outlet, another OUTL_ID, Tac_Type<>3 and
            ' distance below contrib are kept. OVR_CR overrides CONV_RATE when present. For curve
            ' 1 at distance 2 the decay is e^(-4/2.5)≈0.20; at distance 0 it is 1. The shared
            ' constants cancel when shares are divided by SUM_CI_X, apart from the rounding to 4
            ' places. UNION without ALL also merges identical rows, such as CR rows for tactic 0
            ' and this tactic that give the same distance. MAX_Contrib is 40% of Survey_VOL (or of
            ' CALC_VOL when Survey_VOL is 0) for product 1, and 0.4% for product 2.
            Sql_Cierre = "INSERT INTO COM_IMP ( OUTL_ID, CALC_VOL, Survey_Vol, Distance, Ref_Prod, CI_X, MAX_Contrib) " & _
             "  SELECT VVSR_PROCESSING.OUTL_ID, VVSR_PROCESSING.CALC_VOL, VVSR_PROCESSING.Survey_VOL, if(CR.OVR_CR is null,CR.CONV_RATE,CR.OVR_CR) AS Distance, VVSR_PROCESSING.Ref_Prod, " & _
             "  Round(0.1*VVSR_PROCESSING.CALC_VOL*" & C & "/" & "POW(" & Tmp_Cu & "*3.14159," & D & ")*POW(2.71828,(-(POW(if(CR.OVR_CR is null,CR.CONV_RATE,CR.OVR_CR)," & E & "))/" & A & "))/" & G & "*0.003,4) AS CI_X, " & _
             "If(VVSR_PROCESSING.Survey_VOL=0,Round(VVSR_PROCESSING.Calc_VOL*0.4,4),Round(VVSR_PROCESSING.Survey_VOL*0.4,4)) as MAX_Contrib" & _
             " FROM VVSR_PROCESSING INNER JOIN CR ON VVSR_PROCESSING.OUTL_ID = CR.TO_OUTL_ID  " & _
             " WHERE ((VVSR_PROCESSING.OUTL_ID<>" & dr("OUTL_ID") & ")  " & _
             " AND (VVSR_PROCESSING.Ref_Prod=1)   " & _
             " AND (VVSR_PROCESSING.Tac_Type<>3))  " & _
             " AND (CR.TACTIC_ID=0 OR CR.TACTIC_ID= " & MyTacID & " ) " & _
             " And if(CR.OVR_CR is null,CR.CONV_RATE,CR.OVR_CR)<" & contrib & " and CR.FR_OUTL_ID=" & dr("OUTL_ID") & _
             " UNION " & _
             " SELECT VVSR_PROCESSING.OUTL_ID, VVSR_PROCESSING.CALC_VOL, VVSR_PROCESSING.Survey_VOL, if(CR.OVR_CR is null,CR.CONV_RATE,CR.OVR_CR) AS Distance, VVSR_PROCESSING.Ref_Prod,  " & _
             " Round(0.1*" & MaxCIDistance & "*VVSR_PROCESSING.CALC_VOL*" & C & "/" & "POW(" & Tmp_Cu & "*3.14159," & D & ")*POW(2.71828,(-(POW(if(CR.OVR_CR is null,CR.CONV_RATE,CR.OVR_CR)," & E & "))/" & A & "))/" & G & "*0.003,4) AS CI_X, " & _
             "If(VVSR_PROCESSING.Survey_VOL=0,Round(VVSR_PROCESSING.Calc_VOL*0.004,4),Round(VVSR_PROCESSING.Survey_VOL*0.004,4)) as MAX_Contrib" & _
             " FROM VVSR_PROCESSING INNER JOIN CR ON VVSR_PROCESSING.OUTL_ID = CR.TO_OUTL_ID  " & _
             " WHERE ((VVSR_PROCESSING.OUTL_ID<>" & dr("OUTL_ID") & ")  " & _
             " AND (VVSR_PROCESSING.Ref_Prod=2)  " & _
             " AND (VVSR_PROCESSING.Tac_Type<>3))  " & _
             " AND (CR.TACTIC_ID=0 OR CR.TACTIC_ID= " & MyTacID & " ) " & _
             " And if(CR.OVR_CR is null,CR.CONV_RATE,CR.OVR_CR)<" & contrib & " and CR.FR_OUTL_ID=" & dr("OUTL_ID")
            BD.QueryInsert(Sql_Cierre)

            ' The gap to spread, taken from the driving row; NULL volumes count as 0.
            Dim COM_VOL As Double = (Nulls.NZ(dr("Calc_Vol"), 0)) - (Nulls.NZ(dr("Survey_Vol"), 0))
            Dim SUM_CI_X As Single = Nulls.NZ(BD.QueryView("SELECT Sum(COM_IMP.CI_X) AS SUM_CI_X FROM COM_IMP").Rows(0).Item(0), 0)
            ' With no weighted neighbours nothing is spread. Not_Realized stays 0 and the own row
            ' receives the whole gap.
            If SUM_CI_X = 0 Then
                GoTo SaltoAqui
            End If

            ' Str always writes a period as decimal separator and puts a leading space on positive
            ' numbers, so this reads as CI_X*- 40/ 4 in SQL.
            BD.QueryUpdate("UPDATE COM_IMP Set CI_MAX=COM_IMP.CI_X*-" & Str(COM_VOL) & "/" & Str(SUM_CI_X) & ";")

            ' Example with gap 40 and two neighbours with CI_X 3 and 1 (sum 4): the raw shares are
            ' 30 and 10. If the first has MAX_Contrib 20, its CI_ becomes -20 and Not_Realized
            ' gets 10. If the second has MAX_Contrib 40, it gets -10 and 0. Rows are matched on
            ' both OUTL_ID and Ref_Prod.
            Sql_Cierre = "UPDATE COM_IMP INNER JOIN VVSR_PROCESSING ON (COM_IMP.OUTL_ID = VVSR_PROCESSING.OUTL_ID) AND (COM_IMP.Ref_Prod = VVSR_PROCESSING.Ref_Prod) " & _
            " SET VVSR_PROCESSING.CI_" & dr("OUTL_ID") & " =If((COM_IMP.CI_X*" & Str(COM_VOL) & "/" & Str(SUM_CI_X) & ")<Max_Contrib,Round(-COM_IMP.CI_X*" & Str(COM_VOL) & "/" & Str(SUM_CI_X) & ",4),-Max_Contrib)" & _
            " , Not_Realized = If((COM_IMP.CI_X*" & Str(COM_VOL) & "/" & Str(SUM_CI_X) & ")<Max_Contrib,0,round((COM_IMP.CI_X*" & Str(COM_VOL) & "/" & Str(SUM_CI_X) & ")-COM_IMP.Max_Contrib,4));"
            BD.QueryUpdate(Sql_Cierre)
            ' The total amount that capping kept away from the neighbours (10 in the example),
            ' which is taken back from the own row.
            Not_Realized = BD.QueryView(" Select Sum(Not_Realized) from COM_IMP;").Rows(0).Item(0)

SaltoAqui:
            ' The own row gets its gap minus Not_Realized: 40-10=30 in the example. This matches
            ' the -20 and -10 given to the neighbours, so each outlet's CI_ column sums to zero.
            BD.QueryUpdate("Update VVSR_PROCESSING set CI_" & dr("OUTL_ID") & " =Calc_Vol - Survey_Vol" & "-" & Not_Realized & " Where (Ref_prod=" & newprod & ") And (Tac_Type > 0) And (VVSR_PROCESSING.OUTL_ID=" & dr("OUTL_ID") & ");")

            ' Turns any NULL left in this outlet's column into 0, so the sums into CALC_AFT_CIERRE
            ' below treat it as 0.
            BD.QueryUpdate("Update VVSR_PROCESSING set CI_" & dr("OUTL_ID") & "=0 where isnull(CI_" & dr("OUTL_ID") & ");")

            dt_sel.Columns.Clear()
            dt_sel.Dispose()

            dt_sel.Columns.Clear()
            dt_sel.Dispose()

        Next

        ' The sum is rebuilt from Survey_Vol by adding each CI_ column in turn. The backticks
        ' quote the generated column names.
        BD.QueryUpdate("Update VVSR_PROCESSING set CALC_AFT_CIERRE=Survey_Vol;")
        dt_sel = BD.QueryView("Select *  FROM VVSR_PROCESSING;")
        For Each col As DataColumn In dt_sel.Columns
            If Mid(col.ColumnName, 1, 3) = "CI_" Then
                BD.QueryUpdate("Update VVSR_PROCESSING set CALC_AFT_CIERRE=CALC_AFT_CIERRE+ `" & col.ColumnName & "`;")
            End If
        Next

        ' Diff is the net redistribution each row received, i.e. the sum of its CI_ columns.
        BD.QueryUpdate("Update VVSR_PROCESSING set Diff=CALC_AFT_CIERRE-Survey_Vol ;")

        Dr_OutlTac.Dispose()
        dt_sel.Dispose()
        Dr_Prods.Dispose()

    End Sub
#End Region

#Region "Algoritmo + Alcance"
    ''' <summary>
    ''' Uncapped variant. Curves 0 to 4 are used, the distance cutoff is fixed at 12, and each
    ''' neighbour takes -CI_X*gap/sum of CI_X, so neighbour shares total exactly minus the gap. The
    ''' own row then receives the full gap.
    ''' </summary>
    Public Sub CI_V6_CST_4_2012_OLD(ByVal MyTacID As Integer)
        ' Trabajamos en metros
        ' sur = 50 + (Curve nor=1 en pies,Nor=6 en MTs)
        Dim CI_X, Mycom_Vol_Cierre As Double
        Dim Dr_OutlTac As DataTable
        Dim Dr_Prods As DataTable
        Dim dt_sel As DataTable
        Dim A, Tmp_Cu, C, D, E, G As Single

        CI_X = 0.0#

        ' Only created when missing; the INSERT below names its columns, so a wider COM_IMP left
        ' by CI_V6_CST_8_2012 still works.
        BD.QueryUpdate("CREATE TABLE IF NOT EXISTS COM_IMP (OUTL_ID Double, CALC_VOL Double, Distance Double, Ref_Prod Double, CI_X Double ) COLLATE='utf8_unicode_ci'")
        Dr_OutlTac = New DataTable
        Dr_Prods = New DataTable

        dt_sel = New DataTable
        dt_sel = BD.queryDataTable("Select *  FROM VVSR_PROCESSING;")

        For Each col As DataColumn In dt_sel.Columns
            If Mid(col.ColumnName, 1, 3) = "CI_" Then
                BD.QueryUpdate("ALTER TABLE VVSR_PROCESSING Drop COLUMN " & col.ColumnName & ";")
            End If
        Next
        dt_sel.Columns.Clear()
        dt_sel.Dispose()

        BD.QueryUpdate("Update VVSR_PROCESSING set Cierre=0")

        Dr_OutlTac = BD.queryDataTable("Select * FROM OUTL_TAC WHERE TACTIC_ID=" & MyTacID & "  Order by OUTL_ID;")
        For Each dr As DataRow In Dr_OutlTac.Rows
            BD.QueryUpdate("ALTER TABLE VVSR_PROCESSING Add COLUMN CI_" & dr("OUTL_ID") & " Double DEFAULT '0';")
        Next

        Dr_Prods.Rows.Clear()
        Dr_Prods = BD.queryDataTable("SELECT * From VVSR_PROCESSING Where TAC_TYPE>0 AND TACTIC_ID=" & MyTacID & ";")

        For Each dr As DataRow In Dr_Prods.Rows
            BD.QueryUpdate("Delete from COM_IMP;")

            Mycom_Vol_Cierre = 5.0#  'Optimo 7 Mcf/d/m , Max 30 Mcf/d/m
            Dim CmdS = "Select CI_CURVE From OUTL_TAC Where OUTL_ID=" & dr("OUTL_ID").ToString & " And TACTIC_ID=" & MyTacID.ToString & ";"
            Dim Mycurve_ID As Integer
            Mycurve_ID = Nulls.NZ(BD.QueryView(CmdS).Rows(0).Item(0), 1)
            If Mycom_Vol_Cierre < 0 Or IsDBNull(Mycom_Vol_Cierre) Then Mycom_Vol_Cierre = 0
            ' Unlisted curve IDs keep the previous pass's parameters, as in CI_V6_CST_8_2012.
            Select Case Mycurve_ID
                Case 0, 1
                    A = 2.5 : Tmp_Cu = 0.00001 : C = 1.2 : D = 0.45 : E = 2.0 : G = 2.5
                Case 2
                    A = 7.0 : Tmp_Cu = 0.00001 : C = 0.8 : D = 0.45 : E = 0.9 : G = 2.5
                Case 3
                    A = 3.25 : Tmp_Cu = 0.00001 : C = 0.45 : D = 0.5 : E = 1.1 : G = 2.0
                Case 4
                    A = 1.0 : Tmp_Cu = 0.00001 : C = 1.4 : D = 0.46 : E = 3.9 : G = 2.5
            End Select
            ' newprod only filters neighbours here; the own-row update below always uses the row's
            ' Ref_Prod.
            Dim newprod As String = ""
            If Utilitarios.Model = "JPCST" Then
                newprod = "1 or VVSR_PROCESSING.Ref_Prod=2"
            Else
                newprod = dr("Ref_Prod")
            End If
            ' Unlike the capped variant, POW here raises the whole product C/POW(...)*2.71828 to
            ' -(distance^E/A), so the curve constants do not cancel out of the shares.
            Sql_Cierre = "INSERT INTO COM_IMP ( OUTL_ID, CALC_VOL, Distance, Ref_Prod, CI_X) " & _
             "  SELECT VVSR_PROCESSING.OUTL_ID, VVSR_PROCESSING.CALC_VOL, if(CR.OVR_CR is null,CR.CONV_RATE,CR.OVR_CR) AS Distance, VVSR_PROCESSING.Ref_Prod, " & _
             "  Round(0.1*VVSR_PROCESSING.CALC_VOL*POW(" & C & "/" & "POW(" & Tmp_Cu & "*3.14159," & D & ")*2.71828,(-(POW(if(CR.OVR_CR is null,CR.CONV_RATE,CR.OVR_CR)," & E & ")/" & A & ")))/" & G & "*0.003,4) AS CI_X " & _
             " FROM VVSR_PROCESSING INNER JOIN CR ON VVSR_PROCESSING.OUTL_ID = CR.TO_OUTL_ID  " & _
             " WHERE ((VVSR_PROCESSING.OUTL_ID<>" & dr("OUTL_ID") & ")  " & _
             " 					AND (VVSR_PROCESSING.Ref_Prod=" & newprod & ")  " & _
             " 								AND (VVSR_PROCESSING.Tac_Type<>3))  " & _
             " 									AND (CR.TACTIC_ID=0 OR CR.TACTIC_ID= " & MyTacID & " ) " & _
             " 										And if(CR.OVR_CR is null,CR.CONV_RATE,CR.OVR_CR)<12 " & _
             " 											and CR.FR_OUTL_ID=" & dr("OUTL_ID") & ";"

            BD.QueryUpdate(Sql_Cierre)

            Dim COM_VOL As Double = (Nulls.NZ(dr("Calc_Vol"), 0)) - (Nulls.NZ(dr("Survey_Vol"), 0))
            ' Calc_Avg returns the sum of CI_X in COM_IMP, or 0 when the sum is not positive.
            Dim My_AVG As Double = Calc_Avg()
            ' Example: gap 40 with CI_X 3 and 1 gives -30 and -10. A zero My_AVG makes this a
            ' division by zero in SQL, and the NULL check below turns any NULL result into 0.
            BD.QueryUpdate("UPDATE COM_IMP INNER JOIN VVSR_PROCESSING ON (COM_IMP.OUTL_ID = VVSR_PROCESSING.OUTL_ID) AND (COM_IMP.Ref_Prod = VVSR_PROCESSING.Ref_Prod)  SET VVSR_PROCESSING.CI_" & dr("OUTL_ID") & " =-COM_IMP.CI_X*(" & COM_VOL.ToString & ")/" & My_AVG.ToString & ";")
            ' Setting the own row to the full gap balances the neighbour shares, which total minus
            ' the gap.
            BD.QueryUpdate("Update VVSR_PROCESSING set CI_" & dr("OUTL_ID") & " =Calc_Vol - Survey_Vol" & " Where (Ref_prod=" & dr("Ref_Prod") & ") And (Tac_Type > 0) And (VVSR_PROCESSING.OUTL_ID=" & dr("OUTL_ID") & ");")

            BD.QueryUpdate("Update VVSR_PROCESSING set CI_" & dr("OUTL_ID") & "=0 where CI_" & dr("OUTL_ID") & " IS NULL;")

            dt_sel.Columns.Clear()
            dt_sel.Dispose()

        Next

        BD.QueryUpdate("Update VVSR_PROCESSING set CALC_AFT_CIERRE=Survey_Vol;")
        dt_sel = BD.queryDataTable("Select * FROM VVSR_PROCESSING;")
        For Each col As DataColumn In dt_sel.Columns
            If Mid(col.ColumnName, 1, 3) = "CI_" Then
                BD.QueryUpdate("Update VVSR_PROCESSING set CALC_AFT_CIERRE=CALC_AFT_CIERRE+ `" & col.ColumnName & "`;")
            End If
        Next

        BD.QueryUpdate("Update VVSR_PROCESSING set Diff=CALC_AFT_CIERRE-Survey_Vol ;")

        Dr_OutlTac.Dispose()
        dt_sel.Dispose()
        Dr_Prods.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' Per-product variant with a status label and progress bar. Neighbours, sums and CI_MAX are
    ''' limited to the driving row's Ref_Prod, and share capping works as in CI_V6_CST_8_2012. Only
    ''' products with Closed_Prod=1 keep the redistributed totals. Any exception ends the run with a
    ''' message box.
    ''' </summary>
    Public Sub Competitive_Impact_V5_Fuels(ByVal MyTacID As Integer, MyProgessBar As ToolStripProgressBar, mystatusStrip As ToolStripStatusLabel)
        ' Trabajamos en metros
        ' sur = 50 + (Curve nor=1 en pies,Nor=6 en MTs)

        Dim CI_X As Double
        Dim Dr_OutlTac As DataTable
        Dim Dr_Prods As DataTable
        Dim dt_sel As DataTable
        Dim A, Tmp_Cu, C, D, E, G As Single
        Dim Myquery As String
        Dim Sql_Cierre As String
        Dim contrib As Double = 0
        CI_X = 0.0#
        ' Distance cutoff used unless Version1 is 8 or more and a curve case below overrides it.
        ' An overridden value then carries over to later passes.
        contrib = 12

        mystatusStrip.Text = " Closed-System calculations..."
        MyProgessBar.Visible = True
        MyProgessBar.Enabled = True
        MyProgessBar.Value = 0
        ' Lets the label and bar repaint before the long run of database calls.
        Application.DoEvents()

        ' Dropped and recreated so COM_IMP has the capping columns, as in CI_V6_CST_8_2012.
        BD.QueryUpdate("Drop Table COM_IMP")
        BD.QueryUpdate("CREATE TABLE IF NOT EXISTS COM_IMP (OUTL_ID Double, CALC_VOL Double,Survey_VOL Double, Distance Double, Ref_Prod Double, CI_X Double, CI_MAX Double, MAX_Contrib Double, Not_Realized Double ) COLLATE='utf8_unicode_ci'")

        Dr_OutlTac = New DataTable
        Dr_Prods = New DataTable
        dt_sel = New DataTable

        Try
            ' Only the column list of this result is used. VVSR_PROCESSING.* yields every
            ' VVSR_PROCESSING column, so all CI_ columns are dropped whatever the filter returns.
            Myquery = "Select VVSR_PROCESSING.* FROM VVSR_PROCESSING inner join PRODS on (VVSR_PROCESSING.Ref_Prod=PRODS.Ref_Prod) where Modeled=1 and Closed_Prod=1"
            dt_sel = BD.QueryView(Myquery)

            For Each col As DataColumn In dt_sel.Columns
                If Mid(col.ColumnName, 1, 3) = "CI_" Then
                    BD.QueryUpdate("ALTER TABLE VVSR_PROCESSING Drop COLUMN " & col.ColumnName & ";")
                End If
            Next
            dt_sel.Columns.Clear()
            dt_sel.Dispose()

            BD.QueryUpdate("Update VVSR_PROCESSING set Cierre=0")


            Dr_OutlTac = BD.QueryView("Select *  FROM OUTL_TAC WHERE TACTIC_ID=" & MyTacID & "  Order by OUTL_ID;")
            For Each dr As DataRow In Dr_OutlTac.Rows
                ' NOT NULL with default 0 means every row starts each CI_ column at 0 rather than
                ' NULL.
                BD.QueryUpdate("ALTER TABLE VVSR_PROCESSING  Add COLUMN CI_" & dr("OUTL_ID") & " Double NOT NULL DEFAULT '0';")
            Next
            Dr_OutlTac.Rows.Clear()
            Dr_OutlTac.Dispose()

            Dr_Prods.Rows.Clear()
            Dr_Prods = BD.QueryView("SELECT * From VVSR_PROCESSING Where TAC_TYPE>0 AND TACTIC_ID=" & MyTacID & ";")
            ' The bar's range is one step per driving row, and each pass adds one step.
            MyProgessBar.Maximum = Dr_Prods.Rows.Count
            MyProgessBar.Minimum = 0
            MyProgessBar.Value = 0

            For Each dr As DataRow In Dr_Prods.Rows
                Dim Not_Realized As Single = 0
                MyProgessBar.Value += 1
                Application.DoEvents()

                BD.QueryDelete("Delete from COM_IMP;")

                Dim Mycurve_ID As Integer
                ' From Version1 5 on, each product reads its own curve column
                ' P<Ref_Prod>_CI_CURVE; a NULL curve falls back to 0 here, not 1.
                If Utilitarios.Version1 >= 5 Then
                    Mycurve_ID = Nulls.NZ(BD.QueryView("Select P" & dr("Ref_Prod") & "_CI_CURVE From OUTL_TAC Where OUTL_ID=" & dr("OUTL_ID").ToString & " And TACTIC_ID=" & MyTacID.ToString & ";").Rows(0).Item(0), 0)
                Else
                    Mycurve_ID = Nulls.NZ(BD.QueryView("Select CI_CURVE From OUTL_TAC Where OUTL_ID=" & dr("OUTL_ID").ToString & " And TACTIC_ID=" & MyTacID.ToString & ";").Rows(0).Item(0), 0)
                End If

                ' Cutoffs by curve when Version1 is 8 or more: 4, 15, 6 and 1. Below that the
                ' cutoff stays 12.
                Select Case Mycurve_ID
                    Case 0, 1
                        A = 2.5 : Tmp_Cu = 0.00001 : C = 1.2 : D = 0.45 : E = 2.0 : G = 2.5
                        If Utilitarios.Version1 >= 8 Then contrib = 4.0#
                    Case 2
                        A = 8 : Tmp_Cu = 0.00001 : C = 0.8 : D = 0.45 : E = 0.9 : G = 2.5
                        If Utilitarios.Version1 >= 8 Then contrib = 15.0#
                    Case 3
                        A = 2.5 : Tmp_Cu = 0.00001 : C = 0.45 : D = 0.5 : E = 1.1 : G = 2.0
                        If Utilitarios.Version1 >= 8 Then contrib = 6.0#
                    Case 4
                        A = 1.0 : Tmp_Cu = 0.00001 : C = 1.4 : D = 0.46 : E = 3.9 : G = 2.5
                        If Utilitarios.Version1 >= 8 Then contrib = 1.0#
                End Select

                ' Same decay and MAX_Contrib as the capped variant, but only neighbours with the
                ' driving row's Ref_Prod are inserted.
                Sql_Cierre = "INSERT INTO COM_IMP ( OUTL_ID, CALC_VOL, Survey_Vol, Distance, Ref_Prod, CI_X, MAX_Contrib) " & _
                 "  SELECT VVSR_PROCESSING.OUTL_ID, VVSR_PROCESSING.CALC_VOL, VVSR_PROCESSING.Survey_VOL, if(CR.OVR_CR is null,CR.CONV_RATE,CR.OVR_CR) AS Distance, VVSR_PROCESSING.Ref_Prod, " & _
                 "  Round(0.1*VVSR_PROCESSING.CALC_VOL*" & C & "/" & "POW(" & Tmp_Cu & "*3.14159," & D & ")*POW(2.71828,(-(POW(if(CR.OVR_CR is null,CR.CONV_RATE,CR.OVR_CR)," & E & "))/" & A & "))/" & G & "*0.003,4) AS CI_X, " & _
                 "If(VVSR_PROCESSING.Survey_VOL=0,Round(VVSR_PROCESSING.Calc_VOL*0.4,4),Round(VVSR_PROCESSING.Survey_VOL*0.4,4)) as MAX_Contrib" & _
                 " FROM VVSR_PROCESSING INNER JOIN CR ON VVSR_PROCESSING.OUTL_ID = CR.TO_OUTL_ID  " & _
                 " WHERE ((VVSR_PROCESSING.OUTL_ID<>" & dr("OUTL_ID") & ")  " & _
                 " 					AND (VVSR_PROCESSING.Ref_Prod=" & dr("Ref_Prod") & ")  " & _
                 " 								AND (VVSR_PROCESSING.Tac_Type<>3))  " & _
                 " 									AND (CR.TACTIC_ID=0 OR CR.TACTIC_ID= " & MyTacID & " ) " & _
                 " 										And if(CR.OVR_CR is null,CR.CONV_RATE,CR.OVR_CR)< " & contrib & _
                 " 											and CR.FR_OUTL_ID=" & dr("OUTL_ID") & ";"
                BD.QueryInsert(Sql_Cierre)

                Dim COM_VOL As Double = (Nulls.NZ(dr("Calc_Vol"), 0)) - (Nulls.NZ(dr("Survey_Vol"), 0))
                ' Filtered by Ref_Prod, which here only matches what the INSERT already limited.
                Dim SUM_CI_X As Single = Nulls.NZ(BD.QueryView("SELECT Sum(COM_IMP.CI_X) AS SUM_CI_X FROM COM_IMP Where Ref_prod=" & dr("Ref_Prod")).Rows(0).Item(0), 0)
                If SUM_CI_X = 0 Then
                    GoTo SaltoAqui
                End If
                BD.QueryUpdate("UPDATE COM_IMP Set CI_MAX=COM_IMP.CI_X*-" & Str(COM_VOL) & "/" & Str(SUM_CI_X) & " Where Ref_prod=" & dr("Ref_Prod") & ";")

                ' Same capping as in CI_V6_CST_8_2012: shares at or above MAX_Contrib are set to
                ' -MAX_Contrib, and the excess goes to Not_Realized.
                Sql_Cierre = "UPDATE COM_IMP INNER JOIN VVSR_PROCESSING ON (COM_IMP.OUTL_ID = VVSR_PROCESSING.OUTL_ID) AND (COM_IMP.Ref_Prod = VVSR_PROCESSING.Ref_Prod) " & _
                " SET VVSR_PROCESSING.CI_" & dr("OUTL_ID") & " =If((COM_IMP.CI_X*" & Str(COM_VOL) & "/" & Str(SUM_CI_X) & ")<Max_Contrib,Round(-COM_IMP.CI_X*" & Str(COM_VOL) & "/" & Str(SUM_CI_X) & ",4),-Max_Contrib)" & _
                " , Not_Realized = If((COM_IMP.CI_X*" & Str(COM_VOL) & "/" & Str(SUM_CI_X) & ")<Max_Contrib,0,round((COM_IMP.CI_X*" & Str(COM_VOL) & "/" & Str(SUM_CI_X) & ")-COM_IMP.Max_Contrib,4));"
                BD.QueryUpdate(Sql_Cierre)
                Not_Realized = BD.QueryView(" Select Sum(Not_Realized) from COM_IMP;").Rows(0).Item(0)

SaltoAqui:
                ' The own row gets its gap minus the uncapped excess, so this outlet's column nets
                ' to zero.
                BD.QueryUpdate("Update VVSR_PROCESSING set CI_" & dr("OUTL_ID") & " =Calc_Vol - Survey_Vol" & "-" & Not_Realized & " Where (Ref_prod=" & dr("Ref_Prod") & ") And (Tac_Type > 0) And (VVSR_PROCESSING.OUTL_ID=" & dr("OUTL_ID") & ");")

                BD.QueryUpdate("Update VVSR_PROCESSING set CI_" & dr("OUTL_ID") & "=0 where isnull(CI_" & dr("OUTL_ID") & ");")

                dt_sel.Columns.Clear()
                dt_sel.Dispose()

            Next
            ' Every CI_ column is added for all rows. The two updates below then decide which
            ' products keep the result.
            BD.QueryUpdate("Update VVSR_PROCESSING set CALC_AFT_CIERRE=Survey_Vol;")
            dt_sel = BD.QueryView("Select VVSR_PROCESSING.*  FROM VVSR_PROCESSING inner Join PRODS on (VVSR_PROCESSING.Ref_Prod=PRODS.Ref_Prod) Where Modeled=1 and Closed_Prod=1;")
            For Each col As DataColumn In dt_sel.Columns
                If Mid(col.ColumnName, 1, 3) = "CI_" Then
                    BD.QueryUpdate("Update VVSR_PROCESSING set CALC_AFT_CIERRE=CALC_AFT_CIERRE+ `" & col.ColumnName & "`;")
                End If
            Next


            ' Modeled products that are not closed ignore the redistribution and keep their
            ' rounded Calc_Vol.
            BD.QueryUpdate("Update VVSR_PROCESSING, PRODS set CALC_AFT_CIERRE=Round(CALC_Vol) Where VVSR_PROCESSING.Ref_Prod=PRODS.Ref_Prod and Modeled=1 and Closed_Prod=0;")
            BD.QueryUpdate("Update VVSR_PROCESSING, PRODS set CALC_AFT_CIERRE=Round(CALC_AFT_CIERRE) Where VVSR_PROCESSING.Ref_Prod=PRODS.Ref_Prod and Modeled=1 and Closed_Prod=1;")

            ' For product 4, a negative post-closure volume is replaced by 10.
            dt_sel = BD.QueryView("Select *  FROM VVSR_PROCESSING Where ref_Prod=4;")
            For Each dr As DataRow In dt_sel.Rows
                If Nulls.NZ(dr("CALC_AFT_CIERRE"), 0) < 0 AndAlso dr("Ref_Prod") = 4 Then
                    BD.QueryUpdate("Update VVSR_PROCESSING set CALC_AFT_CIERRE=10 Where OUTL_ID=" & dr("OUTL_ID") & " and ref_Prod=4;")
                End If
            Next

            ' Diff is rounded to whole units, matching the rounded CALC_AFT_CIERRE.
            BD.QueryUpdate("Update VVSR_PROCESSING set Diff=Round(CALC_AFT_CIERRE-Survey_Vol,0) ;")
        Catch ex As Exception
            ' The error is only shown; the steps done before the failure (dropped or added
            ' columns, partial CI_ values) stay in the database.
            MsgBox(ex.Message & " / " & ex.Source)
        End Try
        ' Runs on both the normal and the error path, so the bar is always hidden again.
        MyProgessBar.Visible = False
        Dr_OutlTac.Dispose()
        dt_sel.Dispose()
        Dr_Prods.Dispose()
    End Sub

    ''' <summary>
    ''' Same uncapped algorithm as CI_V6_CST_4_2012_OLD, except that neighbours are always filtered
    ''' by the driving row's own Ref_Prod.
    ''' </summary>
    Public Sub Competitive_Impact_V5_CST(ByVal MyTacID As Integer)
        ' Trabajamos en metros
        ' sur = 50 + (Curve nor=1 en pies,Nor=6 en MTs)
        Dim CI_X, Mycom_Vol_Cierre As Double
        Dim Dr_OutlTac As DataTable
        Dim Dr_Prods As DataTable
        Dim dt_sel As DataTable
        Dim A, Tmp_Cu, C, D, E, G As Single

        CI_X = 0.0#

        BD.QueryUpdate("CREATE TABLE IF NOT EXISTS COM_IMP (OUTL_ID Double, CALC_VOL Double, Distance Double, Ref_Prod Double, CI_X Double ) COLLATE='utf8_unicode_ci'")
        Dr_OutlTac = New DataTable
        Dr_Prods = New DataTable

        dt_sel = New DataTable
        dt_sel = BD.queryDataTable("Select *  FROM VVSR_PROCESSING;")

        For Each col As DataColumn In dt_sel.Columns
            If Mid(col.ColumnName, 1, 3) = "CI_" Then
                BD.QueryUpdate("ALTER TABLE VVSR_PROCESSING Drop COLUMN " & col.ColumnName & ";")
            End If
        Next
        dt_sel.Columns.Clear()
        dt_sel.Dispose()

        BD.QueryUpdate("Update VVSR_PROCESSING set Cierre=0")

        Dr_OutlTac = BD.queryDataTable("Select * FROM OUTL_TAC WHERE TACTIC_ID=" & MyTacID & "  Order by OUTL_ID;")
        For Each dr As DataRow In Dr_OutlTac.Rows
            BD.QueryUpdate("ALTER TABLE VVSR_PROCESSING Add COLUMN CI_" & dr("OUTL_ID") & " Double DEFAULT '0';")
        Next

        Dr_Prods.Rows.Clear()
        Dr_Prods = BD.queryDataTable("SELECT * From VVSR_PROCESSING Where TAC_TYPE>0 AND TACTIC_ID=" & MyTacID & ";")

        For Each dr As DataRow In Dr_Prods.Rows
            BD.QueryUpdate("Delete from COM_IMP;")

            Mycom_Vol_Cierre = 5.0#  'Optimo 7 Mcf/d/m , Max 30 Mcf/d/m
            Dim CmdS = "Select CI_CURVE From OUTL_TAC Where OUTL_ID=" & dr("OUTL_ID").ToString & " And TACTIC_ID=" & MyTacID.ToString & ";"
            Dim Mycurve_ID As Integer
            Mycurve_ID = Nulls.NZ(BD.QueryView(CmdS).Rows(0).Item(0), 1)
            If Mycom_Vol_Cierre < 0 Or IsDBNull(Mycom_Vol_Cierre) Then Mycom_Vol_Cierre = 0
            Select Case Mycurve_ID
                Case 0, 1
                    A = 2.5 : Tmp_Cu = 0.00001 : C = 1.2 : D = 0.45 : E = 2.0 : G = 2.5
                Case 2
                    A = 7.0 : Tmp_Cu = 0.00001 : C = 0.8 : D = 0.45 : E = 0.9 : G = 2.5
                Case 3
                    A = 3.25 : Tmp_Cu = 0.00001 : C = 0.45 : D = 0.5 : E = 1.1 : G = 2.0
                Case 4
                    A = 1.0 : Tmp_Cu = 0.00001 : C = 1.4 : D = 0.46 : E = 3.9 : G = 2.5
            End Select

            Sql_Cierre = "INSERT INTO COM_IMP ( OUTL_ID, CALC_VOL, Distance, Ref_Prod, CI_X) " & _
             "  SELECT VVSR_PROCESSING.OUTL_ID, VVSR_PROCESSING.CALC_VOL, if(CR.OVR_CR is null,CR.CONV_RATE,CR.OVR_CR) AS Distance, VVSR_PROCESSING.Ref_Prod, " & _
             "  Round(0.1*VVSR_PROCESSING.CALC_VOL*POW(" & C & "/" & "POW(" & Tmp_Cu & "*3.14159," & D & ")*2.71828,(-(POW(if(CR.OVR_CR is null,CR.CONV_RATE,CR.OVR_CR)," & E & ")/" & A & ")))/" & G & "*0.003,4) AS CI_X " & _
             " FROM VVSR_PROCESSING INNER JOIN CR ON VVSR_PROCESSING.OUTL_ID = CR.TO_OUTL_ID  " & _
             " WHERE ((VVSR_PROCESSING.OUTL_ID<>" & dr("OUTL_ID") & ")  " & _
             " 					AND (VVSR_PROCESSING.Ref_Prod=" & dr("Ref_Prod") & ")  " & _
             " 								AND (VVSR_PROCESSING.Tac_Type<>3))  " & _
             " 									AND (CR.TACTIC_ID=0 OR CR.TACTIC_ID= " & MyTacID & " ) " & _
             " 										And if(CR.OVR_CR is null,CR.CONV_RATE,CR.OVR_CR)<12 " & _
             " 											and CR.FR_OUTL_ID=" & dr("OUTL_ID") & ";"

            BD.QueryUpdate(Sql_Cierre)

            Dim COM_VOL As Double = (Nulls.NZ(dr("Calc_Vol"), 0)) - (Nulls.NZ(dr("Survey_Vol"), 0))
            ' The denominator is the sum of CI_X, so the neighbour shares below total minus the
            ' gap.
            Dim My_AVG As Double = Calc_Avg()
            BD.QueryUpdate("UPDATE COM_IMP INNER JOIN VVSR_PROCESSING ON (COM_IMP.OUTL_ID = VVSR_PROCESSING.OUTL_ID) AND (COM_IMP.Ref_Prod = VVSR_PROCESSING.Ref_Prod)  SET VVSR_PROCESSING.CI_" & dr("OUTL_ID") & " =-COM_IMP.CI_X*(" & COM_VOL.ToString & ")/" & My_AVG.ToString & ";")
            BD.QueryUpdate("Update VVSR_PROCESSING set CI_" & dr("OUTL_ID") & " =Calc_Vol - Survey_Vol" & " Where (Ref_prod=" & dr("Ref_Prod") & ") And (Tac_Type > 0) And (VVSR_PROCESSING.OUTL_ID=" & dr("OUTL_ID") & ");")

            BD.QueryUpdate("Update VVSR_PROCESSING set CI_" & dr("OUTL_ID") & "=0 where CI_" & dr("OUTL_ID") & " IS NULL;")

            dt_sel.Columns.Clear()
            dt_sel.Dispose()

        Next

        BD.QueryUpdate("Update VVSR_PROCESSING set CALC_AFT_CIERRE=Survey_Vol;")
        dt_sel = BD.queryDataTable("Select * FROM VVSR_PROCESSING;")
        For Each col As DataColumn In dt_sel.Columns
            If Mid(col.ColumnName, 1, 3) = "CI_" Then
                BD.QueryUpdate("Update VVSR_PROCESSING set CALC_AFT_CIERRE=CALC_AFT_CIERRE+ `" & col.ColumnName & "`;")
            End If
        Next

        BD.QueryUpdate("Update VVSR_PROCESSING set Diff=CALC_AFT_CIERRE-Survey_Vol ;")

        Dr_OutlTac.Dispose()
        dt_sel.Dispose()
        Dr_Prods.Dispose()
    End Sub

    ''' <summary>
    ''' Despite its name, returns the sum of CI_X over COM_IMP, not an average, and returns 0 when
    ''' that sum is NULL, zero or negative.
    ''' </summary>
    Private Function Calc_Avg() As Double
        Dim Dr_Tmp As DataRow
        Dim Cim_Tmp_Val As Double = 0.0#
        Dim dt_tmp = New DataTable
        dt_tmp = BD.queryDataTable("SELECT Sum(COM_IMP.CI_X) AS SUM_CI_X FROM COM_IMP;")
        ' The aggregate query yields one row, so the loop runs once and copies the sum.
        If Nulls.NZ(dt_tmp.Rows(0).Item(0), 0) > 0 Then
            For ciclo = 0 To (dt_tmp.Rows.Count - 1)
                Dr_Tmp = dt_tmp.Rows(ciclo)
                Cim_Tmp_Val = Dr_Tmp("SUM_CI_X")
            Next
        End If
        dt_tmp.Columns.Clear()
        dt_tmp.Rows.Clear()
        dt_tmp.Dispose()
        Return Cim_Tmp_Val
    End Function

    ''' <summary>
    ''' Writes the current COM_IMP contents, ordered by OUTL_ID, to a CSV named after eds_number in
    ''' a fixed folder, one line per neighbour, and shows a wait cursor meanwhile.
    ''' </summary>
    Private Sub Create_TXT_File(ByVal eds_number As Long)
        Dim Dr As DataRow
        Dim dt_eds_s As New DataTable
        Dim sql As String
        Dim aStream As FileStream
        Dim wStream As StreamWriter

        sql = "SELECT *  from COM_IMP order by OUTL_ID;"
        dt_eds_s = BD.queryDataTable(sql)

        Cursor.Current = Cursors.WaitCursor

        ' FileMode.Create truncates an existing file, so an empty COM_IMP leaves an empty file
        ' with no header.
        aStream = New FileStream("C:\DORVANEX\" & eds_number & ".csv", FileMode.Create, FileAccess.Write)
        wStream = New StreamWriter(aStream, System.Text.Encoding.ASCII)

        If dt_eds_s.Rows.Count > 0 Then
            ' The header columns map in order to eds_number, OUTL_ID, CALC_VOL, Distance, Ref_Prod
            ' and CI_X.
            wStream.WriteLine("EDS_SO, EDS, Vol, Distancia, Ref_Prod, Cierre")
            For ciclo = 0 To (dt_eds_s.Rows.Count - 1)
                Dr = dt_eds_s.Rows(ciclo)
                wStream.WriteLine(eds_number & "," & Dr("OUTL_ID") & "," & Dr("CALC_VOL") & ",  " & Dr("Distance") & ", " & Dr("Ref_Prod") & ", " & Dr("CI_X"))
            Next

        End If

        ' Closing the StreamWriter also closes the FileStream under it and flushes the buffered
        ' lines.
        wStream.Close()

        Cursor.Current = Cursors.Default
    End Sub

End Module

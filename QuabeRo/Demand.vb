' Turns point demand into demand scores for outlets. Calculate_Demand_Scores first runs a pre-step
' chosen by the global Model value. It then rescales the demand columns of table D so that each
' one adds up to the total outlet volume in OUTL. Next, for every VVSR row, it sums the demand of
' nearby D points, each reduced by distance, and saves the result in DMD_SCR with one batch write.
' Calcular_Demand_Tactica works out the same decayed sum for a single location and product and
' only returns it. The rescaling must run before the scoring, because the scoring re-reads D.
Imports System.Windows.Forms
Imports BraviVel.BD
Imports QuabeRo.Nulls

Public Module Demand
    '-------------------------------------------------------
    '       calculate the demand scores for all outlets
    '-------------------------------------------------------
    Public Sub Calculate_Demand_Scores(ByVal toolStrip As System.Windows.Forms.ToolStripProgressBar, ByVal ToolStripLabel1 As System.Windows.Forms.ToolStripLabel)
        Dim tabla As DataTable
        Dim dms As Double         'demand scores
        Dim tacdms As Double
        Dim DS As DataSet
        Dim DR2 As DataSet
        Dim DST As Double
        Dim d As Integer
        Dim N, I, J As Integer  '
        Dim R As Double     'distance
        Dim V As Double
        Dim Demand() As String
        Dim A_Demand() As String
        '-------------------------------------------------------
        Dim conserTrad_A As Boolean
        Dim DistFact As Double
        Dim DistFact_A As Double
        Dim SumRatioArea As Double
        Dim SumRatioTacDms As Double
        Dim ProdKK As Integer
        '-------------------------------------------------------
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        '     classification for conservative and traditional laguna or seven eleven
        ProdKK = 1
        conserTrad_A = False
        ' Runs the model-specific demand step before the shared rescaling and scoring below;
        ' models not listed here skip it.
        If Model = "JPCST" Then
            CalcHokkaidoDemand()
        ElseIf Model = "HOCST" Or Model = "LAGAS" Then
            Calc_LA_DMD(toolStrip)
        ElseIf Model = "NAGAS" Then
            Calc_NA_DMD()
        End If

        '--------------------------------------------------------------------


        Dim R_TAC_DMS As DataSet
        Dim VOLS_SUM As Double
        Dim demnds_sum As Double

        Dim OPTGEO_DS As DataSet
        tabla = New DataTable
        DS = New DataSet
        OPTGEO_DS = New DataSet
        '***********************************************
        'Fix vol_cst_demand
        '***********************************************
        OPTGEO_DS = queryDataSet("Select * From OUTL;")
        DS = queryDataSet("Select DMD_ID,POPULATION_CNT,EMP_CNT,CST_Demand,LATY_NUM,LONX_NUM from D;")
        Dim Sum_Vol, Sum_Demand As Double
        Dim Y As Integer
        Dim ProdsArr() As String
        Dim sqlsum As String
        '------------------------------------------------------------
        Dim CST_DMD As Double
        ' ProdsArr turns a product reference (Ref_Prod 1 to 4) into the D column that supplies its
        ' demand; slot 0 is not used, and an empty slot means the model has no column for that
        ' product.
        ProdsArr = {"", "", "", "", ""}
        If Model = "JPCST" Or Model = "HOCST" Then
            ProdsArr = {"", "CST_DEMAND", "CST_DEMAND", "", ""}
        ElseIf Model = "NAGAS" Then
            ProdsArr = {"", "GAS_DEMAND", "CST_DEMAND", "", ""}
        ElseIf Model = "CLSUPER" Then
            ProdsArr = {"", "SUPER_DEMAND", "", "", ""}
        Else
            ProdsArr = {"", "GAS_DEMAND", "DSL_DEMAND", "CST_DEMAND", "GNC_DEMAND"}
        End If

        Try
            '----------------------------------------------------------
            If Model = "JPCST" Or Model = "HOCST" Then
                ' Scales the demand column by total positive volume over total demand; for
                ' example, a volume of 5000 and a demand of 2000 give a factor of 2.5, so the
                ' column then sums to 5000.
                Sum_Vol = OPTGEO_DS.Tables(0).Compute("Sum(P1_VOL)", "P1_VOL>0")
                Sum_Demand = DS.Tables(0).Compute("Sum(CST_DEMAND)", "")
                sqlsum = "Update D Set CST_DEMAND=CST_DEMAND*" & (Sum_Vol / Sum_Demand) & ";"
                QueryUpdate(sqlsum)
            ElseIf Model = "LAGAS" Then
                For I = 1 To 2
                    ' Rescales only the products flagged Modeled in PRODS, each with its own
                    ' factor taken from its own P<I>_VOL column.
                    If I <> 4 AndAlso queryView("Select Modeled from PRODS Where Ref_Prod=" & I & ";").Rows(0).Item(0) = 1 Then
                        Sum_Vol = OPTGEO_DS.Tables(0).Compute("Sum(P" & I & "_VOL)", "P" & I & "_VOL>0")
                        'summary variables
                        sqlsum = "Sum(" & ProdsArr(I) & ")"
                        Sum_Demand = queryView("Select Sum(" & ProdsArr(I) & ") From D;").Rows(0).Item(0)
                        sqlsum = "Update D Set " & ProdsArr(I) & "=" & ProdsArr(I) & "*" & (Sum_Vol / Sum_Demand) & ";"
                        QueryUpdate(sqlsum)
                    End If
                Next
            End If

        Catch ex As Exception
            ' A failure here is only reported, and scoring still runs on whatever D now holds.
            MsgBox("error" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)

        End Try

        DS.Dispose()
        With toolStrip
            .Visible = True
            .Enabled = True
        End With
        '
        'Calculation of the Demand Scores 
        DR2 = New DataSet
        DST = 0.0

        ' DST is the decay rate in exp(distance*DST); a larger value makes far points count for
        ' less.
        If Model = "LAGAS" Then
            DST = 1 * 1.0
        Else
            DST = 2.8
        End If

        ' D is read again so the scores use the rescaled demand.
        DS = queryDataSet("Select * from D;")
        DR2 = queryDataSet("Select * from VVSR;")
        N = DR2.Tables(0).Rows.Count
        toolStrip.Maximum = N
        '
        'update just the products configured
        Dim Prod_Elec(4) As Integer
        Prod_Elec(0) = 0
        Prod_Elec(1) = 0
        Prod_Elec(2) = 0
        Prod_Elec(3) = 0
        Prod_Elec(4) = 0
        ' Prod_Elec(I) holds the Modeled flag for product I; index 0 stays 0, so a Ref_Prod of 0
        ' is skipped.
        For I = 1 To 4
            Prod_Elec(I) = queryView("Select Modeled from PRODS Where Ref_Prod=" & I & ";").Rows(0).Item(0)
        Next
        '
        For d = 0 To N - 1
            toolStrip.Value = d
            ToolStripLabel1.Text = ProdsArr(DR2.Tables(0).Rows(d).Item("Ref_Prod")) & "/" & d
            '
            If Prod_Elec(DR2.Tables(0).Rows(d).Item("Ref_Prod")) <> 0 Then
                'solo calcula aquellos productos configurados
                If DR2.Tables(0).Rows(d).Item("Ref_Prod") = 4 Then
                    DR2.Tables(0).Rows(d).Item("DMD_SCR") = 100
                ElseIf (DR2.Tables(0).Rows(d).Item("Ref_Prod") = 2) And DmdDsl100 Then
                    DR2.Tables(0).Rows(d).Item("DMD_SCR") = 100
                Else
                    '
                    'calculaion of demand
                    '
                    If DR2.Tables(0).Rows(d).Item("outl_id") = 81325 Then
                        ProdKK = 0
                    End If
                    '
                    dms = 0.0
                    tacdms = 0.0
                    For N = 0 To DS.Tables(0).Rows.Count - 1
                        Dim cst As Double
                        cst = 0
                        tacdms = Ole_Operations.Distance(DS.Tables(0).Rows(N).Item("LONX_NUM"), DS.Tables(0).Rows(N).Item("LATY_NUM"), DR2.Tables(0).Rows(d).Item("LONX_NUM"), DR2.Tables(0).Rows(d).Item("LATY_NUM"))
                        ' Only points within 10 distance units count; with DST 2.8, a point 0.5
                        ' away with demand 100 adds 100/exp(1.4), about 24.7, and NZ treats a null
                        ' demand as 0.
                        If tacdms <= 10 Then
                            V = Math.Exp(tacdms * DST)
                            cst = NZ(DS.Tables(0).Rows(N).Item(ProdsArr(DR2.Tables(0).Rows(d).Item("Ref_Prod"))), 0) / V
                            dms = dms + cst

                        End If
                        tacdms = 0.0
                    Next
                    ' The score is held in memory until the batch update below writes it.
                    DR2.Tables(0).Rows(d).Item("DMD_SCR") = dms
                End If
            End If
        Next
        '
        'save the demand scores
        Try
            ' All DR2 rows are written back at once; a False result shows a message and leaves the
            ' sub at once.
            If BatchUpdate_VVSR(DR2.Tables(0)) = False Then
                MsgBox("error updating VVSR")
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("ErroR: " & ex.Message)
        End Try

        DR2.Tables(0).Rows.Clear()

        DS.Dispose()
        tabla.Dispose()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses the same decay sum as the scoring loop, but with DST 1 for both LAGAS and NAGAS;
    ''' outside LAGAS, NAGAS and CLSUPER, products 1 to 3 all read CST_Demand.
    ''' </summary>
    Public Function Calcular_Demand_Tactica(ByVal OutletNum As Double, ByVal Latitud As Double, ByVal Longitud As Double, ByVal dmdProd As Integer) As Double
        Dim DST As Double
        If Model = "LAGAS" Or Model = "NAGAS" Then
            DST = 1 * 1.0
        Else
            DST = 2.8
        End If
        Dim TacDms As Double
        Dim NumReg As Integer
        Dim DS As DataSet
        Dim Dms As Double
        Dim SumDms As Double
        Dim ProdsArr() As String

        If Model = "LAGAS" Or Model = "NAGAS" Then
            ProdsArr = {"", "GAS_Demand", "DSL_Demand", "CST_Demand", "GNC_Demand"}
        ElseIf Model = "CLSUPER" Then
            ProdsArr = {"", "SUPER_Demand"}
        Else
            ProdsArr = {"", "CST_Demand", "CST_Demand", "CST_Demand", "GNV_Demand"}
        End If
        '
        DS = queryDataSet("Select * From D;")
        '
        '
        SumDms = 0.0
        For NumReg = 0 To DS.Tables(0).Rows.Count - 1
            Dms = 0.0
            ' Distance takes longitude before latitude for both points.
            TacDms = Funciones_Distancia.Distance(DS.Tables(0).Rows(NumReg).Item("LONX_NUM"), DS.Tables(0).Rows(NumReg).Item("LATY_NUM"), Longitud, Latitud)
            '
            If TacDms <= 10 Then
                Dms = NZ(DS.Tables(0).Rows(NumReg).Item(ProdsArr(dmdProd)), 0) / Math.Exp(TacDms * DST)
                SumDms = SumDms + Dms
            End If
        Next
        ' Returns 0 when no demand point lies within 10 units.
        Calcular_Demand_Tactica = SumDms
    End Function
End Module

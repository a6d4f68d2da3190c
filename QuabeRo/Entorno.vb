' Works out an area score for a location from nearby survey points. Each point within 3 distance
' units whose Tac_Type is not 2 gives the ratio Survey_Vol/(yhat_a*BC_SCR), weighted by exp(-D*V).
' The weighted mean is square-rooted unless the model is LAGAS or NAGAS. It is then clamped to the
' range 0.5 to 2.5, multiplied by 100 and rounded with DORVANEXRound. Entorno_SCR_2012 reads
' VVSR_PROCESSING for one product and returns the score, while Entorno_SCR reads every Logs row
' and writes area_scr.
Imports BraviVel.BD

Module Entorno
    Function Entorno_SCR_2012(ByVal OutletNum As Long, ByVal prod As Integer, ByVal latitud As Double, ByVal longitud As Double)
        Dim D As Double
        Dim ResultSCR As Double
        Dim Dsw As Double
        Dim numPuntos As Integer
        Dim I As Integer
        Dim Sum_SRC As Double
        Dim Sum_Denominador As Double
        Dim W As Double
        Dim V As Single
        ResultSCR = 0.0
        Dsw = 0
        D = 0
        W = 0
        Sum_SRC = 0
        Dim DS As New DataSet
        Dim distPonderacion As Double
        Dim KK As Double

        ' Starting both sums at 1 adds a neutral ratio of 1 with weight 1, so with no qualifying
        ' points the result is 1, which gives a score of 100.
        Sum_SRC = 1.0
        Sum_Denominador = 1.0
        Dsw = 0.0
        V = 0.0
        If Model = "LAGAS" Or Model = "NAGAS" Then
            V = 3.0
        Else
            V = 0.5
        End If

        'calculate for the specified product
        DS = queryDataSet("Select * From VVSR_PROCESSING Where Ref_Prod=" & prod & ";")

        numPuntos = DS.Tables(0).Rows.Count - 1
        For I = 0 To numPuntos
            ResultSCR = 0.0
            D = Funciones_Distancia.Distance(longitud, latitud, DS.Tables(0).Rows(I).Item("LONX_NUM"), DS.Tables(0).Rows(I).Item("LATY_NUM"))

            ' V is 3 for LAGAS and NAGAS and 0.5 otherwise, so the weight falls off much faster
            ' for those models.
            If D <= 3 Then   'cutoff value....
                If DS.Tables(0).Rows(I).Item("Tac_Type") <> 2 Then
                    With DS.Tables(0).Rows(I)
                        W = Math.Exp(D * V)
                        KK = 1 / W
                        Dsw = .Item("Survey_Vol") / (.Item("yhat_a") * .Item("BC_SCR"))
                        Sum_SRC = Sum_SRC + (KK * Dsw)
                        Sum_Denominador = Sum_Denominador + KK
                    End With
                End If
            End If
        Next
        If Sum_Denominador <> 0 Then

            If Model = "LAGAS" Or Model = "NAGAS" Then
                ResultSCR = Sum_SRC / Sum_Denominador
            Else
                ' For one point at D=1 with a ratio of 2 and V=0.5, the weight is about 0.607, the
                ' mean is (1+1.213)/1.607, about 1.377, and its square root of about 1.174 gives a
                ' score of about 117.4.
                ResultSCR = (Sum_SRC / Sum_Denominador) ^ (0.5)
            End If

        End If

        ' Clamping keeps every score between 50 and 250 after the multiplication by 100.
        If ResultSCR < 0.5 Then
            ResultSCR = 0.5
        ElseIf ResultSCR > 2.5 Then
            ResultSCR = 2.5
        End If
        Return LA_DEMAND.DORVANEXRound((ResultSCR * 100.0), 5)
    End Function

    ''' <summary>
    ''' Reads all Logs rows whatever prod is, and stores the score in area_scr for the Logs row
    ''' whose Site_id equals OutletNum.
    ''' </summary>
    Sub Entorno_SCR(ByVal OutletNum As Long, ByVal prod As Integer, ByVal latitud As Double, ByVal longitud As Double)
        Dim D As Double
        Dim ResultSCR As Double
        Dim Dsw As Double
        Dim numPuntos As Integer
        Dim I As Integer
        Dim Sum_SRC As Double
        Dim Sum_Denominador As Double
        Dim W As Double
        Dim V As Single
        ResultSCR = 0.0
        Dsw = 0
        D = 0
        W = 0
        Sum_SRC = 0
        Dim DS As New DataSet
        Dim distPonderacion As Double
        Dim KK As Double

        Sum_SRC = 1.0
        Sum_Denominador = 1.0
        Dsw = 0.0
        V = 0.0
        If Model = "LAGAS" Or Model = "NAGAS" Then
            V = 3.0
        Else
            V = 0.5
        End If

        DS = queryDataSet("Select * from Logs;")

        numPuntos = DS.Tables(0).Rows.Count - 1
        For I = 0 To numPuntos
            ResultSCR = 0.0
            D = Funciones_Distancia.Distance(longitud, latitud, DS.Tables(0).Rows(I).Item("LONX_NUM"), DS.Tables(0).Rows(I).Item("LATY_NUM"))

            If D <= 3 Then   'cutoff value....
                If DS.Tables(0).Rows(I).Item("Tac_Type") <> 2 Then
                    With DS.Tables(0).Rows(I)
                        W = Math.Exp(D * V)
                        KK = 1 / W
                        Dsw = .Item("Survey_Vol") / (.Item("yhat_a") * .Item("BC_SCR"))
                        Sum_SRC = Sum_SRC + (KK * Dsw)
                        Sum_Denominador = Sum_Denominador + KK
                    End With
                End If
            End If
        Next
        ' If this check fails, ResultSCR stays 0 and the clamp below raises it to 0.5, which is
        ' stored as 50.
        If Sum_Denominador <> 0 And Sum_SRC <> 0 Then

            If Model = "LAGAS" Or Model = "NAGAS" Then
                ResultSCR = Sum_SRC / Sum_Denominador
            Else
                ResultSCR = (Sum_SRC / Sum_Denominador) ^ (0.5)
            End If

        End If

        If ResultSCR < 0.5 Then
            ResultSCR = 0.5
        ElseIf ResultSCR > 2.5 Then
            ResultSCR = 2.5
        End If
        QueryUpdate("UPDATE Logs SET area_scr = " & LA_DEMAND.DORVANEXRound(ResultSCR * 100.0, 5) & " where Logs.Site_id=" & OutletNum & ";")
    End Sub
End Module

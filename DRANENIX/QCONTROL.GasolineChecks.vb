' Checks one data row of gasoline survey figures against a fixed set of consistency rules and
' reports each rule that fails. A failure passes a message and the offending column name to
' Fill_In_List. Nothing is returned and checking never stops at the first failure, so one row can
' produce many entries, several naming the same column. Most rules run only when P1_VOL is
' positive and P1_OFFR_ANS is 1; within that, an attendant block and a self-serve block each run
' only when that side has pumps or nozzles. The opening offered-flag rule and the closing rule for
' gasoline details without P1_VOL or P4_VOL run for every row.
Partial Module QCONTROL
    ''' <summary>
    ''' These are all the Gasoline Error Checks performed on the Quality Control form
    ''' </summary>
    Public Sub Gasoline_Error_Checks(ByVal dr_erroecheck As DataRow)

        ' Msg holds the text for the next Fill_In_List call only. Every rule assigns it just
        ' before the call, so text from an earlier rule never carries into a later entry.
        Dim Msg As String



        ' This warning covers a volume with the offered flag at 0. The main block below needs the
        ' flag to be exactly 1, so any other nonzero flag value skips both this warning and every
        ' rule in that block.
        If NZ(dr_erroecheck("P1_VOL"), 0) > 0 And NZ(dr_erroecheck("P1_OFFR_ANS"), 0) = 0 Then _
            Msg = "Warning: Gasoline vol>0 but Gasoline offered flag is not indicated" : Fill_In_List(Msg, "P1_OFFR_ANS")
        ' From here to the matching End If, each rule assumes the outlet sells gasoline. The rules
        ' are independent single-line Ifs, so every one that fails is reported.
        If NZ(dr_erroecheck("P1_VOL"), 0) > 0 And NZ(dr_erroecheck("P1_OFFR_ANS"), 0) = 1 Then

            ' An empty brand name is flagged. So is the empty string that NZ returns here,
            ' whatever the stored value was.
            If NZ(dr_erroecheck("P1_BR_NAME"), "") = "" Then Msg = "No Brand name indicated" : Fill_In_List(Msg, "P1_BR_NAME")
            If NZ(dr_erroecheck("ACCESSIBILITY_RATING"), 0) = 0 Then Msg = "Outlet sells gasoline but no accessibility rating indicated" : Fill_In_List(Msg, "ACCESSIBILITY_RATING")

            ' Pumps and nozzles are reported only when both the attendant and the self-serve
            ' counts are zero. A nonzero count on either side is enough to pass.
            If NZ(dr_erroecheck("GAS_ATTD_PUMPS"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_PUMPS"), 0) = 0 Then Msg = "Outlet sells gasoline but no pumps indicated" : Fill_In_List(Msg, "GAS_ATTD_PUMPS")
            If NZ(dr_erroecheck("GAS_ATTD_NOZZLES"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_NOZZLES"), 0) = 0 Then Msg = "Outlet sells gasoline but no nozzles indicated" : Fill_In_List(Msg, "GAS_ATTD_NOZZLES")
            ' This fails only when all six grade prices are zero, attendant and self for grades 1
            ' to 3. Any single positive price passes it.
            If NZ(dr_erroecheck("GAS_ATTD_GRD1_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_GRD1_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_ATTD_GRD2_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_GRD2_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_ATTD_GRD3_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_GRD3_PRICE"), 0) = 0 Then Msg = "Outlet has gasoline sold but no prices indicated" : Fill_In_List(Msg, "GAS_ATTD_GRD1_PRICE")

            ' The four fueling-position counts, attendant and self, with and without canopy, are
            ' tested together. Any one of them being nonzero passes the check.
            If (NZ(dr_erroecheck("GAS_ATTD_CANOPY_FP"), 0) = 0 And NZ(dr_erroecheck("GAS_ATTD_NO_CANOPY_FP"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_CANOPY_FP"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_NO_CANOPY_FP"), 0) = 0) Then Msg = "Outlet has no gasoline fueling positions indicated" : Fill_In_List(Msg, "GAS_ATTD_CANOPY_FP")
            ' This uses the per-grade counts rather than the totals above. A row can pass the
            ' previous rule and still fail this one.
            If NZ(dr_erroecheck("GAS_OCT1_SFP"), 0) = 0 And NZ(dr_erroecheck("GAS_OCT2_SFP"), 0) = 0 And NZ(dr_erroecheck("GAS_OCT3_SFP"), 0) = 0 Then Msg = "Outlet has has no per Grade gasoline fueling positions indicated" : Fill_In_List(Msg, "GAS_OCT1_SFP")

            ' This rule and the next require credit percentage and credit days to be filled in
            ' together. Having both or neither passes; having only one fails.
            If NZ(dr_erroecheck("GAS_CREDIT_PCT"), 0) > 0 And NZ(dr_erroecheck("GAS_CREDIT_DAYS"), 0) = 0 Then Msg = "Outlet has Gasoline credit percentage but no days" : Fill_In_List(Msg, "GAS_CREDIT_DAYS")
            If NZ(dr_erroecheck("GAS_CREDIT_DAYS"), 0) > 0 And NZ(dr_erroecheck("GAS_CREDIT_PCT"), 0) = 0 Then Msg = "Outlet has Gasoline credit days but no percentage" : Fill_In_List(Msg, "GAS_CREDIT_PCT")

            If NZ(dr_erroecheck("GAS_OCT1_SFP"), 0) = 0 And (NZ(dr_erroecheck("GAS_ATTD_GRD1_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_GRD1_PRICE"), 0) > 0) Then Msg = "Outlet has Gasoline Grade 1 prices but no fueling positions indicated" : Fill_In_List(Msg, "GAS_OCT1_SFP")
            If NZ(dr_erroecheck("GAS_OCT2_SFP"), 0) = 0 And (NZ(dr_erroecheck("GAS_ATTD_GRD2_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_GRD2_PRICE"), 0) > 0) Then Msg = "Outlet has Gasoline Grade 2 prices but no fueling positions indicated" : Fill_In_List(Msg, "GAS_OCT2_SFP")
            If NZ(dr_erroecheck("GAS_OCT3_SFP"), 0) = 0 And (NZ(dr_erroecheck("GAS_ATTD_GRD3_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_GRD3_PRICE"), 0) > 0) Then Msg = "Outlet has Gasoline Grade 3 prices but no fueling positions indicated" : Fill_In_List(Msg, "GAS_OCT3_SFP")

            ' The grade counts as unpriced only when both its attendant and self prices are zero.
            ' The finding is filed against the attendant price column.
            If NZ(dr_erroecheck("GAS_OCT1_SFP"), 0) > 0 And (NZ(dr_erroecheck("GAS_ATTD_GRD1_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_GRD1_PRICE"), 0) = 0) Then Msg = "Outlet has Gasoline Grade 1 fueling positions but no prices indicated" : Fill_In_List(Msg, "GAS_ATTD_GRD1_PRICE")
            If NZ(dr_erroecheck("GAS_OCT2_SFP"), 0) > 0 And (NZ(dr_erroecheck("GAS_ATTD_GRD2_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_GRD2_PRICE"), 0) = 0) Then Msg = "Outlet has Gasoline Grade 2 fueling positions but no prices indicated" : Fill_In_List(Msg, "GAS_ATTD_GRD2_PRICE")
            If NZ(dr_erroecheck("GAS_OCT3_SFP"), 0) > 0 And (NZ(dr_erroecheck("GAS_ATTD_GRD3_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_GRD3_PRICE"), 0) = 0) Then Msg = "Outlet has Gasoline Grade 3 fueling positions but no prices indicated" : Fill_In_List(Msg, "GAS_ATTD_GRD3_PRICE")

            ' The sum of per-grade positions may not exceed total nozzles. For example, grades
            ' 2+2+1=5 against attendant 2 plus self 2 nozzles (4) gives 5>4, which is flagged.
            If (NZ(dr_erroecheck("GAS_OCT1_SFP"), 0) + NZ(dr_erroecheck("GAS_OCT2_SFP"), 0) + NZ(dr_erroecheck("GAS_OCT3_SFP"), 0)) > (NZ(dr_erroecheck("GAS_ATTD_NOZZLES"), 0) + NZ(dr_erroecheck("GAS_SELF_NOZZLES"), 0)) Then Msg = "The Sum of all Gasoline fueling positions by grade is > than the total number of nozzles" : Fill_In_List(Msg, "GAS_OCT1_SFP")
            ' The per-grade sum must also be at least the total of the four fueling-position
            ' counts. For example, a per-grade sum of 5 against position counts 2+1+2+1=6 is
            ' flagged.
            If (NZ(dr_erroecheck("GAS_OCT1_SFP"), 0) + NZ(dr_erroecheck("GAS_OCT2_SFP"), 0) + NZ(dr_erroecheck("GAS_OCT3_SFP"), 0)) < (NZ(dr_erroecheck("GAS_ATTD_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_ATTD_NO_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_SELF_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_SELF_NO_CANOPY_FP"), 0)) Then Msg = "The Sum of all Gasoline fueling positions by grade is < than the total number of SFPs. Please correct." : Fill_In_List(Msg, "GAS_OCT1_SFP")
            If (NZ(dr_erroecheck("GAS_ATTD_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_ATTD_NO_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_SELF_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_SELF_NO_CANOPY_FP"), 0)) > (NZ(dr_erroecheck("GAS_ATTD_NOZZLES"), 0) + NZ(dr_erroecheck("GAS_SELF_NOZZLES"), 0)) Then Msg = "The Sum of all Gasoline fueling positions is > than the total number of nozzles" : Fill_In_List(Msg, "GAS_ATTD_CANOPY_FP")
            If (NZ(dr_erroecheck("GAS_ATTD_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_ATTD_NO_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_SELF_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_SELF_NO_CANOPY_FP"), 0)) < NZ(dr_erroecheck("GAS_OCT1_SFP"), 0) Then Msg = "Grade 1 Simultaneous fueling positions is > than all Gasoline fueling positions" : Fill_In_List(Msg, "GAS_OCT1_SFP")
            If (NZ(dr_erroecheck("GAS_ATTD_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_ATTD_NO_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_SELF_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_SELF_NO_CANOPY_FP"), 0)) < NZ(dr_erroecheck("GAS_OCT2_SFP"), 0) Then Msg = "Grade 2 Simultaneous fueling positions is > than all Gasoline fueling positions" : Fill_In_List(Msg, "GAS_OCT2_SFP")
            If (NZ(dr_erroecheck("GAS_ATTD_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_ATTD_NO_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_SELF_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_SELF_NO_CANOPY_FP"), 0)) < NZ(dr_erroecheck("GAS_OCT3_SFP"), 0) Then Msg = "Grade 3 Simultaneous fueling positions is > than all Gasoline fueling positions" : Fill_In_List(Msg, "GAS_OCT3_SFP")

            If NZ(dr_erroecheck("GAS_ATTD_PUMPS"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_NOZZLES"), 0) > 0 Then
                If NZ(dr_erroecheck("GAS_ATTD_NOZZLES"), 0) = 0 Then Msg = "Outlet has gasoline attendant pumps but no nozzles indicated" : Fill_In_List(Msg, "GAS_ATTD_NOZZLES")
                If NZ(dr_erroecheck("GAS_ATTD_PUMPS"), 0) = 0 Then Msg = "Outlet has no gasoline attendant pumps indicated" : Fill_In_List(Msg, "GAS_ATTD_PUMPS")
                If NZ(dr_erroecheck("GAS_ATTD_PUMPS"), 0) > NZ(dr_erroecheck("GAS_ATTD_NOZZLES"), 0) Then Msg = "Outlet has more gasoline attendant pumps than nozzles" : Fill_In_List(Msg, "GAS_ATTD_PUMPS")
                If NZ(dr_erroecheck("GAS_ATTD_GRD1_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_ATTD_GRD2_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_ATTD_GRD3_PRICE"), 0) = 0 Then Msg = "Outlet has attendant gasoline sold but no prices indicated" : Fill_In_List(Msg, "GAS_ATTD_GRD1_PRICE")
                If Version1 <= 5 Then
                    ' The limit here is 4 nozzles per pump, unless MULTI_HOSE_MPD is set. For
                    ' example, 2 pumps with 9 nozzles gives 9>8 and is flagged; 8 nozzles passes.
                    If NZ(dr_erroecheck("GAS_ATTD_NOZZLES"), 0) > 4 * NZ(dr_erroecheck("GAS_ATTD_PUMPS"), 0) And NZ(dr_erroecheck("MULTI_HOSE_MPD"), 0) = 0 Then Msg = "Outlet does not have Multi Hose MPD and number of attendant nozzles is too large" : Fill_In_List(Msg, "GAS_ATTD_PUMPS")
                    ' The tighter limit of 2 nozzles per pump applies only when MECHANICAL_PUMPS
                    ' is 1 and both ELECTRONIC_PUMPS and MULTI_HOSE_MPD are 0. For example, 2
                    ' pumps with 5 nozzles is flagged.
                    If NZ(dr_erroecheck("GAS_ATTD_NOZZLES"), 0) > 2 * NZ(dr_erroecheck("GAS_ATTD_PUMPS"), 0) And NZ(dr_erroecheck("MECHANICAL_PUMPS"), 0) = 1 And NZ(dr_erroecheck("ELECTRONIC_PUMPS"), 0) = 0 And NZ(dr_erroecheck("MULTI_HOSE_MPD"), 0) = 0 Then Msg = "Outlet has mechanical pumps and the number of Gasoline attendant nozzles is too large" : Fill_In_List(Msg, "MECHANICAL_PUMPS")
                Else
                    ' In this version the 4-per-pump limit is skipped only when TYPE_OF_PUMP is 3.
                    ' The 2-per-pump limit on the next line applies only when the code is 1, and
                    ' that finding is filed on TYPE_OF_PUMP.
                    If NZ(dr_erroecheck("GAS_ATTD_NOZZLES"), 0) > 4 * NZ(dr_erroecheck("GAS_ATTD_PUMPS"), 0) And NZ(dr_erroecheck("TYPE_OF_PUMP"), 0) <> 3 Then Msg = "Outlet does not have Multi Hose MPD and number of attendant nozzles is too large" : Fill_In_List(Msg, "GAS_ATTD_PUMPS")
                    If NZ(dr_erroecheck("GAS_ATTD_NOZZLES"), 0) > 2 * NZ(dr_erroecheck("GAS_ATTD_PUMPS"), 0) And NZ(dr_erroecheck("TYPE_OF_PUMP"), 0) = 1 Then Msg = "Outlet has mechanical pumps and the number of Gasoline attendant nozzles is too large" : Fill_In_List(Msg, "TYPE_OF_PUMP")
                End If
                ' There may be at most two attendant fueling positions per pump. For example, 2
                ' pumps with 3+2=5 positions exceeds 4 and is flagged; with 0 pumps, any position
                ' count fails.
                If NZ(dr_erroecheck("GAS_ATTD_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_ATTD_NO_CANOPY_FP"), 0) > 2 * NZ(dr_erroecheck("GAS_ATTD_PUMPS"), 0) Then Msg = "Outlet has more than 2 gasoline attendant fueling positions per pump" : Fill_In_List(Msg, "GAS_ATTD_CANOPY_FP")
                If NZ(dr_erroecheck("GAS_ATTD_CANOPY_FP"), 0) = 0 And NZ(dr_erroecheck("GAS_ATTD_NO_CANOPY_FP"), 0) = 0 Then Msg = "Outlet has no gasoline attendant fueling positions indicated" : Fill_In_List(Msg, "GAS_ATTD_CANOPY_FP")

                If NZ(dr_erroecheck("GAS_ATTD_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_ATTD_NO_CANOPY_FP"), 0) > NZ(dr_erroecheck("GAS_ATTD_NOZZLES"), 0) Then Msg = "The Sum of attendant Gasoline fueling positions is > than the attendant number of nozzles" : Fill_In_List(Msg, "GAS_ATTD_CANOPY_FP")

                If NZ(dr_erroecheck("GAS_ATTD_GRD1_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_ATTD_OCT1_POSTED"), 0) = 1 Then Msg = "Outlet has Gasoline Attendant Grade 1 price posted but no price indicated" : Fill_In_List(Msg, "GAS_ATTD_GRD1_PRICE")
                If NZ(dr_erroecheck("GAS_ATTD_GRD2_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_ATTD_OCT2_POSTED"), 0) = 1 Then Msg = "Outlet has Gasoline Attendant Grade 2 price posted but no price indicated" : Fill_In_List(Msg, "GAS_ATTD_GRD2_PRICE")
                If NZ(dr_erroecheck("GAS_ATTD_GRD3_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_ATTD_OCT3_POSTED"), 0) = 1 Then Msg = "Outlet has Gasoline Attendant Grade 3 price posted but no price indicated" : Fill_In_List(Msg, "GAS_ATTD_GRD3_PRICE")

                ' The nested If compares prices only when both grades are priced, so a zero price
                ' never produces an ordering error. For example, grade 1 at 3.10 with grade 2 at 0
                ' is skipped.
                If NZ(dr_erroecheck("GAS_ATTD_GRD1_PRICE"), 0) > 0 And NZ(dr_erroecheck("GAS_ATTD_GRD2_PRICE"), 0) > 0 Then If NZ(dr_erroecheck("GAS_ATTD_GRD1_PRICE"), 0) > NZ(dr_erroecheck("GAS_ATTD_GRD2_PRICE"), 0) Then Msg = "Outlet has Gasoline Attendant Grade 1 price higher than Grade 2" : Fill_In_List(Msg, "GAS_ATTD_GRD1_PRICE")
                If NZ(dr_erroecheck("GAS_ATTD_GRD1_PRICE"), 0) > 0 And NZ(dr_erroecheck("GAS_ATTD_GRD3_PRICE"), 0) > 0 Then If NZ(dr_erroecheck("GAS_ATTD_GRD1_PRICE"), 0) > NZ(dr_erroecheck("GAS_ATTD_GRD3_PRICE"), 0) Then Msg = "Outlet has Gasoline Attendant Grade 1 price higher than Grade 3" : Fill_In_List(Msg, "GAS_ATTD_GRD1_PRICE")
                If NZ(dr_erroecheck("GAS_ATTD_GRD2_PRICE"), 0) > 0 And NZ(dr_erroecheck("GAS_ATTD_GRD3_PRICE"), 0) > 0 Then If NZ(dr_erroecheck("GAS_ATTD_GRD2_PRICE"), 0) > NZ(dr_erroecheck("GAS_ATTD_GRD3_PRICE"), 0) Then Msg = "Outlet has Gasoline Attendant Grade 2 price higher than Grade 3" : Fill_In_List(Msg, "GAS_ATTD_GRD2_PRICE")


            End If
            ' This sits outside the block above because that block is not entered when both
            ' attendant pumps and nozzles are zero. It catches attendant positions or prices that
            ' have no equipment.
            If ((NZ(dr_erroecheck("GAS_ATTD_CANOPY_FP"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_NO_CANOPY_FP"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_GRD1_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_GRD2_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_GRD3_PRICE"), 0) > 0) And (NZ(dr_erroecheck("GAS_ATTD_PUMPS"), 0) = 0 And NZ(dr_erroecheck("GAS_ATTD_NOZZLES"), 0) = 0)) Then Msg = "Outlet is missing gasoline attendant pumps and nozzles" : Fill_In_List(Msg, "GAS_ATTD_PUMPS")

            ' The self-serve block mirrors the attendant rules and adds the attendant-versus-self
            ' price comparisons at its end.
            If NZ(dr_erroecheck("GAS_SELF_PUMPS"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_NOZZLES"), 0) > 0 Then
                If NZ(dr_erroecheck("GAS_SELF_NOZZLES"), 0) = 0 Then Msg = "Outlet has no gasoline self nozzles indicated" : Fill_In_List(Msg, "GAS_SELF_NOZZLES")
                If NZ(dr_erroecheck("GAS_SELF_PUMPS"), 0) = 0 Then Msg = "Outlet has no gasoline self pumps indicated" : Fill_In_List(Msg, "GAS_SELF_PUMPS")
                If NZ(dr_erroecheck("GAS_SELF_PUMPS"), 0) > NZ(dr_erroecheck("GAS_SELF_NOZZLES"), 0) Then Msg = "Outlet has more gasoline self pumps than nozzles" : Fill_In_List(Msg, "GAS_SELF_PUMPS")
                If NZ(dr_erroecheck("GAS_SELF_CANOPY_FP"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_NO_CANOPY_FP"), 0) = 0 Then Msg = "Outlet has no gasoline self fueling positions indicated" : Fill_In_List(Msg, "GAS_SELF_CANOPY_FP")
                If NZ(dr_erroecheck("GAS_SELF_GRD1_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_GRD2_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_GRD3_PRICE"), 0) = 0 Then Msg = "Outlet sells self gasoline but no prices indicated" : Fill_In_List(Msg, "GAS_SELF_GRD1_PRICE")
                If Version1 <= 5 Then
                    If NZ(dr_erroecheck("GAS_SELF_NOZZLES"), 0) > 4 * NZ(dr_erroecheck("GAS_SELF_PUMPS"), 0) And NZ(dr_erroecheck("MULTI_HOSE_MPD"), 0) = 0 Then Msg = "Outlet does not have Multi Hose MPD and number of self nozzles is too large" : Fill_In_List(Msg, "GAS_SELF_NOZZLES")
                    If NZ(dr_erroecheck("GAS_SELF_NOZZLES"), 0) > 2 * NZ(dr_erroecheck("GAS_SELF_PUMPS"), 0) And NZ(dr_erroecheck("MECHANICAL_PUMPS"), 0) = 1 And NZ(dr_erroecheck("ELECTRONIC_PUMPS"), 0) = 0 And NZ(dr_erroecheck("MULTI_HOSE_MPD"), 0) = 0 Then Msg = "Outlet has mechanical pumps and the number of Gasoline self nozzles is too large" : Fill_In_List(Msg, "GAS_SELF_NOZZLES")
                Else
                    If NZ(dr_erroecheck("GAS_SELF_NOZZLES"), 0) > 4 * NZ(dr_erroecheck("GAS_SELF_PUMPS"), 0) And NZ(dr_erroecheck("TYPE_OF_PUMP"), 0) <> 3 Then Msg = "Outlet does not have Multi Hose MPD and number of self nozzles is too large" : Fill_In_List(Msg, "GAS_SELF_NOZZLES")
                    If NZ(dr_erroecheck("GAS_SELF_NOZZLES"), 0) > 2 * NZ(dr_erroecheck("GAS_SELF_PUMPS"), 0) And NZ(dr_erroecheck("TYPE_OF_PUMP"), 0) = 1 Then Msg = "Outlet has mechanical pumps and the number of Gasoline self nozzles is too large" : Fill_In_List(Msg, "TYPE_OF_PUMP")
                End If
                If NZ(dr_erroecheck("GAS_SELF_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_SELF_NO_CANOPY_FP"), 0) > NZ(dr_erroecheck("GAS_SELF_NOZZLES"), 0) Then Msg = "The Sum of self Gasoline fueling positions is > than the self number of nozzles" : Fill_In_List(Msg, "GAS_SELF_CANOPY_FP")
                If NZ(dr_erroecheck("GAS_SELF_CANOPY_FP"), 0) + NZ(dr_erroecheck("GAS_SELF_NO_CANOPY_FP"), 0) > 2 * NZ(dr_erroecheck("GAS_SELF_PUMPS"), 0) Then Msg = "Outlet has more than 2 gasoline self fueling positions per pump" : Fill_In_List(Msg, "GAS_SELF_CANOPY_FP")

                If NZ(dr_erroecheck("GAS_SELF_GRD1_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_OCT1_POST"), 0) = 1 Then Msg = "Outlet has Gasoline Self Grade 1 price posted but no price indicated" : Fill_In_List(Msg, "GAS_SELF_GRD1_PRICE")
                If NZ(dr_erroecheck("GAS_SELF_GRD2_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_OCT2_POST"), 0) = 1 Then Msg = "Outlet has Gasoline Self Grade 2 price posted but no price indicated" : Fill_In_List(Msg, "GAS_SELF_GRD2_PRICE")
                If NZ(dr_erroecheck("GAS_SELF_GRD3_PRICE"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_OCT3_POST"), 0) = 1 Then Msg = "Outlet has Gasoline Self Grade 3 price posted but no price indicated" : Fill_In_List(Msg, "GAS_SELF_GRD3_PRICE")

                If NZ(dr_erroecheck("GAS_SELF_GRD1_PRICE"), 0) > 0 And NZ(dr_erroecheck("GAS_SELF_GRD2_PRICE"), 0) > 0 Then If NZ(dr_erroecheck("GAS_SELF_GRD1_PRICE"), 0) > NZ(dr_erroecheck("GAS_SELF_GRD2_PRICE"), 0) Then Msg = "Outlet has Gasoline Self Grade 1 price higher than Grade 2" : Fill_In_List(Msg, "GAS_SELF_GRD1_PRICE")
                If NZ(dr_erroecheck("GAS_SELF_GRD1_PRICE"), 0) > 0 And NZ(dr_erroecheck("GAS_SELF_GRD3_PRICE"), 0) > 0 Then If NZ(dr_erroecheck("GAS_SELF_GRD1_PRICE"), 0) > NZ(dr_erroecheck("GAS_SELF_GRD3_PRICE"), 0) Then Msg = "Outlet has Gasoline Self Grade 1 price higher than Grade 3" : Fill_In_List(Msg, "GAS_SELF_GRD1_PRICE")
                If NZ(dr_erroecheck("GAS_SELF_GRD2_PRICE"), 0) > 0 And NZ(dr_erroecheck("GAS_SELF_GRD3_PRICE"), 0) > 0 Then If NZ(dr_erroecheck("GAS_SELF_GRD2_PRICE"), 0) > NZ(dr_erroecheck("GAS_SELF_GRD3_PRICE"), 0) Then Msg = "Outlet has Gasoline Self Grade 2 price higher than Grade 3" : Fill_In_List(Msg, "GAS_SELF_GRD2_PRICE")


                If NZ(dr_erroecheck("GAS_SELF_GRD1_PRICE"), 0) > 0 And NZ(dr_erroecheck("GAS_ATTD_GRD1_PRICE"), 0) > 0 Then If NZ(dr_erroecheck("GAS_ATTD_GRD1_PRICE"), 0) < NZ(dr_erroecheck("GAS_SELF_GRD1_PRICE"), 0) Then Msg = "Outlet has Gasoline Attendant Grade 1 price lower than Self Grade 1" : Fill_In_List(Msg, "GAS_SELF_GRD1_PRICE")
                If NZ(dr_erroecheck("GAS_SELF_GRD2_PRICE"), 0) > 0 And NZ(dr_erroecheck("GAS_ATTD_GRD2_PRICE"), 0) > 0 Then If NZ(dr_erroecheck("GAS_ATTD_GRD2_PRICE"), 0) < NZ(dr_erroecheck("GAS_SELF_GRD2_PRICE"), 0) Then Msg = "Outlet has Gasoline Attendant Grade 2 price lower than Self Grade 2" : Fill_In_List(Msg, "GAS_SELF_GRD2_PRICE")
                If NZ(dr_erroecheck("GAS_SELF_GRD3_PRICE"), 0) > 0 And NZ(dr_erroecheck("GAS_ATTD_GRD3_PRICE"), 0) > 0 Then If NZ(dr_erroecheck("GAS_ATTD_GRD3_PRICE"), 0) < NZ(dr_erroecheck("GAS_SELF_GRD3_PRICE"), 0) Then Msg = "Outlet has Gasoline Attendant Grade 3 price lower than Self Grade 3" : Fill_In_List(Msg, "GAS_SELF_GRD3_PRICE")
            End If
            If (NZ(dr_erroecheck("GAS_SELF_CANOPY_FP"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_NO_CANOPY_FP"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_GRD1_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_GRD2_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_GRD3_PRICE"), 0) > 0) And (NZ(dr_erroecheck("GAS_SELF_PUMPS"), 0) = 0 And NZ(dr_erroecheck("GAS_SELF_NOZZLES"), 0) = 0) Then Msg = "Outlet is missing self gasoline pumps and nozzles" : Fill_In_List(Msg, "GAS_SELF_PUMPS")

        End If
        ' This runs for every row, whatever the offered flag. It fires when P1_VOL and P4_VOL are
        ' both zero but any gasoline count, price, posted flag, rating or credit value is present,
        ' and reports the finding on P1_VOL.
        If NZ(dr_erroecheck("P1_VOL"), 0) = 0 And NZ(dr_erroecheck("P4_VOL"), 0) = 0 And (NZ(dr_erroecheck("GAS_ATTD_PUMPS"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_PUMPS"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_NOZZLES"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_NOZZLES"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_CANOPY_FP"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_NO_CANOPY_FP"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_CANOPY_FP"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_NO_CANOPY_FP"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_GRD1_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_GRD2_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_GRD3_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_GRD1_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_GRD2_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_SELF_GRD3_PRICE"), 0) > 0 Or NZ(dr_erroecheck("GAS_ATTD_OCT1_POSTED"), 0) = 1 Or NZ(dr_erroecheck("GAS_ATTD_OCT2_POSTED"), 0) = 1 Or NZ(dr_erroecheck("GAS_ATTD_OCT3_POSTED"), 0) = 1 Or NZ(dr_erroecheck("GAS_SELF_OCT1_POST"), 0) = 1 Or NZ(dr_erroecheck("GAS_SELF_OCT2_POST"), 0) = 1 Or NZ(dr_erroecheck("GAS_SELF_OCT3_POST"), 0) = 1 Or NZ(dr_erroecheck("ACCESSIBILITY_RATING"), 0) > 0 Or NZ(dr_erroecheck("GAS_CREDIT_PCT"), 0) > 0 Or NZ(dr_erroecheck("GAS_CREDIT_DAYS"), 0) > 0 Or NZ(dr_erroecheck("GAS_OCT1_SFP"), 0) > 0 Or NZ(dr_erroecheck("GAS_OCT2_SFP"), 0) > 0 Or NZ(dr_erroecheck("GAS_OCT3_SFP"), 0) > 0) Then Msg = "One or more Gasoline items available but no survey volume indicated" : Fill_In_List(Msg, "P1_VOL")

    End Sub
End Module

' Computes one facility score for a convenience-store site by adding fixed point tables over
' module-level inputs and then scaling the sum. Every input is read from module members that this
' function does not declare, so they must be set before Cst_FacilityScore is called; the function
' writes nothing back and only returns its result. Store, site and register points are added
' directly. Fuelling positions go through a piecewise curve, weighting, a cap, halving and a
' pump-type multiplier. The whole total is finally multiplied by a factor built from parking
' spaces and selling area.
Partial Public Module LatinAmerica

	''' <summary>
	''' Returns a late-bound Object. Several ratings subtract points, so the running total can be
	''' negative before the final scaling, and the scaling keeps that sign.
	''' </summary>
	Private Function Cst_FacilityScore()
		Dim P_Score As Object
		Dim O_Score As Object
		Dim Total_Score As Object
		Dim Total_Score_After_50_p As Object

		Dim Score As Object
		Score = 0
		'add points 3 if QSR has drive up window
		If QSR_Drive_Up = 1 Then
			Score = Score + 3
		End If
		Dim Gas_Score As Object
		Dim Final_Score As Object
		Dim Cooler_Doors_pts As Object
		Dim Facility_Score As Object
		Dim P_RATING As Object
		'0.25 pts for each seat, ceiling is 10 points
		Dim temp
		temp = 0
		' Worked example: 30 QSR seats plus 12 store seats gives 42 * 0.25 = 10.5, which the cap
		' below cuts to 10.
		temp = (QSR_INSIDE_SEATS + CST_SEATS) * 0.25
		If temp > 10 Then
			temp = 10
		End If
		Score = Score + temp
		' This accumulator collects inside appearance, cooler doors, the three add-on flags and
		' gondolas, and it is added to Score once, after the gondola count.
		Cooler_Doors_pts = 0
		Dim S_Score As Object
		Dim N_Score As Object
		'inside appearance
		Dim QSR_App
		QSR_App = CST_INSIDE_APPEARANCE
		'point system
		If QSR_App = 0 OrElse QSR_App = 1 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 0
		ElseIf QSR_App = 2 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 2
		ElseIf QSR_App = 3 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 4
		ElseIf QSR_App = 4 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 6
		ElseIf QSR_App = 5 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 8
		End If
		'CST
		Dim temp_cst
		temp_cst = CST_COOLER_DOORS
		'point system
		If temp_cst = 0 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 0
		ElseIf temp_cst = 1 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 6
		ElseIf temp_cst = 2 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 13
		ElseIf temp_cst = 3 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 22
		ElseIf temp_cst = 4 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 28
		ElseIf temp_cst = 5 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 31
		ElseIf temp_cst = 6 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 34
		ElseIf temp_cst = 7 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 37
		Else
			Cooler_Doors_pts = Cooler_Doors_pts + 40
		End If
		If CST_FF_MODULE = 1 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 8
		End If
		If CST_WINE_LIQUOR = 1 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 5
		End If
		If CST_HOT_DRINKS = 1 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 5
		End If
		'gondolas size
		Dim Temp_CST_Gondolas_Size
		Temp_CST_Gondolas_Size = CST_GONDOLAS_SIZE
		'point system
		If Temp_CST_Gondolas_Size = 1 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 2
		ElseIf Temp_CST_Gondolas_Size = 2 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 3
		ElseIf Temp_CST_Gondolas_Size = 3 Then
			Cooler_Doors_pts = Cooler_Doors_pts + 5
		Else
			Cooler_Doors_pts = Cooler_Doors_pts
		End If
		' Each gondola is worth 2 points with no ceiling, so this term is unbounded.
		Cooler_Doors_pts = Cooler_Doors_pts + (CST_GONDOLAS * 2)
		Score = Score + Cooler_Doors_pts
		'Site accessibility
		Dim temp_site_acc
		temp_site_acc = ACCESSIBILITY_RATING
		' A rating of 1 is a penalty. Values outside 0 to 5 leave the score unchanged.
		If temp_site_acc = 0 Then
			Score = Score
		ElseIf temp_site_acc = 1 Then
			Score = Score - 5
		ElseIf temp_site_acc = 2 Then
			Score = Score + 5
		ElseIf temp_site_acc = 3 Then
			Score = Score + 10
		ElseIf temp_site_acc = 4 Then
			Score = Score + 14
		ElseIf temp_site_acc = 5 Then
			Score = Score + 17
		End If
		'Site visibility
		Dim temp_site_vis
		temp_site_vis = VISIBILITY_RATING
		' A rating of 0, or any unmatched value, adds nothing here.
		If temp_site_vis = 1 Then
			Score = Score - 3
		ElseIf temp_site_vis = 2 Then
			Score = Score + 3
		ElseIf temp_site_vis = 3 Then
			Score = Score + 8
		ElseIf temp_site_vis = 4 Then
			Score = Score + 12
		ElseIf temp_site_vis = 5 Then
			Score = Score + 15
		End If
		'Site appearance
		Dim temp_site_app
		temp_site_app = APPEARANCE_RATING
		If temp_site_app = 1 Then
			Score = Score - 5
		ElseIf temp_site_app = 2 Then
			Score = Score + 6
		ElseIf temp_site_app = 3 Then
			Score = Score + 14
		ElseIf temp_site_app = 4 Then
			Score = Score + 26
		ElseIf temp_site_app = 5 Then
			Score = Score + 30
		End If
		'interstate awareness
		Dim Temp_Value
		Temp_Value = INTERSTATE_AWARENESS_RATING
		If Temp_Value = 0 Then
			Score = Score
		ElseIf Temp_Value = 1 Then
			Score = Score + 2.5
		ElseIf Temp_Value = 2 Then
			Score = Score + 3
		ElseIf Temp_Value = 3 Then
			Score = Score + 4
		ElseIf Temp_Value = 4 Then
			Score = Score + 5.5
		ElseIf Temp_Value = 5 Then
			Score = Score + 7.5
		End If
		'Interstate convenience
		Temp_Value = INTERSTATE_CONVENIENCE_RATING
		If Temp_Value = 0 Then
			Score = Score
		ElseIf Temp_Value = 1 Then
			Score = Score + 3
		ElseIf Temp_Value = 2 Then
			Score = Score + 4
		ElseIf Temp_Value = 3 Then
			Score = Score + 5
		ElseIf Temp_Value = 4 Then
			Score = Score + 7
		ElseIf Temp_Value = 5 Then
			Score = Score + 9
		End If
		'no of registers
		Temp_Value = NO_OF_REGISTERS
		' The Else branch makes three or more registers worth the same 6 points as two.
		If Temp_Value = 0 Then
			Score = Score + 0
		ElseIf Temp_Value = 1 Then
			Score = Score + 3
		ElseIf Temp_Value = 2 Then
			Score = Score + 6
		Else
			Score = Score + 6
		End If
		'gas station with canopy
		P_RATING = GAS_ATTD_CANOPY_FP
		' Each fuelling-position count follows the same curve: 1 point each up to 10, 0.75 each
		' from 11 to 18, 0.5 each from 19 to 22. For example, 14 gives 10 + 4 * 0.75 = 13, and 20
		' gives 16 + 2 * 0.5 = 17.
		If P_RATING = 0 Then
			P_Score = 0
		ElseIf P_RATING = 1 OrElse P_RATING = 2 OrElse P_RATING = 3 OrElse P_RATING = 4 OrElse P_RATING = 5 OrElse P_RATING = 6 OrElse P_RATING = 7 OrElse P_RATING = 8 OrElse P_RATING = 9 OrElse P_RATING = 10 Then
			P_Score = P_RATING * 1
		ElseIf P_RATING = 11 OrElse P_RATING = 12 OrElse P_RATING = 13 OrElse P_RATING = 14 OrElse P_RATING = 15 OrElse P_RATING = 16 OrElse P_RATING = 17 OrElse P_RATING = 18 Then
			P_Score = 10 + ((P_RATING - 10) * (3 / 4))
		ElseIf P_RATING = 19 OrElse P_RATING = 20 OrElse P_RATING = 21 OrElse P_RATING = 22 Then
			P_Score = 16 + ((P_RATING - 18) * (1 / 2))
		Else
			' The Else branch gives 18 to any count above 22, and also to any value that matches
			' no listed integer.
			P_Score = 18
		End If
		'gas station without canopy
		P_RATING = GAS_ATTD_NO_CANOPY_FP
		If P_RATING = 0 Then
			O_Score = 0
		ElseIf P_RATING = 1 OrElse P_RATING = 2 OrElse P_RATING = 3 OrElse P_RATING = 4 OrElse P_RATING = 5 OrElse P_RATING = 6 OrElse P_RATING = 7 OrElse P_RATING = 8 OrElse P_RATING = 9 OrElse P_RATING = 10 Then
			O_Score = P_RATING * 1
		ElseIf P_RATING = 11 OrElse P_RATING = 12 OrElse P_RATING = 13 OrElse P_RATING = 14 OrElse P_RATING = 15 OrElse P_RATING = 16 OrElse P_RATING = 17 OrElse P_RATING = 18 Then
			O_Score = 10 + ((P_RATING - 10) * (3 / 4))
		ElseIf P_RATING = 19 OrElse P_RATING = 20 OrElse P_RATING = 21 OrElse P_RATING = 22 Then
			O_Score = 16 + ((P_RATING - 18) * (1 / 2))
		Else
			O_Score = 18
		End If
		'self serve with canopy
		P_RATING = GAS_SELF_CANOPY_FP
		If P_RATING = 0 Then
			S_Score = 0
		ElseIf P_RATING = 1 OrElse P_RATING = 2 OrElse P_RATING = 3 OrElse P_RATING = 4 OrElse P_RATING = 5 OrElse P_RATING = 6 OrElse P_RATING = 7 OrElse P_RATING = 8 OrElse P_RATING = 9 OrElse P_RATING = 10 Then
			S_Score = P_RATING * 1
		ElseIf P_RATING = 11 OrElse P_RATING = 12 OrElse P_RATING = 13 OrElse P_RATING = 14 OrElse P_RATING = 15 OrElse P_RATING = 16 OrElse P_RATING = 17 OrElse P_RATING = 18 Then
			S_Score = 10 + ((P_RATING - 10) * (3 / 4))
		ElseIf P_RATING = 19 OrElse P_RATING = 20 OrElse P_RATING = 21 OrElse P_RATING = 22 Then
			S_Score = 16 + ((P_RATING - 18) * (1 / 2))
		Else
			S_Score = 18
		End If
		'self serve no canopy
		P_RATING = GAS_SELF_NO_CANOPY_FP
		If P_RATING = 0 Then
			N_Score = 0
		ElseIf P_RATING = 1 OrElse P_RATING = 2 OrElse P_RATING = 3 OrElse P_RATING = 4 OrElse P_RATING = 5 OrElse P_RATING = 6 OrElse P_RATING = 7 OrElse P_RATING = 8 OrElse P_RATING = 9 OrElse P_RATING = 10 Then
			N_Score = P_RATING * 1
		ElseIf P_RATING = 11 OrElse P_RATING = 12 OrElse P_RATING = 13 OrElse P_RATING = 14 OrElse P_RATING = 15 OrElse P_RATING = 16 OrElse P_RATING = 17 OrElse P_RATING = 18 Then
			N_Score = 10 + ((P_RATING - 10) * (3 / 4))
		ElseIf P_RATING = 19 OrElse P_RATING = 20 OrElse P_RATING = 21 OrElse P_RATING = 22 Then
			N_Score = 16 + ((P_RATING - 18) * (1 / 2))
		Else
			N_Score = 18
		End If
		Total_Score = 0
		Total_Score_After_50_p = 0
		' Canopy positions weigh 7 and no-canopy positions weigh 3.5, for both self-serve and
		' attended. With every curve at 18, the raw sum could reach 378, well above the cap that
		' follows.
		Total_Score = (S_Score * 7) + (N_Score * 3.5)
		Total_Score_After_50_p = (P_Score * 7) + (O_Score * 3.5)
		Gas_Score = Total_Score + Total_Score_After_50_p
		Facility_Score = Gas_Score
		'if greater than 126 then 126 is the max score
		If Facility_Score > 126 Then
			Facility_Score = 126
		End If
		Facility_Score = Facility_Score * 0.5
		'pump type
		If Type_Of_Pump = 1 Then
			Facility_Score = Facility_Score * 0.85
		ElseIf Type_Of_Pump = 2 Then
			Facility_Score = Facility_Score * 0.9
		ElseIf Type_Of_Pump = 3 Then
			Facility_Score = Facility_Score * 0.95
		End If
		Score = Score + Facility_Score
		'forecourt layout
		Dim temp_for_lay
		temp_for_lay = FORECOURT_LAYOUT
		' Layout points do not rise in step with the code value. Values outside 0 to 5 add
		' nothing.
		If temp_for_lay = 0 Then
			Score = Score
		ElseIf temp_for_lay = 1 Then
			Score = Score + 3
		ElseIf temp_for_lay = 2 Then
			Score = Score + 2
		ElseIf temp_for_lay = 3 Then
			Score = Score + 5
		ElseIf temp_for_lay = 4 Then
			Score = Score + 4
		ElseIf temp_for_lay = 5 Then
			Score = Score + 1
		End If
		'scale by dedicated parking and selling area
		Score = Score * ((CST_DED_PARK_SPACES + 1) ^ 0.3) * ((CST_SELLING_AREA + 1) ^ 0.5) / 2.5
		Final_Score = Score
		Cst_FacilityScore = Final_Score

	End Function
End Module

' Scores one supermarket outlet on four measures: facilities, merchandising, price position and
' street traffic. Calc_SUPERMARKET_Scores_2012 stores the outlet row in drVarScr and calls
' InitGlobalVarsSuper, which copies the row's columns into module-level fields. Only after that
' does it run the four scoring functions, all of which read those shared fields instead of taking
' parameters. Each raw score goes through limit_Var_Range and into row 1 of a 5x5 Integer array.
' Because the state lives at module level, each call overwrites the previous outlet's values, so
' two outlets should not be scored at the same time.
Imports QuabeRo.Utilitarios
Imports System.Windows.Forms
Imports System.Math
Imports BraviVel.BD
Public Module ChileSuper


#Region "Global Variables"

    Private dt As New DataTable 'tabla de datos para Variables a usar en Model
    Private dtMKT As New DataTable 'tabla de datos para Variables a usar en Model
    Private dtVVSR As New DataTable 'tabla de datos para Variables a usar en Model
    Private ds As New DataSet() 'lista de todas los dt
    Private OUTL_NAME As String
    ''' <summary>
    ''' The outlet row currently being scored. Calc_SUPERMARKET_Scores_2012 sets it, and
    ''' InitGlobalVarsSuper reads it. It must be assigned before InitGlobalVarsSuper runs.
    ''' </summary>
    Private drVarScr As DataRow
    Private drD As DataRow
    ''' <summary>
    ''' First row of the MKT table when that table has rows. It stays as it was when the query
    ''' returns no rows.
    ''' </summary>
    Private drMKT As DataRow
    Private PROX_TAXI As Integer
    Private PROX_SCHOOLS As Integer
    Private PROX_COMMERCIAL_SQUARE As Integer
    Private PROX_BANK As Integer 'tills

    Private PROX_BUSS As Integer

    Private VINOLICOR As Integer
    Private Cigarrillos As Integer
    Private telefonos As Integer
    Private Cerveza As Integer

    Private Verduras As Integer

    Private Utility_Payment As Integer
    Private Phone_Cards As Integer
    Private LOTTO As Integer
    Private ATM As Integer

    Private PIZZA As Integer
    Private HAMBURGER As Integer
    Private BALADAS As Integer

    Private BURRITAS As Integer
    Private TACOS As Integer
    Private ENCHILADAS As Integer
    Private PAN_FRIJOLES As Integer
    Private CHICKEN As Integer
    Private HOTDOGS As Integer
    Private SANDWICH As Integer

    Private PARK_SPACES_INTERNAL As Int32
    Private PARK_SPACES_EXTERNAL As Int32

    Private HOURS_OPEN_MON_FRI As Integer
    Private HOURS_OPEN_SAT As Integer
    Private HOURS_OPEN_SUN As Integer
    Private DAY_CLOSED_PER_WEEK As Integer
    Private ADDRESS1_TRAFFIC As Integer
    Private ADDRESS2_TRAFFIC As Integer
    Private ADDRESS1_BARRIER As Integer
    Private ADDRESS2_BARRIER As Integer
    Private ADDRESS1_THRU_LANES As Integer
    Private ADDRESS2_THRU_LANES As Integer
    Private ADDRESS1_SEMAFORO As Integer
    Private ADDRESS2_SEMAFORO As Integer
    Private NEAR_FAR_CORNER As Integer
    Private PRICE_1 As Double
    Private PRICE_2 As Double
    Private PRICE_3 As Double
    Private PRICE_4 As Double
    Private PRICE_5 As Double
    Private PRICE_6 As Double
    Private PRICE_7 As Double
    Private PRICE_8 As Double
    Private PRICE_9 As Double
    Private INSIDE_APPEARANCE As Integer
    Private EXTERNAL_APPEARANCE As Integer
    Private ACCESSIBILITY_RATING As Integer
    Private VISIBILITY_RATING As Integer
    Private CLEANNESS_RATING As Integer
    Private PEDESTRIAN_RATING As Integer
    Private PRODUCT_DISPLAY As Integer
    Private RATING_PRICE_POSITION As Integer
    Private RATING_INSIDE_PROMO_MERCH As Integer
    Private TYPE_OF_OPERATION As Integer
    Private TYPE_LOCATION As Integer
    Private ACCESS_TYPE As Integer
    Private SERVICE_WINDOWS As Integer
    Private EXTERNAL_SELLING_AREA As Integer
    Private CLERKS As Integer
    Private NO_OF_REGISTERS As Integer
    Private SHELVES As Integer
    Private GONDOLAS_SIZE As Integer  'Value from 1(SMALL_SIZE) to 3 (BIG_SIZE) :...size of Gondolas
    Private GONDOLAS As Integer  'general question for Amount of Gondolas
    Private OPEN_CASE As Integer
    Private COOLER_DOORS As Integer
    Private SEATS As Integer
    Private BREAKFAST_SERVED As Integer
    Private LUNCH_SERVED As Integer
    Private DINNER_SERVED As Integer
    ''' <summary>
    ''' Declared as Byte, so assigning a value from the row that lies outside 0 to 255 raises an
    ''' overflow exception during InitGlobalVarsSuper.
    ''' </summary>
    Private SITE_LOCATION As Byte '1=midPoint block, 2=nearBusStop, 3=CommercialSquare, 4=MSK
    Private P1_VOL As Double
    Private P1_OFFR_ANS As Integer
    Private STORE_TYPE As Integer
    Private SELLING_AREA As Integer
    Private CREDIT_CARD As Integer

    'MKT Sppermarket Avg PRICE

    Private MKT_AVG_PRICE_1 As Double
    Private MKT_AVG_PRICE_2 As Double
    Private MKT_AVG_PRICE_3 As Double
    Private MKT_AVG_PRICE_4 As Double
    Private MKT_AVG_PRICE_5 As Double
    Private MKT_AVG_PRICE_6 As Double
    Private MKT_AVG_PRICE_7 As Double
    Private MKT_AVG_PRICE_8 As Double
    Private MKT_AVG_PRICE_9 As Double

    ''' <summary>
    ''' Copies each needed column of drVarScr into its module field, with missing values passed
    ''' through NZ with a default of 0. Every scoring function depends on these fields, so this must
    ''' run after drVarScr is set and before any score is computed. A column name absent from the
    ''' row makes the indexer throw.
    ''' </summary>
    Private Sub InitGlobalVarsSuper()
        Dim outlId, outlName
        outlId = NZ(drVarScr("OUTL_ID"), 0)
        outlName = NZ(drVarScr("OUTL_NAME"), 0)

        VINOLICOR = NZ(drVarScr("PROD_OFFR_WINE_LIQUOR"), 0) '1 yes, 0 No
        Cigarrillos = NZ(drVarScr("PROD_OFFR_TOBBACO"), 0) '1 yes, 0 No
        Utility_Payment = NZ(drVarScr("PROD_OFFR_PAY_CENTER"), 0) '1 yes, 0 No
        Phone_Cards = NZ(drVarScr("PROD_OFFR_PHONE"), 0) '1 yes, 0 No
        LOTTO = NZ(drVarScr("PROD_OFFR_LOTTO"), 0) '1 yes, 0 No
        ATM = NZ(drVarScr("PROD_OFFR_ATM"), 0) '1 yes, 0 No

        '****************Services******************
        PARK_SPACES_INTERNAL = NZ(drVarScr("PARKING_DEDICATED_CNT"), 0)  '':...No.Parking Spaces
        PARK_SPACES_EXTERNAL = NZ(drVarScr("PARK_SPACES_EXTERNAL"), 0)
        '****************services**************
        'HOURS_OPEN_MON_FRI : Number of hours open vs
        '****************services**************
        'HOURS_OPEN_MON_FRI : Number of hours open vs
        HOURS_OPEN_MON_FRI = NZ(drVarScr("HOURS_MON_FRI"), 0)
        HOURS_OPEN_SAT = NZ(drVarScr("HOURS_SAT"), 0)
        HOURS_OPEN_SUN = NZ(drVarScr("HOURS_SUN"), 0)
        DAY_CLOSED_PER_WEEK = NZ(drVarScr("DAY_CLOSED_PER_WEEK"), 0)
        'store traffic (Fact): store traffic catch only from MKTSR
        ADDRESS1_TRAFFIC = NZ(drVarScr("TRAFFIC_PRIMARY"), 0)
        ADDRESS2_TRAFFIC = NZ(drVarScr("TRAFFIC_SECONDARY"), 0)
        ADDRESS1_BARRIER = NZ(drVarScr("BARRIER_PRIMARY"), 0)
        ADDRESS2_BARRIER = NZ(drVarScr("BARRIER_SECONDARY"), 0)
        ADDRESS1_THRU_LANES = NZ(drVarScr("STREET_LANE_CNT_FRONT"), 0)
        ADDRESS2_THRU_LANES = NZ(drVarScr("STREET_LANE_CNT_SIDE"), 0)
        ADDRESS1_SEMAFORO = NZ(drVarScr("ADDRESS1_SEMAFORO"), 0)
        ADDRESS2_SEMAFORO = NZ(drVarScr("ADDRESS2_SEMAFORO"), 0)
        NEAR_FAR_CORNER = NZ(drVarScr("NEAR_FAR_CORNER"), 0)
        'Store Image & Product Position
        RATING_PRICE_POSITION = NZ(drVarScr("RATING_PRICE_POSITION"), 0)
        INSIDE_APPEARANCE = NZ(drVarScr("RATING_INSIDE_APPEARANCE"), 0)
        EXTERNAL_APPEARANCE = NZ(drVarScr("RATING_BUILDING_APPEARANCE"), 0)
        ACCESSIBILITY_RATING = NZ(drVarScr("RATING_ACC"), 0)
        VISIBILITY_RATING = NZ(drVarScr("RATING_VISIBILITY"), 0)
        CLEANNESS_RATING = NZ(drVarScr("RATING_CLEANNESS"), 0)
        RATING_INSIDE_PROMO_MERCH = NZ(drVarScr("RATING_INSIDE_PROMO_MERCH"), 0)
        'TYPE OF OPERACTION
        TYPE_OF_OPERATION = NZ(drVarScr("TYPE_OF_OPERATION"), 0)
        TYPE_LOCATION = NZ(drVarScr("TYPE_LOCATION"), 0) 'new var type: located (A/B/C/D_Block; Near Bus_Stop; Near Commercial_Square; other)
        SITE_LOCATION = NZ(drVarScr("SITE_LOCATION"), 0) 'new var type: located (A/B/C/D_Block; Near Bus_Stop; Near Commercial_Square; other)
        CLERKS = NZ(drVarScr("NO_CLERKS"), 0)
        NO_OF_REGISTERS = NZ(drVarScr("REGISTER_CNT_REGULAR"), 0)
        SHELVES = NZ(drVarScr("SHELVES"), 0)
        GONDOLAS_SIZE = NZ(drVarScr("GONDOLAS_SIZE"), 0)
        GONDOLAS = NZ(drVarScr("GONDOLAS"), 0)
        OPEN_CASE = NZ(drVarScr("OPEN_CASE"), 0)
        COOLER_DOORS = NZ(drVarScr("COOLER_DOORS"), 0)
        P1_VOL = NZ(drVarScr("P1_VOL"), 0)
        P1_OFFR_ANS = NZ(drVarScr("P1_OFFR_ANS"), 0)

        ' The FORMAT column is stored as STORE_TYPE. SALES_AREA_SIZE becomes SELLING_AREA, which
        ' is used in the square-root term of the facility score.
        STORE_TYPE = NZ(drVarScr("FORMAT"), 0) 'Hero_In/Out
        SELLING_AREA = NZ(drVarScr("SALES_AREA_SIZE"), 0)
        EXTERNAL_SELLING_AREA = NZ(drVarScr("EXTERNAL_SELLING_AREA"), 0)

    End Sub

#End Region
    ''' <summary>
    ''' Returns an array indexed 0 to 4 in both dimensions, in which only row 1, columns 1 to 4
    ''' carry scores. Column 1 is facilities, 2 is merchandising, 3 is price and 4 is traffic; every
    ''' other cell stays 0.
    ''' </summary>
    Public Function Calc_SUPERMARKET_Scores_2012(ByVal My_DR_OUTL_TAC As DataRow) As Integer(,)
        Dim sql As String = "Select * From MKT;"
        ' Loads the MKT table and keeps its first row, if any, in drMKT before the outlet fields
        ' are set.
        dtMKT = queryDataTable(sql) : If dtMKT.Rows.Count > 0 Then drMKT = dtMKT.Rows(0)
        drVarScr = My_DR_OUTL_TAC
        ' This runs outside the Try, so a bad column or a failed conversion here propagates to the
        ' caller instead of showing the message box.
        InitGlobalVarsSuper()

        Dim OutletScores(4, 4) As Integer

        Try
            ' Scores are filled in order. If one throws, the message box appears, cells already
            ' assigned keep their values, and the remaining cells stay 0.
            OutletScores(1, 1) = limit_Var_Range(SUPER_Fac_Score_CL())
            OutletScores(1, 2) = limit_Var_Range(Super_Merchandising_SCORE())
            OutletScores(1, 3) = limit_Var_Range(Price_Score())
            OutletScores(1, 4) = limit_Var_Range(CHILE_SUPER_Traffic())
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Error Calculating Variable Scores :-(...")
        End Try

        Return OutletScores

    End Function

    ''' <summary>
    ''' Builds the facility score as an Integer sum of lookup points for each fixture and rating,
    ''' plus parking and area terms. Because there is no As clause, the result comes back as Object.
    ''' Adding a Double term to the Integer accumulator rounds to the nearest whole number, with
    ''' halves going to the even number.
    ''' </summary>
    Private Function SUPER_Fac_Score_CL()
        '****************Services******************
        Dim SUPER_FACTOR_SCORE As Integer
        Dim Basic_Outlet_Score As Integer = 0 'score previo al scoreTotal=Outlet_Scores

        '-----CONT VAR SCREENING -------
        SUPER_FACTOR_SCORE = 0
        '----------------------

        '---------------------REGISTERS--------------

        '---------------------VAR GM {1 si(curva>90%); 0 sino (curva<=90%)}--------------
        SUPER_FACTOR_SCORE = SUPER_FACTOR_SCORE * 0.25 '{1 si(curva>90%); 0 sino (curva<=90%)}
        If SUPER_FACTOR_SCORE > 10 Then SUPER_FACTOR_SCORE = 10
        Basic_Outlet_Score += SUPER_FACTOR_SCORE


        '----------------------COOLER DOORS--------------
        '----------------------COOLERS var NumCDoors=cant_coolers(bm)--------------------------
        Select Case COOLER_DOORS
            Case 0
                Basic_Outlet_Score += 0
            Case 1
                Basic_Outlet_Score += 6
            Case 2
                Basic_Outlet_Score += 13
            Case 3
                Basic_Outlet_Score += 22
            Case 4
                Basic_Outlet_Score += 28
            Case 5
                Basic_Outlet_Score += 31
            Case 6
                Basic_Outlet_Score += 34
            Case 7
                Basic_Outlet_Score += 37
            Case Else
                Basic_Outlet_Score += 40
        End Select


        '----------------------OPEN CASE--------------
        '----------------------OPEN CASE var
        Select Case OPEN_CASE
            Case 0
                Basic_Outlet_Score += 0
            Case 1
                Basic_Outlet_Score += 5
            Case 2
                Basic_Outlet_Score += 10
            Case 3
                Basic_Outlet_Score += 18
            Case 4
                Basic_Outlet_Score += 22
            Case Else
                Basic_Outlet_Score += 26
        End Select


        '----- GONDOLAS SIZE ---------------------------------------------------------
        '----- GONDOLAS SIZE: SMALL_BIG : 1_3
        '----- GONDOLAS SIZE: SMALL_BIG : 1_3
        Select Case GONDOLAS_SIZE
            Case 1 : Basic_Outlet_Score += 1 'value 1 = SMALL_SIZE
            Case 2 : Basic_Outlet_Score += 2 'value 2 = MIDDLE_SIZE
            Case 3 : Basic_Outlet_Score += 3 'value 3 = BIG_SIZE
            Case Else : Basic_Outlet_Score += 0
        End Select
        '----- GONDOLAS : ( (amount of gondolas) x (size) )
        Basic_Outlet_Score += GONDOLAS * 2 '(amount of gondolas)
        '----- SHELVES: (amount of gondolas)
        Basic_Outlet_Score += SHELVES * 0.5

        ' A rating of 1 lowers the score by 5 and ratings 2 to 5 raise it. Values outside 0 to 5
        ' change nothing.
        Select Case ACCESSIBILITY_RATING
            Case 0
                Basic_Outlet_Score += 0
            Case 1
                Basic_Outlet_Score -= 5
            Case 2
                Basic_Outlet_Score += 5
            Case 3
                Basic_Outlet_Score += 10
            Case 4
                Basic_Outlet_Score += 14
            Case 5
                Basic_Outlet_Score += 17
        End Select


        ' A visibility of 1 costs 3 points and 5 earns 15. Zero or unlisted values add nothing.
        Select Case VISIBILITY_RATING
            Case 1
                Basic_Outlet_Score -= 3
            Case 2
                Basic_Outlet_Score += 3
            Case 3
                Basic_Outlet_Score += 8
            Case 4
                Basic_Outlet_Score += 12
            Case 5
                Basic_Outlet_Score += 15
        End Select

        '----------------------INSIDE APPEARANCE--------------
        Select Case INSIDE_APPEARANCE
            Case 1
                Basic_Outlet_Score -= 1
            Case 2
                Basic_Outlet_Score += 6
            Case 3
                Basic_Outlet_Score += 12
            Case 4
                Basic_Outlet_Score += 18
            Case 5
                Basic_Outlet_Score += 27
        End Select

        '----------------------------- EXTERNAL APPEARANCE
        Select Case EXTERNAL_APPEARANCE
            Case 1
                Basic_Outlet_Score -= 5
            Case 2
                Basic_Outlet_Score += 4
            Case 3
                Basic_Outlet_Score += 10
            Case 4
                Basic_Outlet_Score += 16
            Case 5
                Basic_Outlet_Score += 20
        End Select


        '-------------------Quantity of Registers-------------------
        Select Case NO_OF_REGISTERS
            Case 0
                Basic_Outlet_Score += 0
            Case 1
                Basic_Outlet_Score += 3
            Case 2
                Basic_Outlet_Score += 9
            Case Else
                Basic_Outlet_Score += 13
        End Select
        '------- Full_Service Supermarket Selling Area
        Select Case EXTERNAL_SELLING_AREA
            Case 0
                Basic_Outlet_Score += 0
            Case 1 To 4
                Basic_Outlet_Score += 2
            Case 5 To 10
                Basic_Outlet_Score += 4
            Case Else
                Basic_Outlet_Score += 6
        End Select

        '-----FACT: (SQUARE ROOT(No. Parking Spaces )*20) ----
        'Park_Fact = 0: Si (No. Parking Spaces =0)
        Dim Park_Fact As Double = 0
        ' Internal spaces weigh 0.8 and external 0.2 under the root. For example, 10 internal and
        ' 5 external give sqrt(8 + 1) * 20 = 60 points. The guard keeps an outlet with no parking
        ' at 0.
        If (PARK_SPACES_INTERNAL + PARK_SPACES_EXTERNAL > 0) Then
            Park_Fact = Sqrt(PARK_SPACES_INTERNAL * 0.8 + PARK_SPACES_EXTERNAL * 0.2) * 20
        Else
            Park_Fact = 0
        End If
        Basic_Outlet_Score += Park_Fact
        '------  Total selling areas, including storage areas, Square Meters (100 a 10k) ^ 0.5
        Basic_Outlet_Score += (SELLING_AREA + 1) ^ 0.5

        Return Basic_Outlet_Score


    End Function

    ''' <summary>
    ''' Maps the price position rating 1 to 5 onto 50, 70, 100, 120 or 150 points. Any other rating,
    ''' including 0, scores 0. This is the only input to score column 2 of row 1 (price).
    ''' </summary>
    Private Function Price_Score()
        '-----------------PRICE_SCORE---------------------------
        Dim Price_score_value As Integer = 0
        Select Case RATING_PRICE_POSITION
            Case 1
                Price_score_value = 50
            Case 2
                Price_score_value = 70
            Case 3
                Price_score_value = 100
            Case 4
                Price_score_value = 120
            Case 5
                Price_score_value = 150
        End Select
        Return Price_score_value
    End Function

    ''' <summary>
    ''' Combines opening-hours points, register count and the promo rating into one merchandising
    ''' score. The result is a Double carried in an Object.
    ''' </summary>
    Private Function Super_Merchandising_SCORE()
        Dim TOTAL_Shelf_SCORE As Object = 0
        Dim hrs_mon_fri As Integer = HOURS_OPEN_MON_FRI
        Dim hrs_Sat As Integer = HOURS_OPEN_SAT
        Dim hrs_Sun As Integer = HOURS_OPEN_SUN

        Select Case HOURS_OPEN_MON_FRI
            Case Is <= 12
                hrs_mon_fri *= 3
            Case Is >= 13 And hrs_mon_fri <= 18
                hrs_mon_fri = Round((4.5 * (hrs_mon_fri - 12)) + 36)
            Case Is > 18
                hrs_mon_fri = (10 * (hrs_mon_fri - 18)) + 63
        End Select

        Select Case HOURS_OPEN_SAT
            Case Is <= 12
                hrs_mon_fri *= 3
            Case Is >= 13 And hrs_mon_fri <= 18
                hrs_mon_fri = Round((4.5 * (hrs_mon_fri - 12)) + 36)
            Case Is > 18
                hrs_mon_fri = (10 * (hrs_mon_fri - 18)) + 63
        End Select

        Select Case HOURS_OPEN_SUN
            Case Is <= 12
                hrs_Sun *= 3
            Case Is >= 13 And hrs_Sun <= 18
                hrs_Sun = Round((4.5 * (hrs_Sun - 12)) + 36)
            Case Is > 18
                hrs_Sun = (10 * (hrs_Sun - 18)) + 63
        End Select


        ' Weights the three day-type point values 0.659, 0.185 and 0.156 and divides by 2.6.
        ' Example: weekday 50, Saturday 36 and Sunday 0 give (32.95 + 6.66 + 0) / 2.6, which is
        ' about 15.23.
        Dim Shelf_Var_Avg As Double = ((MonFri_Pts() * 0.659) + (Sat_Pts() * 0.185) + (Sun_Pts() * 0.156)) / 2.6
        '----------------------- Register Factor (SC)
        Dim Reg_Fact As Integer = If(NO_OF_REGISTERS <= 30, NO_OF_REGISTERS, 30)
        '---------------------------------------
        'promo and merchandising: price_Score(RATING_INSIDE_PROMO_MERCH)
        '------------------------------------
        Dim price_value As Integer = 0
        ' A promo rating of 1 costs 4 points, 2 adds 3 and 3 adds 6. Anything else adds 0.
        If RATING_INSIDE_PROMO_MERCH = 1 Then
            price_value = -4
        ElseIf RATING_INSIDE_PROMO_MERCH = 2 Then
            price_value = 3
        ElseIf RATING_INSIDE_PROMO_MERCH = 3 Then
            price_value = 6
        Else
            price_value = 0
        End If

        TOTAL_Shelf_SCORE = Shelf_Var_Avg + Reg_Fact + price_value

        Return TOTAL_Shelf_SCORE
    End Function

    ''' <summary>
    ''' Converts weekday hours to points on a three-slope scale. Up to 12 hours earns 3 per hour, 13
    ''' to 18 hours earns 36 plus 4.5 per hour over 12, and more than 18 earns 63 plus 10 per hour
    ''' over 18. Because Pts is Integer, half values round to even, so 15 hours gives 49.5, stored
    ''' as 50.
    ''' </summary>
    Function MonFri_Pts() As Double

        Dim Pts As Integer = 0
        Dim timeOpen As Double = HOURS_OPEN_MON_FRI

        If timeOpen > 0 Then
            If timeOpen <= 12 Then
                Pts = timeOpen * 3
            End If
            If timeOpen >= 13 And timeOpen <= 18 Then
                Pts = (4.5 * (timeOpen - 12)) + 36
            End If
            If timeOpen > 18 Then
                Pts = (10 * (timeOpen - 18)) + 63
            End If
        Else
            Pts = 0
        End If

        ' Closed-day codes 1 to 5 stand for a weekday, so the points drop by one fifth. For
        ' example, 50 becomes 40.
        If (DAY_CLOSED_PER_WEEK > 0) And (DAY_CLOSED_PER_WEEK <= 5) Then
            Pts = (Pts * 4) / 5
        End If

        Return Pts

    End Function
    ''' <summary>
    ''' Uses the same hours-to-points scale as MonFri_Pts, applied to Saturday hours.
    ''' </summary>
    Function Sat_Pts() As Double

        Dim Pts As Integer = 0
        Dim timeOpen As Double = HOURS_OPEN_SAT

        If timeOpen > 0 Then
            If timeOpen <= 12 Then
                Pts = timeOpen * 3
            End If
            If timeOpen >= 13 And timeOpen <= 18 Then
                Pts = (4.5 * (timeOpen - 12)) + 36
            End If
            If timeOpen > 18 Then
                Pts = (10 * (timeOpen - 18)) + 63
            End If
        Else
            Pts = 0
        End If

        ' Code 6 marks Saturday as closed and removes its points whatever the hours.
        If DAY_CLOSED_PER_WEEK = 6 Then
            Pts = 0
        End If

        Return Pts

    End Function

    ''' <summary>
    ''' Uses the same hours-to-points scale, applied to Sunday hours.
    ''' </summary>
    Function Sun_Pts() As Double

        Dim Pts As Integer = 0
        Dim timeOpen As Double = HOURS_OPEN_SUN

        If timeOpen > 0 Then
            If timeOpen <= 12 Then
                Pts = timeOpen * 3
            End If
            If timeOpen >= 13 And timeOpen <= 18 Then
                Pts = (4.5 * (timeOpen - 12)) + 36
            End If
            If timeOpen > 18 Then
                Pts = (10 * (timeOpen - 18)) + 63
            End If
        Else
            Pts = 0
        End If


        ' Code 7 marks Sunday as closed and removes its points.
        If DAY_CLOSED_PER_WEEK = 7 Then
            Pts = 0
        End If

        Return Pts

    End Function

    ''' <summary>
    ''' Estimates passing traffic from the primary and secondary streets. Each street's count is
    ''' scaled by its lane, traffic-light and barrier factors, and the secondary street counts at
    ''' half weight. The combined value per thousand is multiplied by 30 and raised to the power
    ''' 0.7.
    ''' </summary>
    Private Function CHILE_SUPER_Traffic()
        'Copiar funciones de la traffic de Chile Traffic
        Dim kk = NEAR_FAR_CORNER
        Dim barrier1 = ADDRESS1_BARRIER
        Dim barrier2 = ADDRESS2_BARRIER

        Dim trafadd1 = ADDRESS1_TRAFFIC
        Dim thrulanes1 = ADDRESS1_THRU_LANES
        Dim trafadd2 = ADDRESS2_TRAFFIC
        Dim thrulanes2 = ADDRESS2_THRU_LANES

        Dim semaforo1 = ADDRESS1_SEMAFORO
        Dim semaforo2 = ADDRESS2_SEMAFORO
        Dim sitelocation = SITE_LOCATION

        Dim ac As Object = 0
        Dim bc As Object = 0
        'adjustments for corner situations

        Dim fac1 As Object = 1.0
        Dim fac2 As Object = 1.0

        'adjustments for "Sites that are located on a road/avenue that receives the majority of its traffic from the other side of opposing lanes"
        '    1 = No barrier exists on the road and no physical separation exists between the lanes (a wide empty space in the middle exists)
        '    2 = There is a complete wall in the center of the road that prevents traffic from moving between lanes (no intersections exist in the wall)
        '    3 = There is a semi-complete wall in the center of the road that prevents traffic from moving between lanes (sometimes, intersections exist in the wall)


        'supermarket or Labor location
        'if supermarket - on other side - then traffic on other side divided by 2

        'if MSK- on other side - then traffic on other side divided by 2
        Dim fac As Object = 0.0

        ' This block must run before the fac2 selection below. At site location 4, a barrier code
        ' of 0 or 2 is rewritten to 1, so fac2 becomes 0.5 below, and a code of 1 or 3 (rewritten
        ' or not) halves the secondary traffic.
        If sitelocation = 4 And trafadd2 > 0 Then
            If (barrier2 = 2) Or (barrier2 = 0) Then barrier2 = 1
            If (barrier2 = 1) Or (barrier2 = 3) Then
                trafadd2 = trafadd2 / 2
            End If
        End If

        ' Barrier codes 1 and 3 halve a street's weight and code 2 keeps three quarters of it. Any
        ' other code leaves the weight at 1.
        If (barrier1 = 1) Then
            fac1 = 0.5
        ElseIf (barrier1 = 2) Then
            fac1 = 0.75
        ElseIf (barrier1 = 3) Then
            fac1 = 0.5
        End If
        If (barrier2 = 1) Then
            fac2 = 0.5
        ElseIf (barrier2 = 2) Then
            fac2 = 0.75
        ElseIf (barrier2 = 3) Then
            fac2 = 0.5
        End If

        Dim traffic_driving_factor1 As Object = 1.0
        Dim parking_spaces_factor1 As Object = 1.0
        Dim traffic_driving_factor2 As Object = 1.0
        Dim parking_spaces_factor2 As Object = 1.0
        Dim semaforo_factor1_separado As Object = 1.0 ' para separar efecto de la traffic del semaforo
        Dim semaforo_factor2 As Object = 1.0

        ' More through lanes on the primary street lower its factor by 0.1 per lane from 2 lanes
        ' up. Five or more lanes give 0.6.
        If thrulanes1 = 2 Then
            traffic_driving_factor1 *= 0.9
        ElseIf thrulanes1 = 3 Then
            traffic_driving_factor1 *= 0.8
        ElseIf thrulanes1 = 4 Then
            traffic_driving_factor1 *= 0.7
        ElseIf thrulanes1 > 4 Then
            traffic_driving_factor1 *= 0.6
        End If
        ' Despite its name, parking_spaces_factor1 is the secondary street's multiplier. It uses
        ' the same lane steps, driven by the side street's lane count.
        If thrulanes2 = 2 Then
            parking_spaces_factor1 *= 0.9
        ElseIf thrulanes2 = 3 Then
            parking_spaces_factor1 *= 0.8
        ElseIf thrulanes2 = 4 Then
            parking_spaces_factor1 *= 0.7
        ElseIf thrulanes2 > 4 Then
            parking_spaces_factor1 *= 0.6
        End If


        ' At a corner with a light, the 0.8 here combines with the 1.2 below to give 0.96. A light
        ' without a corner gives 1.2.
        If (kk = 1) And (semaforo1 = 1) Then
            semaforo_factor1_separado *= 0.8 'en caso de estar en esquina y si hay semaforo
        End If
        If semaforo1 = 1 Then semaforo_factor1_separado *= 1.2 ' 1 identifica que si hay semaforo
        If semaforo2 = 1 Then semaforo_factor2 *= 1.2 ' 1 identifica que si hay semaforo


        ' The light factors are folded into each street's multiplier before traffic is summed.
        traffic_driving_factor1 *= semaforo_factor1_separado
        parking_spaces_factor1 *= semaforo_factor2

        'difine season
        Dim summer As Object = 0


        Dim sumtrafficadd1 As Object = 0.0
        Dim sumtrafficadd2 As Object = 0.0
        Dim seasonal_factor As Object = 1.0

        ' The summer code selects a multiplier of 1 to 1.7. While summer is 0, both street sums
        ' use a factor of 1.
        If summer = 0 Then
            seasonal_factor = 1
        ElseIf (summer = 1) Then
            seasonal_factor = 1.1
        ElseIf (summer = 2) Then
            seasonal_factor = 1.2
        ElseIf (summer = 3) Then
            seasonal_factor = 1.4
        ElseIf (summer = 4) Then
            seasonal_factor = 1.7
        ElseIf (summer = 5) Then
            seasonal_factor = 1
        End If

        Dim traffic_Sided_Factor1 As Object = seasonal_factor * traffic_driving_factor1
        Dim parking_Sided_Factor1 As Object = seasonal_factor * parking_spaces_factor1


        If summer = 0 Then
            sumtrafficadd1 = trafadd1 * 1 * traffic_driving_factor1
        ElseIf summer = 1 Then
            sumtrafficadd1 = trafadd1 * 1.1 * traffic_driving_factor1
        ElseIf summer = 2 Then
            sumtrafficadd1 = trafadd1 * 1.2 * traffic_driving_factor1
        ElseIf summer = 3 Then
            sumtrafficadd1 = trafadd1 * 1.4 * traffic_driving_factor1
        ElseIf summer = 4 Then
            sumtrafficadd1 = trafadd1 * 1.7 * traffic_driving_factor1
        ElseIf summer = 5 Then
            sumtrafficadd1 = trafadd1 * 1 * traffic_driving_factor1
        End If


        If summer = 0 Then
            sumtrafficadd2 = trafadd2 * 1 * parking_spaces_factor1
        ElseIf summer = 1 Then
            sumtrafficadd2 = trafadd2 * 1.1 * parking_spaces_factor1
        ElseIf summer = 2 Then
            sumtrafficadd2 = trafadd2 * 1.2 * parking_spaces_factor1
        ElseIf summer = 3 Then
            sumtrafficadd2 = trafadd2 * 1.4 * parking_spaces_factor1
        ElseIf summer = 4 Then
            sumtrafficadd2 = trafadd2 * 1.7 * parking_spaces_factor1
        ElseIf summer = 5 Then
            sumtrafficadd2 = trafadd2 * 1 * parking_spaces_factor1
        End If

        'ope supermercado label=0:24<;  label=1:24=>
        'ope labor label=0:70<;  label=1:70=>
        'ope supermercado(weekend + pm) label=0:x<;  label=1:x=>

        fac = ((30 * ((sumtrafficadd1 / 1000 * fac1 * 1) + (sumtrafficadd2 / 1000 * fac2 * (0.5 + ac * 0.5)))) ^ 0.7)


        Dim x1 As Object = fac
        Dim x2 As Object = x1

        ' Assigning to the function name sets the return value, which is the Double held in fac.
        CHILE_SUPER_Traffic = x2

    End Function

End Module

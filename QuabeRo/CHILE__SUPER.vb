' Computes four component scores (facilities, merchandising, price and traffic) for supermarket
' outlets and writes them into the VVSR table. Calc_SUPE_Scores_Chile loads the VVSR, MKT and OUTL
' tables, then for each outlet row copies its columns into module-level fields through
' InitGlobalVars. The four score functions take no parameters and read those fields, so
' InitGlobalVars must run for a row before they are called for it. Each result goes into the
' matching in-memory VVSR row with a floor of 10, and the whole table is saved in one
' BatchUpdate_VVSR call at the end.
Imports System.Data
Imports System.Windows.Forms
Imports BraviVel.BD
Imports MySql.Data.MySqlClient

Module CHILE__SUPER
#Region "DEFINICION DE VARIABLES GLOBALES"

    ''' <summary>
    ''' drVarScr holds the outlet row currently being scored; InitGlobalVars reads every field value
    ''' from it, so it must be set before that call.
    ''' </summary>
    Dim drVarScr, drD, drMKT As DataRow
    Dim OUTL_NAME As String
    ''' <summary>
    ''' Per-outlet inputs shared by the score functions; they are overwritten for each outlet, so a
    ''' value left over from the previous row survives only if InitGlobalVars does not reassign it.
    ''' </summary>
    Dim PROX_TAXI, PROX_SCHOOLS, PROX_COMMERCIAL_SQUARE, PROX_BANK, PROX_BUSS, _
    VINOLICOR, Cigarrillos, telefonos, Cerveza, Verduras, Utility_Payment, Phone_Cards, LOTTO, ATM, PIZZA, _
    HAMBURGER, BALADAS, BURRITAS, TACOS, ENCHILADAS, PAN_FRIJOLES, CHICKEN, _
    HOTDOGS, SANDWICH, PARK_SPACES_INTERNAL, PARK_SPACES_EXTERNAL, _
    HOURS_OPEN_MON_FRI, HOURS_OPEN_SAT, HOURS_OPEN_SUN, _
    ADDRESS1_TRAFFIC, ADDRESS2_TRAFFIC, ADDRESS1_BARRIER, ADDRESS2_BARRIER, _
    ADDRESS1_THRU_LANES, ADDRESS2_THRU_LANES, ADDRESS1_SEMAFORO, ADDRESS2_SEMAFORO, _
    NEAR_FAR_CORNER As Integer

    Dim PRICE_1, PRICE_2, PRICE_3, PRICE_4, PRICE_5, PRICE_6, PRICE_7, PRICE_8, PRICE_9 As Double
    Dim INSIDE_APPEARANCE, EXTERNAL_APPEARANCE, ACCESSIBILITY_RATING, VISIBILITY_RATING, _
    CLEANNESS_RATING, PEDESTRIAN_RATING, PRODUCT_DISPLAY, _
    RATING_PRICE_POSITION, RATING_INSIDE_PROMO_MERCH, _
    TYPE_OF_OPERATION, TYPE_LOCATION, _
    ACCESS_TYPE, SERVICE_WINDOWS, EXTERNAL_SELLING_AREA, _
    CLERKS, NO_OF_REGISTERS, SHELVES, GONDOLAS_SIZE, GONDOLAS, OPEN_CASE, COOLER_DOORS, _
    SEATS, BREAKFAST_SERVED, LUNCH_SERVED, DINNER_SERVED As Integer
    ''' <summary>
    ''' Read by the traffic score as the bidirectional flag, where the value 4 triggers the
    ''' side-street halving; as a Byte, a column value outside 0 to 255 fails on assignment.
    ''' </summary>
    Dim SITE_LOCATION As Byte
    Dim P1_VOL As Double
    Dim P1_OFFR_ANS As Integer

    Dim STORE_TYPE As Integer
    Dim SELLING_AREA As Integer
    Dim CREDIT_CARD As Integer

    Dim MKT_AVG_PRICE_1, MKT_AVG_PRICE_2, MKT_AVG_PRICE_3, MKT_AVG_PRICE_4, MKT_AVG_PRICE_5, _
    MKT_AVG_PRICE_6, MKT_AVG_PRICE_7, MKT_AVG_PRICE_8, MKT_AVG_PRICE_9 As Double

    Dim con As New MySqlConnection
    Dim cmd As New MySqlCommand
    Dim da As New MySqlDataAdapter
    Dim dt, dtMKT, dtVVSR As New DataTable
    Dim ds As New DataSet
#End Region

    'definicion de las variables Globales
    Private Sub InitGlobalVars()
        ' Each column below passes through NZ with a default of 0 and is then implicitly converted
        ' to the field's type, so a non-numeric value raises an exception at that point.
        Dim outlId = NZ(drVarScr.Item("OUTL_ID"), 0)
        Dim outlName = NZ(drVarScr.Item("OUTL_NAME"), 0)

        '---------------------------------------------------------------------variables from VARIABLES SCREENS

        VINOLICOR = NZ(drVarScr.Item("PROD_OFFR_WINE_LIQUOR"), 0)
        Cigarrillos = NZ(drVarScr.Item("PROD_OFFR_TOBBACO"), 0)
        Utility_Payment = NZ(drVarScr.Item("PROD_OFFR_PAY_CENTER"), 0)
        Phone_Cards = NZ(drVarScr.Item("PROD_OFFR_PHONE"), 0)
        LOTTO = NZ(drVarScr.Item("PROD_OFFR_LOTTO"), 0)
        ATM = NZ(drVarScr.Item("PROD_OFFR_ATM"), 0)

        PARK_SPACES_INTERNAL = NZ(drVarScr.Item("PARKING_DEDICATED_CNT"), 0)
        PARK_SPACES_EXTERNAL = NZ(drVarScr.Item("PARK_SPACES_EXTERNAL"), 0)
        HOURS_OPEN_MON_FRI = NZ(drVarScr.Item("HOURS_MON_FRI"), 0)
        HOURS_OPEN_SAT = NZ(drVarScr.Item("HOURS_SAT"), 0)
        HOURS_OPEN_SUN = NZ(drVarScr.Item("HOURS_SUN"), 0)

        ADDRESS1_TRAFFIC = NZ(drVarScr.Item("TRAFFIC_PRIMARY"), 0)
        ADDRESS2_TRAFFIC = NZ(drVarScr.Item("TRAFFIC_SECONDARY"), 0)
        ADDRESS1_BARRIER = NZ(drVarScr.Item("BARRIER_PRIMARY"), 0)
        ADDRESS2_BARRIER = NZ(drVarScr.Item("BARRIER_SECONDARY"), 0)
        ADDRESS1_THRU_LANES = NZ(drVarScr.Item("STREET_LANE_CNT_FRONT"), 0)
        ADDRESS2_THRU_LANES = NZ(drVarScr.Item("STREET_LANE_CNT_SIDE"), 0)
        ADDRESS1_SEMAFORO = NZ(drVarScr.Item("ADDRESS1_SEMAFORO"), 0)
        ADDRESS2_SEMAFORO = NZ(drVarScr.Item("ADDRESS2_SEMAFORO"), 0)
        NEAR_FAR_CORNER = NZ(drVarScr.Item("NEAR_FAR_CORNER"), 0)

        RATING_PRICE_POSITION = NZ(drVarScr.Item("RATING_PRICE_POSITION"), 0)
        INSIDE_APPEARANCE = NZ(drVarScr.Item("RATING_INSIDE_APPEARANCE"), 0)
        EXTERNAL_APPEARANCE = NZ(drVarScr.Item("RATING_BUILDING_APPEARANCE"), 0)
        ACCESSIBILITY_RATING = NZ(drVarScr.Item("RATING_ACC"), 0)
        VISIBILITY_RATING = NZ(drVarScr.Item("RATING_VISIBILITY"), 0)
        CLEANNESS_RATING = NZ(drVarScr.Item("RATING_CLEANNESS"), 0)
        RATING_INSIDE_PROMO_MERCH = NZ(drVarScr.Item("RATING_INSIDE_PROMO_MERCH"), 0)

        TYPE_OF_OPERATION = NZ(drVarScr.Item("TYPE_OF_OPERATION"), 0)
        TYPE_LOCATION = NZ(drVarScr.Item("TYPE_LOCATION"), 0)

        SITE_LOCATION = NZ(drVarScr.Item("SITE_LOCATION"), 0)
        CLERKS = NZ(drVarScr.Item("NO_CLERKS"), 0)
        NO_OF_REGISTERS = NZ(drVarScr.Item("REGISTER_CNT_REGULAR"), 0)
        SHELVES = NZ(drVarScr.Item("SHELVES"), 0)
        GONDOLAS_SIZE = NZ(drVarScr.Item("GONDOLAS_SIZE"), 0)
        GONDOLAS = NZ(drVarScr.Item("GONDOLAS"), 0)
        OPEN_CASE = NZ(drVarScr.Item("OPEN_CASE"), 0)
        COOLER_DOORS = NZ(drVarScr.Item("COOLER_DOORS"), 0)

        P1_VOL = NZ(drVarScr.Item("P1_VOL"), 0)
        P1_OFFR_ANS = NZ(drVarScr.Item("P1_OFFR_ANS"), 0)

        STORE_TYPE = NZ(drVarScr.Item("FORMAT"), 0)

        SELLING_AREA = NZ(drVarScr.Item("SALES_AREA_SIZE"), 0)
        EXTERNAL_SELLING_AREA = NZ(drVarScr.Item("EXTERNAL_SELLING_AREA"), 0)
    End Sub

    ''' <summary>
    ''' Scores every OUTL row whose P1_OFFR_ANS is 1 and stores the results in VVSR; an empty MKT
    ''' table stops the run before anything is read or saved.
    ''' </summary>
    Public Sub Calc_SUPE_Scores_Chile()
        Dim rows() As DataRow
        Dim rowVVSR, row As DataRow
        Dim ds_vvsr As New DataSet

        ' VVSR is loaded whole so rows can be edited in memory and written back together after the
        ' loop.
        ds_vvsr = queryDataSet("Select * From VVSR;")
        dtMKT = queryDataTable("Select * From MKT;")

        'try to get one record, exit sub if fails
        If dtMKT.Rows.Count > 0 Then
            drMKT = dtMKT.Rows(0)
        Else
            MsgBox("Market table is empty.  Execution terminates...")
            Exit Sub
        End If

        dt = queryDataTable("Select * from OUTL;")

        If dt.Rows.Count > 0 Then
            drVarScr = dt.Rows(0)

            InitGlobalVars()

            If dt.Rows.Count > 0 Then
                Dim i2, c, Fac_Scr, Traffic_SCR, Merch_SCR, Price_SCR As Double

                For i As Integer = 0 To dt.Rows.Count - 1
                    ' InitGlobalVars runs before the Try, so a conversion failure here ends the
                    ' whole run instead of skipping just this outlet.
                    drVarScr = dt.Rows(i)
                    InitGlobalVars()
                    Try
                        If P1_OFFR_ANS = 1 Then
                            Fac_Scr = SUPER_Fac_Score_CL()
                            Merch_SCR = Super_Merchandising_SCORE()
                            Price_SCR = Price_Score()
                            Traffic_SCR = CHILE_SUPER_Traffic()

                            ' Only the first VVSR row with this OUTL_ID and Ref_Prod 1 is updated;
                            ' an outlet without such a row is scored but nothing is stored.
                            rows = ds_vvsr.Tables(0).Select("OUTL_ID=" & drVarScr("OUTL_ID") & " And Ref_Prod= 1")

                            If rows.Length > 0 Then
                                ' Scores at or below 10 are stored as 10, for example a price
                                ' score of 0 from a missing rating becomes 10.
                                rows(0).Item("Fac_Scr") = If(Fac_Scr > 10, Fac_Scr, 10)
                                rows(0).Item("Merch_SCR") = If(Merch_SCR > 10, Merch_SCR, 10)
                                rows(0).Item("Price_SCR") = If(Price_SCR > 10, Price_SCR, 10)
                                rows(0).Item("Traffic_SCR") = If(Traffic_SCR > 10, Traffic_SCR, 10)
                            End If
                        End If

                    Catch ex As Exception
                        ' A failure in one outlet is reported and the loop moves on to the next
                        ' outlet.
                        MessageBox.Show(ex.ToString, "Error in variable calculation.  Please check your data...")
                    End Try
                Next
            End If
        End If

        Try
            ' Saving happens once, after all outlets, so edits from rows that succeeded are
            ' written even if others failed.
            If (BatchUpdate_VVSR(ds_vvsr.Tables(0)) = False) Then
                MsgBox("error updating VVSR")
                Exit Sub
            End If
        Catch Exc As Exception
            MsgBox(Exc.Message)
        End Try

        dt.Dispose()
        dtMKT.Dispose()

    End Sub 'Subrutina que permite el recalculo de los componentes SCOREs

    ''' <summary>
    ''' Adds points from fixed lookup tables for fixtures, ratings, registers and external area,
    ''' then a parking term and a sales-area term; Score is an Integer, so each fractional addition
    ''' is rounded to the nearest whole number, ties to even.
    ''' </summary>
    Function SUPER_Fac_Score_CL()
        Dim T1, T2 As Double
        Dim whitespace As Integer
        Dim Score As Integer = 0

        whitespace = 0
        whitespace = whitespace * 0.25
        If whitespace > 10 Then
            whitespace = 10
        End If

        Score = Score + whitespace

        ' Cooler doors add 0 to 40 points with shrinking steps, for example 3 doors add 22 and 8
        ' or more add 40.
        Select Case COOLER_DOORS
            Case 0 : Score = Score + 0
            Case 1 : Score = Score + 6
            Case 2 : Score = Score + 13
            Case 3 : Score = Score + 22
            Case 4 : Score = Score + 28
            Case 5 : Score = Score + 31
            Case 6 : Score = Score + 34
            Case 7 : Score = Score + 37
            Case Else : Score = Score + 40
        End Select

        Select Case OPEN_CASE
            Case 0 : Score = Score + 0
            Case 1 : Score = Score + 5
            Case 2 : Score = Score + 10
            Case 3 : Score = Score + 18
            Case 4 : Score = Score + 22
            Case Else : Score = Score + 26
        End Select

        Select Case GONDOLAS_SIZE
            Case 1 : Score = Score + 1
            Case 2 : Score = Score + 2
            Case 3 : Score = Score + 3
            Case Else : Score = Score + 0
        End Select

        ' Each gondola adds 2 and each shelf adds 0.5, for example 3 shelves add 1.5, which the
        ' Integer rounding turns into 2 points.
        Score = Score + GONDOLAS * 2
        Score = Score + SHELVES * 0.5

        ' Ratings 1 to 5 are expected; a rating of 1 subtracts points, and any value outside the
        ' listed cases adds nothing.
        Select Case ACCESSIBILITY_RATING
            Case 0 : Score = Score + 0
            Case 1 : Score = Score - 5
            Case 2 : Score = Score + 5
            Case 3 : Score = Score + 10
            Case 4 : Score = Score + 14
            Case 5 : Score = Score + 17
        End Select

        Select Case VISIBILITY_RATING
            Case 1 : Score = Score - 3
            Case 2 : Score = Score + 3
            Case 3 : Score = Score + 8
            Case 4 : Score = Score + 12
            Case 5 : Score = Score + 15
        End Select

        Select Case INSIDE_APPEARANCE
            Case 1 : Score = Score - 1
            Case 2 : Score = Score + 6
            Case 3 : Score = Score + 12
            Case 4 : Score = Score + 18
            Case 5 : Score = Score + 27
        End Select

        Select Case EXTERNAL_APPEARANCE
            Case 1 : Score = Score - 5
            Case 2 : Score = Score + 4
            Case 3 : Score = Score + 10
            Case 4 : Score = Score + 16
            Case 5 : Score = Score + 20
        End Select

        Select Case NO_OF_REGISTERS
            Case 0 : Score = Score + 0
            Case 1 : Score = Score + 3
            Case 2 : Score = Score + 9
            Case Else : Score = Score + 13
        End Select

        Select Case EXTERNAL_SELLING_AREA
            Case 0 : Score = Score + 0
            Case 1, 2, 3, 4 : Score = Score + 2
            Case 5, 6, 7, 8, 9, 10 : Score = Score + 4
            Case Else : Score = Score + 6
        End Select

        T1 = 0
        If PARK_SPACES_INTERNAL + PARK_SPACES_EXTERNAL > 0 Then
            ' Internal spaces weigh 0.8 and external 0.2 under a square root, so 10 internal and 5
            ' external give sqrt(8 + 1) * 20 = 60 points.
            T1 = Math.Sqrt((PARK_SPACES_INTERNAL * 0.8) + (PARK_SPACES_EXTERNAL * 0.2)) * 20
        Else
            T1 = 0
        End If

        Score = Score + T1
        ' The sales area adds its square root after adding 1, for example an area of 99 adds 10
        ' and an area of 0 adds 1.
        Score = Score + ((SELLING_AREA + 1) ^ 0.5)
        Return Score
    End Function

    ''' <summary>
    ''' Maps the price position rating 1 to 5 onto 50, 70, 100, 120 or 150; any other value leaves
    ''' 0.
    ''' </summary>
    Function Price_Score()
        Dim Score = 0
        Select Case RATING_PRICE_POSITION
            Case 1
                Score = 50
            Case 2
                Score = 70
            Case 3
                Score = 100
            Case 4
                Score = 120
            Case 5
                Score = 150
        End Select
        Return Score
    End Function

    ''' <summary>
    ''' Result is a weighted hours value plus the register count capped at 30 plus a promotion
    ''' adjustment.
    ''' </summary>
    Function Super_Merchandising_SCORE()

        Dim MonFridayScore, SaturdayScore, SunDayScore As Double
        Dim T1, T2, T3, T4, T5, W1 As Integer
        Dim Score As Object = 0
        T1 = HOURS_OPEN_MON_FRI
        Select Case HOURS_OPEN_MON_FRI
            Case Is <= 12
                ' Up to 12 hours open score 3 points per hour, for example 10 hours give 30.
                T1 = T1 * 3
            Case Is >= 13 And T1 <= 18
                T1 = 4.5 * (T1 - 12) + 36
            Case Is > 18
                T1 = 10 * (T1 - 18) + 63
        End Select

        T2 = HOURS_OPEN_SAT
        Select Case HOURS_OPEN_SAT
            Case Is <= 12
                T1 = T1 * 3
            Case Is >= 13 And T1 <= 18
                T1 = 4.5 * (T1 - 12) + 36
            Case Is > 18
                T1 = 10 * (T1 - 18) + 63
        End Select

        T3 = HOURS_OPEN_SUN
        Select Case HOURS_OPEN_SUN
            Case Is <= 12
                T3 = T3 * 3
            Case Is >= 13 And T3 <= 18
                T3 = 4.5 * (T3 - 12) + 36
            Case Is > 18
                T3 = 10 * (T3 - 18) + 63
        End Select

        ' The weights 0.659, 0.185 and 0.156 sum to 1, so if all three ChileSuper point functions
        ' return 26 the weighted sum is 26 and dividing by 2.6 gives 10.
        MonFridayScore = (ChileSuper.MonFri_Pts() * 0.659 + ChileSuper.Sat_Pts() * 0.185 + ChileSuper.Sun_Pts() * 0.156) / 2.6

        ' The register count stops counting above 30, so 45 registers add 30 points.
        T5 = If(NO_OF_REGISTERS > 30, 30, NO_OF_REGISTERS)

        W1 = 0
        ' Promotion rating 1 subtracts 4, 2 adds 3, 3 adds 6, and any other value adds nothing.
        If RATING_INSIDE_PROMO_MERCH = 1 Then
            W1 = -4
        ElseIf RATING_INSIDE_PROMO_MERCH = 2 Then
            W1 = 3
        ElseIf RATING_INSIDE_PROMO_MERCH = 3 Then
            W1 = 6
        Else
            W1 = 0
        End If

        Score = MonFridayScore + T5 + W1
        Return Score
    End Function

    ''' <summary>
    ''' Builds a forward traffic count for the front and side streets from the raw counts, barrier,
    ''' lane and traffic light factors, then compresses their sum with a 0.7 power.
    ''' </summary>
    Function CHILE_SUPER_Traffic()
        'se requiere el barrier negative para direcciones laterales cuando el trafico es bidirecional
        'Ej. si SITE_LOCATION = 4 (Otro) entonces subtraer de los vehiculos la mitad del trafico de la 
        'categoria lateral cuando este conteo tuvo bidereccional.

        Dim Location_Type As Object = 0

        Dim Traffic, Traffic_N1, Traffic_N2, Traffic_S1, Traffic_S2, AdtlTraffic, TrafficCalc, _
        AdtlTrafficCalc, Barrier, Barrier_N1, Barrier_N2, Barrier_S1, Barrier_S2, _
        Neg_Traffic, Neg_Traffic_N1, Neg_Traffic_N2, Neg_Traffic_S1, Neg_Traffic_S2, _
        AdtlNeg_Traffic, AdtlNeg_Traffic_N1, AdtlNeg_Traffic_N2, AdtlNeg_Traffic_S1, AdtlNeg_Traffic_S2 As Object

        Dim S1, S2, S1A, S2A, WidePole, WidePole_N1, WidePole_N2, WidePole_S1, _
          WidePole_S2, Speed, Speed_N1, Speed_N2, Speed_S1, Speed_S2, Lanes, Lanes_N1, _
          Lanes_N2, Lanes_S1, Lanes_S2, Semaforo, Semaforo_N1, Semaforo_N2, Semaforo_S1, Semaforo_S2, holdsite, holdbarrier, holdNeg_Barrier, _
         TrafficFwd, TrafficFwd_N1, TrafficFwd_N2, TrafficFwd_S1, TrafficFwd_S2, TrafFwdStores, TrafExternStores, TrafficDeter, _
         TrafficDeter_N1, TrafficDeter_N2, TrafficDeter_S1, TrafficDeter_S2, _
        OneWay, OneWay_N1, OneWay_N2, OneWay_S1, OneWay_S2, _
        NO_OF_ATMs, traffic_ramper, LiqOffr, TrafficScore1, TrafficScore, Corner As Object
        Dim Bidirectional As Object

        Corner = NEAR_FAR_CORNER

        Barrier = ADDRESS1_BARRIER
        Barrier_N1 = ADDRESS2_BARRIER

        Traffic = ADDRESS1_TRAFFIC
        Lanes = ADDRESS1_THRU_LANES
        Traffic_N1 = ADDRESS2_TRAFFIC
        Lanes_N1 = ADDRESS2_THRU_LANES

        Semaforo = ADDRESS1_SEMAFORO
        Semaforo_N1 = ADDRESS2_SEMAFORO
        ' SITE_LOCATION is read here as the bidirectional flag tested in the next block.
        Bidirectional = SITE_LOCATION

        Neg_Traffic = 0
        Neg_Traffic_N1 = 0
        WidePole = 1.0
        WidePole_N1 = 1.0
        TrafficScore1 = 0.0


        ' When the site code is 4 and side traffic exists, a barrier of 0 or 2 is treated as 1,
        ' and a barrier of 1 or 3 then halves the side count. Either way the side street ends up
        ' with a 0.5 pole factor.
        If Bidirectional = 4 And Traffic_N1 > 0 Then
            If Barrier_N1 = 2 Or Barrier_N1 = 0 Then
                Barrier_N1 = 1
            End If
            If Barrier_N1 = 1 Or Barrier_N1 = 3 Then
                Traffic_N1 = Traffic_N1 / 2
            End If
        End If
        'Barrier Vars

        If Barrier = 1 Then    'Tiene Barrera 4 vias , ancha
            WidePole = 0.5
        ElseIf Barrier = 2 Then  ' 4 vias, delgada
            WidePole = 0.75
        ElseIf Barrier = 3 Then ' 4- vias (2 vias por lado
            WidePole = 0.5
        End If
        If Barrier_N1 = 1 Then  'Tiene barrera 4 vias, ancha
            WidePole_N1 = 0.5
        ElseIf Barrier_N1 = 2 Then
            WidePole_N1 = 0.75  '4 vias , delgada
        ElseIf Barrier_N1 = 3 Then '4-vias ( 2 vias por lado)
            WidePole_N1 = 0.5
        End If

        'Variables for Passing cars %
        S1 = 1.0
        S2 = 1.0
        S1A = 1.0
        S2A = 1.0
        Speed = 1.0
        Speed_N1 = 1.0

        ' Each extra lane lowers the passing-car share: 2 lanes give 0.9, 3 give 0.8, 4 give 0.7,
        ' more than 4 give 0.6, and 0 or 1 lane keep 1.0.
        If Lanes = 2 Then
            S1 = S1 * 0.9
        ElseIf Lanes = 3 Then
            S1 = S1 * 0.8
        ElseIf Lanes = 4 Then
            S1 = S1 * 0.7
        ElseIf Lanes > 4 Then
            S1 = S1 * 0.6
        End If
        If Lanes_N1 = 2 Then
            S2 = S2 * 0.9
        ElseIf Lanes_N1 = 3 Then
            S2 = S2 * 0.8
        ElseIf Lanes_N1 = 4 Then
            S2 = S2 * 0.7
        ElseIf Lanes_N1 > 4 Then
            S2 = S2 * 0.6
        End If
        ' A front traffic light multiplies speed by 1.2; with the corner flag also 1 it first
        ' takes 0.8, so the combined factor is 0.8 * 1.2 = 0.96.
        If Corner = 1 And Semaforo = 1 Then
            Speed = Speed * 0.8
        End If
        If Semaforo = 1 Then
            Speed = Speed * 1.2
        End If
        If Semaforo_N1 = 1 Then
            Speed_N1 = Speed_N1 * 1.2
        End If

        S1 = S1 * Speed
        S2 = S2 * Speed_N1

        TrafficFwd = 0.0
        TrafficFwd_N1 = 0.0
        traffic_ramper = 1.0

        ' Location_Type is set to 0 above, so the first branch applies and the multiplier is 1.0.
        If Location_Type = 0 Then
            traffic_ramper = 1.0
        ElseIf Location_Type = 1 Then
            traffic_ramper = 1.1
        ElseIf Location_Type = 2 Then
            traffic_ramper = 1.2
        ElseIf Location_Type = 3 Then
            traffic_ramper = 1.4
        ElseIf Location_Type = 4 Then
            traffic_ramper = 1.7
        ElseIf Location_Type = 5 Then
            traffic_ramper = 1.0
        End If
        TrafficCalc = traffic_ramper * S1
        AdtlTrafficCalc = traffic_ramper * S2


        If Location_Type = 0 Then
            TrafficFwd = Traffic * 1.0 * S1
        ElseIf Location_Type = 1 Then
            TrafficFwd = Traffic * 1.1 * S1
        ElseIf Location_Type = 2 Then
            TrafficFwd = Traffic * 1.2 * S1
        ElseIf Location_Type = 3 Then
            TrafficFwd = Traffic * 1.4 * S1
        ElseIf Location_Type = 4 Then
            TrafficFwd = Traffic * 1.7 * S1
        ElseIf Location_Type = 5 Then
            TrafficFwd = Traffic * 1.0 * S1
        End If
        If Location_Type = 0 Then
            TrafficFwd_N1 = Traffic_N1 * 1.0 * S2
        ElseIf Location_Type = 1 Then
            TrafficFwd_N1 = Traffic_N1 * 1.1 * S2
        ElseIf Location_Type = 2 Then
            TrafficFwd_N1 = Traffic_N1 * 1.2 * S2
        ElseIf Location_Type = 3 Then
            TrafficFwd_N1 = Traffic_N1 * 1.4 * S2
        ElseIf Location_Type = 4 Then
            TrafficFwd_N1 = Traffic_N1 * 1.7 * S2
        ElseIf Location_Type = 5 Then
            TrafficFwd_N1 = Traffic_N1 * 1.0 * S2
        End If

        ' Front traffic counts in thousands at full weight and side traffic at half weight because
        ' Neg_Traffic is 0; for example 10000 front cars with 2 lanes, no light, no barrier and no
        ' side traffic give 9000, then (30 * 9) ^ 0.7, about 50.3.
        TrafficScore1 = (30 * (((TrafficFwd / 1000) * WidePole * 1) + (TrafficFwd_N1 / 1000) * WidePole_N1 * (0.5 + (Neg_Traffic * 0.5)))) ^ 0.7

        TrafficScore = TrafficScore1
        ' Assigning to the function name sets the return value.
        CHILE_SUPER_Traffic = TrafficScore
    End Function

End Module

' Computes four scores for retail outlets (facility, merchandising, price and traffic) and writes
' them back to the database. Each Honduras_VAR_Scores overload loads outlet rows and the first MKT
' row. For each outlet row, InitGlobalVars copies the row's columns and the market average prices
' into module-level fields. The four P1VS*_VAR_SCR_Result functions then turn those fields into
' rounded integer scores, and the caller raises each to at least 10 and saves it with an UPDATE.
' Because all scoring reads this shared module state, any scoring function reflects only the row
' most recently loaded by InitGlobalVars.
Imports System.Windows.Forms
Imports BraviVel.BD

Public Module Honduras_Var


    ''' <summary>
    ''' The outlet row being scored. It is set by the Honduras_VAR_Scores loops before
    ''' InitGlobalVars reads it.
    ''' </summary>
    Private drVarScr As DataRow
    Private drD As DataRow
    ''' <summary>
    ''' The market row holding MKT_AVG_PRICE_1 to MKT_AVG_PRICE_9. It must be assigned before
    ''' InitGlobalVars runs, because that method reads from it unconditionally.
    ''' </summary>
    Private drMKT As DataRow


    Private EDS_ID As String
    ''' <summary>
    ''' These fields, through CREDIT_CARD, are overwritten for every outlet row by InitGlobalVars
    ''' and read by the score functions.
    ''' </summary>
    Private PROX_TAXI As Integer
    Private PROX_SCHOOLS As Integer
    Private PROX_COMMERCIAL_SQUARE As Integer
    Private PROX_BANK As Integer
    Private PROX_BUSS As Integer


    Private VINOLICOR As Integer
    Private Cigarrillos As Integer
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

    Private PARK_SPACES_INTERNAL As Integer
    Private PARK_SPACES_EXTERNAL As Integer
    Private HOURS_OPEN_MON_FRI As Integer
    Private HOURS_OPEN_SAT As Integer
    Private HOURS_OPEN_SUN As Integer

    Private ADDRESS1_TRAFFIC As Integer
    Private ADDRESS2_TRAFFIC As Integer
    Private ADDRESS1_BARRIER As Integer
    Private ADDRESS2_BARRIER As Integer
    Private ADDRESS1_THRU_LANES As Integer
    Private ADDRESS2_THRU_LANES As Integer
    Private ADDRESS1_SEMAFORO As Integer
    Private ADDRESS2_SEMAFORO As Integer
    Private NEAR_FAR_CORNER As Integer


    ''' <summary>
    ''' Outlet prices for nine reference items. They are compared one-to-one with MKT_AVG_PRICE_1 to
    ''' MKT_AVG_PRICE_9 in HondurasPriceScore.
    ''' </summary>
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
    Private PRODUCT_DIVERSITY As Integer
    Private PRODUCT_DISPLAY As Integer
    Private TYPE_OF_OPERATION As Integer
    Private TYPE_LOCATION As Integer
    Private ACCESS_TYPE As Integer
    Private SERVICE_WINDOWS As Integer
    Private EXTERNAL_SELLING_AREA As Integer
    Private CLERKS As Integer
    Private NO_OF_REGISTERS As Integer
    Private SHELVES As Integer
    Private GONDOLAS_SIZE As Integer
    Private GONDOLAS As Integer
    Private OPEN_CASE As Integer
    Private COOLER_DOORS As Integer
    Private SEATS As Integer
    Private BREAKFAST_SERVED As Integer
    Private LUNCH_SERVED As Integer
    Private DINNER_SERVED As Integer
    Private P1_VOL As Double
    Private P1_OFFR_ANS As Integer
    Private STORE_TYPE As Integer
    Private SELLING_AREA As Integer
    Private CREDIT_CARD As Integer

    ''' <summary>
    ''' Market averages per item. The parameterless Honduras_VAR_Scores refreshes them from OUTL
    ''' before they are read.
    ''' </summary>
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
    ''' Replaced by each Honduras_VAR_Scores run and disposed at its end.
    ''' </summary>
    Private dt As New DataTable
    Private dtMKT As New DataTable
    Private dtVVSR As New DataTable
    Private ds As New DataSet

    ''' <summary>
    ''' Loads one outlet's inputs into the module fields. Every column is read through NZ with a
    ''' default of 0. DataRow.Item throws if a named column is absent, so both OUTL and OUTL_TAC
    ''' rows must carry all of these columns.
    ''' </summary>
    Private Sub InitGlobalVars()
        Dim LineOutlID As Object, LineOutlName As Object

        LineOutlID = NZ(drVarScr.Item("OUTL_ID"), 0)
        LineOutlName = NZ(drVarScr.Item("OUTL_NAME"), 0)
        PROX_TAXI = NZ(drVarScr.Item("PROX_TAXI"), 0)
        PROX_SCHOOLS = NZ(drVarScr.Item("PROX_SCHOOLS"), 0)
        PROX_COMMERCIAL_SQUARE = NZ(drVarScr.Item("PROX_COMMERCIAL_SQUARE"), 0)
        PROX_BANK = NZ(drVarScr.Item("PROX_BANK"), 0)
        PROX_BUSS = NZ(drVarScr.Item("PROX_BUSS"), 0)
        ' Some fields take their values from columns with different names, for example VINOLICOR
        ' from WINE_LIQUOR and STORE_TYPE from TYPE_BUSINESS_LK.
        VINOLICOR = NZ(drVarScr.Item("WINE_LIQUOR"), 0)
        Cigarrillos = NZ(drVarScr.Item("CIGARRETES"), 0)
        Cerveza = NZ(drVarScr.Item("BEER"), 0)
        Verduras = NZ(drVarScr.Item("PRODUCE"), 0)
        Utility_Payment = NZ(drVarScr.Item("UTILITY_PAYMENT"), 0)
        Phone_Cards = NZ(drVarScr.Item("PHONECARD"), 0)
        LOTTO = NZ(drVarScr.Item("LOTTO"), 0)
        ATM = NZ(drVarScr.Item("ATM"), 0)
        PIZZA = NZ(drVarScr.Item("PIZZA"), 0)
        HAMBURGER = NZ(drVarScr.Item("HAMBURGER"), 0)
        BALADAS = NZ(drVarScr.Item("BALADAS"), 0)
        BURRITAS = NZ(drVarScr.Item("BURRITAS"), 0)
        TACOS = NZ(drVarScr.Item("TACOS"), 0)
        ENCHILADAS = NZ(drVarScr.Item("ENCHILADAS"), 0)
        PAN_FRIJOLES = NZ(drVarScr.Item("BEAN_BREAD"), 0)
        CHICKEN = NZ(drVarScr.Item("CHICKEN"), 0)
        HOTDOGS = NZ(drVarScr.Item("HOTDOGS"), 0)
        SANDWICH = NZ(drVarScr.Item("SANDWICH"), 0)
        PARK_SPACES_INTERNAL = NZ(drVarScr.Item("PARK_SPACES_INTERNAL"), 0)
        PARK_SPACES_EXTERNAL = NZ(drVarScr.Item("PARK_SPACES_EXTERNAL"), 0)
        HOURS_OPEN_MON_FRI = NZ(drVarScr.Item("HOURS_MON_FRI"), 0)
        HOURS_OPEN_SAT = NZ(drVarScr.Item("HOURS_SAT"), 0)
        HOURS_OPEN_SUN = NZ(drVarScr.Item("HOURS_SUN"), 0)
        ADDRESS1_TRAFFIC = NZ(drVarScr.Item("ADDRESS1_TRAFFIC"), 0)
        ADDRESS2_TRAFFIC = NZ(drVarScr.Item("ADDRESS2_TRAFFIC"), 0)
        ADDRESS1_BARRIER = NZ(drVarScr.Item("ADDRESS1_BARRIER"), 0)
        ADDRESS2_BARRIER = NZ(drVarScr.Item("ADDRESS2_BARRIER"), 0)
        ADDRESS1_THRU_LANES = NZ(drVarScr.Item("ADDRESS1_THRU_LANES"), 0)
        ADDRESS2_THRU_LANES = NZ(drVarScr.Item("ADDRESS2_THRU_LANES"), 0)
        ADDRESS1_SEMAFORO = NZ(drVarScr.Item("ADDRESS1_SEMAFORO"), 0)
        ADDRESS2_SEMAFORO = NZ(drVarScr.Item("ADDRESS2_SEMAFORO"), 0)
        NEAR_FAR_CORNER = NZ(drVarScr.Item("NEAR_FAR_CORNER"), 0)
        PRICE_1 = NZ(drVarScr.Item("PRICE_1"), 0)
        PRICE_2 = NZ(drVarScr.Item("PRICE_2"), 0)
        PRICE_3 = NZ(drVarScr.Item("PRICE_3"), 0)
        PRICE_4 = NZ(drVarScr.Item("PRICE_4"), 0)
        PRICE_5 = NZ(drVarScr.Item("PRICE_5"), 0)
        PRICE_6 = NZ(drVarScr.Item("PRICE_6"), 0)
        PRICE_7 = NZ(drVarScr.Item("PRICE_7"), 0)
        PRICE_8 = NZ(drVarScr.Item("PRICE_8"), 0)
        PRICE_9 = NZ(drVarScr.Item("PRICE_9"), 0)
        INSIDE_APPEARANCE = NZ(drVarScr.Item("INSIDE_APPEARANCE"), 0)
        EXTERNAL_APPEARANCE = NZ(drVarScr.Item("EXTERNAL_APPEARANCE"), 0)
        ACCESSIBILITY_RATING = NZ(drVarScr.Item("ACCESSIBILITY"), 0)
        VISIBILITY_RATING = NZ(drVarScr.Item("VISIBILITY"), 0)
        CLEANNESS_RATING = NZ(drVarScr.Item("CLEANNESS"), 0)
        PEDESTRIAN_RATING = NZ(drVarScr.Item("PEDESTRIAN"), 0)
        PRODUCT_DIVERSITY = NZ(drVarScr.Item("PRODUCT_DIVERSITY"), 0)
        PRODUCT_DISPLAY = NZ(drVarScr.Item("PRODUCT_DISPLAY"), 0)
        TYPE_OF_OPERATION = NZ(drVarScr.Item("TYPE_OF_OPERATION"), 0)
        TYPE_LOCATION = NZ(drVarScr.Item("TYPE_LOCATION"), 0)
        ACCESS_TYPE = NZ(drVarScr.Item("ACCESS_TYPE"), 0)
        SERVICE_WINDOWS = NZ(drVarScr.Item("SERVICE_WINDOWS"), 0)
        EXTERNAL_SELLING_AREA = NZ(drVarScr.Item("EXTERNAL_SELLING_AREA"), 0)
        CLERKS = NZ(drVarScr.Item("CLERKS"), 0)
        NO_OF_REGISTERS = NZ(drVarScr.Item("NO_OF_REGISTERS"), 0)
        SHELVES = NZ(drVarScr.Item("SHELVES"), 0)
        GONDOLAS_SIZE = NZ(drVarScr.Item("GONDOLAS_SIZE"), 0)
        GONDOLAS = NZ(drVarScr.Item("GONDOLAS"), 0)
        OPEN_CASE = NZ(drVarScr.Item("OPEN_CASE"), 0)
        COOLER_DOORS = NZ(drVarScr.Item("COOLER_DOORS"), 0)
        SEATS = NZ(drVarScr.Item("SEATS"), 0)
        BREAKFAST_SERVED = NZ(drVarScr.Item("BREAKFAST_SERVED"), 0)
        LUNCH_SERVED = NZ(drVarScr.Item("LUNCH_SERVED"), 0)
        DINNER_SERVED = NZ(drVarScr.Item("DINNER_SERVED"), 0)
        P1_VOL = NZ(drVarScr.Item("P1_VOL"), 0)
        P1_OFFR_ANS = NZ(drVarScr.Item("P1_OFFR_ANS"), 0)
        STORE_TYPE = NZ(drVarScr.Item("TYPE_BUSINESS_LK"), 0)
        SELLING_AREA = NZ(drVarScr.Item("SELLING_AREA"), 0)
        CREDIT_CARD = NZ(drVarScr.Item("CREDIT_CARD"), 0)

        ' The market averages come from drMKT, not from the outlet row, so every outlet in a run
        ' is compared against the same averages.
        MKT_AVG_PRICE_1 = NZ(drMKT.Item("MKT_AVG_PRICE_1"), 0)
        MKT_AVG_PRICE_2 = NZ(drMKT.Item("MKT_AVG_PRICE_2"), 0)
        MKT_AVG_PRICE_3 = NZ(drMKT.Item("MKT_AVG_PRICE_3"), 0)
        MKT_AVG_PRICE_4 = NZ(drMKT.Item("MKT_AVG_PRICE_4"), 0)
        MKT_AVG_PRICE_5 = NZ(drMKT.Item("MKT_AVG_PRICE_5"), 0)
        MKT_AVG_PRICE_6 = NZ(drMKT.Item("MKT_AVG_PRICE_6"), 0)
        MKT_AVG_PRICE_7 = NZ(drMKT.Item("MKT_AVG_PRICE_7"), 0)
        MKT_AVG_PRICE_8 = NZ(drMKT.Item("MKT_AVG_PRICE_8"), 0)
        MKT_AVG_PRICE_9 = NZ(drMKT.Item("MKT_AVG_PRICE_9"), 0)

    End Sub

    ''' <summary>
    ''' Scores every outlet in OUTL with a positive P1_VOL and writes the results into VVSR rows
    ''' with Ref_Prod=1.
    ''' </summary>
    Public Sub Honduras_VAR_Scores()
        Dim FacResult As Double
        Dim MerchResult As Double
        Dim PriceResult As Double
        Dim TrafficResult As Double

        Dim cnt As Integer

        ' Recomputes each item's market average as the mean of positive prices over outlets with
        ' positive P1_VOL. This has to happen before MKT is read at the next step. If no outlet
        ' has a positive price for an item, SQL AVG yields NULL for that column.
        For cnt = 1 To 9
            QueryUpdate("Update MKT SET MKT_AVG_PRICE_" & cnt & " = ((Select AVG(PRICE_" & cnt & ") From OUTL Where PRICE_" & cnt & ">0 AND P1_VOL>0)) Where REF_PROD=1;")
        Next
        dtMKT = queryDataTable("Select * From MKT;")

        If dtMKT.Rows.Count > 0 Then
            ' Only the first MKT row is used.
            drMKT = dtMKT.Rows(0)
        Else
            ' With no MKT row, a new unsaved row is used, so InitGlobalVars can still read the
            ' MKT_AVG_PRICE columns without failing.
            drMKT = dtMKT.NewRow()
        End If

        Dim i As Integer
        dt = queryDataTable("Select * from OUTL Where P1_VOL>0;")

        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                drVarScr = dt.Rows(i)
                ' Runs outside the Try, so an error while reading a column here is not handled by
                ' the message box below.
                InitGlobalVars()
                Try
                    ' The module's own IIf takes evaluated arguments, so each score function runs
                    ' twice: once for the comparison and once for the value. A score below 10
                    ' becomes 10, for example 7 becomes 10 and 42 stays 42.
                    FacResult = IIf(P1VS4_VAR_SCR_Result() < 10, 10, P1VS4_VAR_SCR_Result())
                    MerchResult = IIf(P1VS5_VAR_SCR_Result() < 10, 10, P1VS5_VAR_SCR_Result())
                    PriceResult = IIf(P1VS6_VAR_SCR_Result() < 10, 10, P1VS6_VAR_SCR_Result())
                    TrafficResult = IIf(P1VS7_VAR_SCR_Result() < 10, 10, P1VS7_VAR_SCR_Result())

                    ' Doubles every double quote so the name can sit inside the double-quoted SQL
                    ' literal below. For example, Joe"s becomes Joe""s.
                    Dim BrName As String = Replace(drVarScr("P1_BR_NAME").ToString(), """", """""")

                    QueryUpdate("Update VVSR set Fac_Scr =" & FacResult & ", Merch_SCR=" & MerchResult & _
                                 ", Price_SCR=" & PriceResult & ", Traffic_SCR=" & TrafficResult & _
                                 ", Survey_Vol=" & drVarScr("P1_VOL") & ", Br_Name=" & """" & BrName & """" & _
                                 " where ((OUTL_ID=" & drVarScr("OUTL_ID") & ") And (Ref_Prod=1));")
                Catch Exep As Exception
                    ' Shows the error and continues with the next outlet, so one bad row does not
                    ' stop the run.
                    MessageBox.Show(Exep.ToString(), "Calculando variables...")
                End Try
            Next
        End If

        ' Disposing releases the tables but leaves the fields referencing them until the next run
        ' replaces them.
        dt.Dispose()
        dtMKT.Dispose()
    End Sub

    ''' <summary>
    ''' Scores the outlets of one tactic from OUTL_TAC (Tac_Type above 0 and not 3) into
    ''' VVSR_PROCESSING. Unlike the parameterless overload, it uses the MKT averages as stored and
    ''' does not recompute them.
    ''' </summary>
    Public Sub Honduras_VAR_Scores(ByVal MyTacticID As Integer)
        Dim FacResult As Double
        Dim MerchResult As Double
        Dim PriceResult As Double
        Dim TrafficResult As Double

        dtMKT = queryDataTable("Select * From MKT;")

        If dtMKT.Rows.Count > 0 Then
            drMKT = dtMKT.Rows(0)
        Else
            drMKT = dtMKT.NewRow()
        End If

        Dim i As Integer
        ' MyTacticID is an Integer, so concatenating it into the SQL yields a plain number.
        dt = queryDataTable("Select * from OUTL_TAC Where (Tac_Type>0) and (Tac_Type<>3)  And TACTIC_ID=" & MyTacticID & ";")

        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                drVarScr = dt.Rows(i)
                InitGlobalVars()
                Try
                    FacResult = IIf(P1VS4_VAR_SCR_Result() < 10, 10, P1VS4_VAR_SCR_Result())
                    MerchResult = IIf(P1VS5_VAR_SCR_Result() < 10, 10, P1VS5_VAR_SCR_Result())
                    PriceResult = IIf(P1VS6_VAR_SCR_Result() < 10, 10, P1VS6_VAR_SCR_Result())
                    TrafficResult = IIf(P1VS7_VAR_SCR_Result() < 10, 10, P1VS7_VAR_SCR_Result())

                    Dim BrName As String = Replace(drVarScr("P1_BR_NAME").ToString(), """", """""")

                    ' Survey_Vol is written as SQL Null when P1_VOL is DBNull. This is needed here
                    ' because OUTL_TAC rows are not filtered on P1_VOL.
                    QueryUpdate("Update VVSR_PROCESSING set Fac_Scr =" & FacResult & ", Merch_SCR=" & MerchResult & _
                                 ", Price_SCR=" & PriceResult & ", Traffic_SCR=" & TrafficResult & _
                                 ", Survey_Vol=" & If(IsDBNull(drVarScr("P1_VOL")), "Null", drVarScr("P1_VOL")) & ", Br_Name=" & """" & BrName & """" & _
                                 " where ((OUTL_ID=" & drVarScr("OUTL_ID") & ") And (Ref_Prod=1) And (TACTIC_ID=" & MyTacticID & "));")
                Catch Exep As Exception
                    MessageBox.Show(Exep.ToString(), "Calculando variables...")
                End Try
            Next
        End If

        dt.Dispose()
        dtMKT.Dispose()
    End Sub


    ''' <summary>
    ''' Calls to IIf inside this module resolve to this function. vBool goes through CBool, and both
    ''' results arrive already evaluated.
    ''' </summary>
    Public Function IIf(ByVal vBool As Object, ByVal vTrue As Object, ByVal vFalse As Object) As Object
        If CBool(vBool) Then
            IIf = vTrue
        Else
            IIf = vFalse
        End If
    End Function

    ''' <summary>
    ''' Adds up points for equipment, ratings, registers, outside selling area, parking and selling
    ''' area. The module fields are late-bound through Object arithmetic.
    ''' </summary>
    Public Function Honduras_FacilityScore() As Object
        Dim ret As Object = 0
        Dim PARK_SPACES As Object = 0

        PARK_SPACES *= 0.25
        If PARK_SPACES > 10 Then PARK_SPACES = 10

        ret += PARK_SPACES

        ' Points grow with cooler doors up to 40 at eight or more; for example, 3 doors add 22.
        Select Case COOLER_DOORS
            Case 0
                ret += 0
            Case 1
                ret += 6
            Case 2
                ret += 13
            Case 3
                ret += 22
            Case 4
                ret += 28
            Case 5
                ret += 31
            Case 6
                ret += 34
            Case 7
                ret += 37
            Case Else
                ret += 40
        End Select

        ' Open cases add up to 26 for five or more.
        Select Case OPEN_CASE
            Case 0
                ret += 0
            Case 1
                ret += 5
            Case 2
                ret += 10
            Case 3
                ret += 18
            Case 4
                ret += 22
            Case Else
                ret += 26
        End Select


        ' Gondola sizes other than 1, 2 or 3 add nothing.
        Select Case GONDOLAS_SIZE
            Case 1
                ret += 1
            Case 2
                ret += 2
            Case 3
                ret += 3
            Case Else
                ret = ret
        End Select

        ' Each gondola is worth 2 points and each shelf 0.5. For example, 4 gondolas and 10
        ' shelves add 8 + 5 = 13.
        ret += GONDOLAS * 2

        ret += SHELVES * 0.5

        '        /*Accessibility*/

        Select Case ACCESSIBILITY_RATING
            ' The rating Select blocks below have no Case Else, so ratings outside 0 to 5 add
            ' nothing. A rating of 1 lowers the score.
            Case 0
                ret = ret
            Case 1
                ret -= 5
            Case 2
                ret += 5
            Case 3
                ret += 10
            Case 4
                ret += 14
            Case 5
                ret += 17
        End Select


        '        /*Visibility*/
        Select Case VISIBILITY_RATING
            Case 1
                ret -= 3
            Case 2
                ret += 3
            Case 3
                ret += 8
            Case 4
                ret += 12
            Case 5
                ret += 15
        End Select

        '        /*Internal appearance*/

        Select Case INSIDE_APPEARANCE
            Case 1
                ret -= 1
            Case 2
                ret += 6
            Case 3
                ret += 12
            Case 4
                ret += 18
            Case 5
                ret += 27
        End Select

        '        /*External appearance*/

        Select Case EXTERNAL_APPEARANCE

            Case 1
                ret -= 5
            Case 2
                ret += 4
            Case 3
                ret += 10
            Case 4
                ret += 16
            Case 5
                ret += 20

        End Select

        '        /*Number of registers*/

        Select Case NO_OF_REGISTERS
            ' Three or more registers add the maximum of 13.
            Case 0
                ret += 0
            Case 1
                ret += 3
            Case 2
                ret += 9
            Case Else
                ret += 13
        End Select

        '        /*External selling area*/
        Select Case EXTERNAL_SELLING_AREA
            ' Outside selling area is banded: 1–4 adds 2, 5–10 adds 4, and anything above adds 6.
            ' Negative values fall into Case Else and also add 6.
            Case 0
                ret += 0
            Case 1, 2, 3, 4
                ret += 2
            Case 5, 6, 7, 8, 9, 10
                ret += 4
            Case Else
                ret += 6
        End Select

        Dim PARKING As Double = 0
        ' Internal spaces weigh 0.8 and external 0.2 under a square root. For example, 10 internal
        ' and 5 external give sqrt(8 + 1) * 20 = 60.
        If (PARK_SPACES_INTERNAL + PARK_SPACES_EXTERNAL) > 0 Then
            PARKING = Math.Sqrt((PARK_SPACES_INTERNAL * 0.8) + (PARK_SPACES_EXTERNAL * 0.2)) * 20
        Else
            PARKING = 0
        End If

        '        /*Total parking spaces*/
        ret += PARKING

        '        /*Selling Area (sq mts)*/
        ret += (SELLING_AREA + 1) ^ 0.5 * 15

        Honduras_FacilityScore = ret

    End Function

    ''' <summary>
    ''' Builds the merchandising score from opening hours, credit card acceptance, food items, ATM,
    ''' meals served, clerks and cleanness. HOURS_SCORE_MON_FRI accumulates all of these parts, not
    ''' only the weekday hours.
    ''' </summary>
    Public Function Honduras_MerchScore() As Object
        Dim employees_time As Object

        Dim HOURS_SCORE_MON_FRI As Double = 0

        Dim monTemp As Object = 0
        Dim MERCH_HOURS_OPEN As Object = HOURS_OPEN_MON_FRI
        Dim OPEN_HOURS As Object = MERCH_HOURS_OPEN
        ' Piecewise-linear hours curve, continuous at its breakpoints: 3h→18, 10h→46, 13h→70,
        ' 16h→89.5, 18h→98.5, 24h→113.5. For example, 12 hours gives 46 + 2 * 8 = 62. The Saturday
        ' and Sunday blocks below repeat the same curve.
        If OPEN_HOURS <= 3 Then
            monTemp = OPEN_HOURS * 6
        ElseIf OPEN_HOURS > 3 And OPEN_HOURS <= 10 Then
            monTemp = 18 + ((OPEN_HOURS - 3) * 4)
        ElseIf OPEN_HOURS > 10 And OPEN_HOURS <= 13 Then
            monTemp = 46 + ((OPEN_HOURS - 10) * 8)
        ElseIf OPEN_HOURS > 13 And OPEN_HOURS <= 16 Then
            monTemp = 70 + ((OPEN_HOURS - 13) * 6.5)
        ElseIf OPEN_HOURS > 16 And OPEN_HOURS <= 18 Then
            monTemp = 89.5 + ((OPEN_HOURS - 16) * 4.5)
        Else
            monTemp = 98.5 + ((OPEN_HOURS - 18) * 2.5)
        End If

        Dim saturDayTemp As Object = 0
        MERCH_HOURS_OPEN = HOURS_OPEN_SAT
        OPEN_HOURS = MERCH_HOURS_OPEN
        If OPEN_HOURS <= 3 Then
            saturDayTemp = OPEN_HOURS * 6
        ElseIf OPEN_HOURS > 3 And OPEN_HOURS <= 10 Then
            saturDayTemp = 18 + ((OPEN_HOURS - 3) * 4)
        ElseIf OPEN_HOURS > 10 And OPEN_HOURS <= 13 Then
            saturDayTemp = 46 + ((OPEN_HOURS - 10) * 8)
        ElseIf OPEN_HOURS > 13 And OPEN_HOURS <= 16 Then
            saturDayTemp = 70 + ((OPEN_HOURS - 13) * 6.5)
        ElseIf OPEN_HOURS > 16 And OPEN_HOURS <= 18 Then
            saturDayTemp = 89.5 + ((OPEN_HOURS - 16) * 4.5)
        Else
            saturDayTemp = 98.5 + ((OPEN_HOURS - 18) * 2.5)
        End If

        Dim sundayTemp As Object = 0
        MERCH_HOURS_OPEN = HOURS_OPEN_SUN
        OPEN_HOURS = MERCH_HOURS_OPEN
        If OPEN_HOURS <= 3 Then
            sundayTemp = OPEN_HOURS * 6
        ElseIf OPEN_HOURS > 3 And OPEN_HOURS <= 10 Then
            sundayTemp = 18 + ((OPEN_HOURS - 3) * 4)
        ElseIf OPEN_HOURS > 10 And OPEN_HOURS <= 13 Then
            sundayTemp = 46 + ((OPEN_HOURS - 10) * 8)
        ElseIf OPEN_HOURS > 13 And OPEN_HOURS <= 16 Then
            sundayTemp = 70 + ((OPEN_HOURS - 13) * 6.5)
        ElseIf OPEN_HOURS > 16 And OPEN_HOURS <= 18 Then
            sundayTemp = 89.5 + ((OPEN_HOURS - 16) * 4.5)
        Else
            sundayTemp = 98.5 + ((OPEN_HOURS - 18) * 2.5)
        End If

        ' The day weights sum to 1.0, so the hours part stays proportional to the curve before the
        ' 0.75 factor. For example, 12 hours every day gives 0.75 * 62 = 46.5.
        HOURS_SCORE_MON_FRI += 0.75 * ((0.69 * monTemp) + (0.16 * saturDayTemp) + (0.15 * sundayTemp))

        ' A 24-hour schedule earns extra points on top of the curve: 10 for weekdays, 5 for
        ' Saturday and 3 for Sunday.
        If HOURS_OPEN_MON_FRI = 24 Then
            HOURS_SCORE_MON_FRI += 10
        End If

        If HOURS_OPEN_SAT = 24 Then
            HOURS_SCORE_MON_FRI += 5
        End If

        If HOURS_OPEN_SUN = 24 Then
            HOURS_SCORE_MON_FRI += 3
        End If

        Dim ACCEPTS_CREDIT_CARDS As Object = 0
        If CREDIT_CARD = 1 Then
            ACCEPTS_CREDIT_CARDS += 15
        End If
        HOURS_SCORE_MON_FRI += ACCEPTS_CREDIT_CARDS

        ' Each food item flagged exactly 1 counts 2. The total is then multiplied by 1.1, so all
        ' ten items add 22.
        Dim NUMBER_OF_PRODUCTS As Integer = 0
        If PIZZA = 1 Then
            NUMBER_OF_PRODUCTS += 2
        End If


        If HAMBURGER = 1 Then
            NUMBER_OF_PRODUCTS += 2
        End If

        If BALADAS = 1 Then
            NUMBER_OF_PRODUCTS += 2
        End If

        If BURRITAS = 1 Then
            NUMBER_OF_PRODUCTS += 2
        End If

        If TACOS = 1 Then
            NUMBER_OF_PRODUCTS += 2
        End If

        If ENCHILADAS = 1 Then
            NUMBER_OF_PRODUCTS += 2
        End If

        If PAN_FRIJOLES = 1 Then
            NUMBER_OF_PRODUCTS += 2
        End If

        If CHICKEN = 1 Then
            NUMBER_OF_PRODUCTS += 2
        End If

        If HOTDOGS = 1 Then
            NUMBER_OF_PRODUCTS += 2
        End If

        If SANDWICH = 1 Then
            NUMBER_OF_PRODUCTS += 2
        End If

        HOURS_SCORE_MON_FRI += (1.1 * NUMBER_OF_PRODUCTS)

        Dim VALUE_PRODUCTS As Object = 0
        ' An ATM adds 10 * 1.5 = 15.
        If ATM = 1 Then
            VALUE_PRODUCTS += 10
        End If

        HOURS_SCORE_MON_FRI += (1.5 * VALUE_PRODUCTS)


        Dim BREAKFAST_LUNCH_DINNER As Object = 0
        ' Breakfast and dinner count 2 each and lunch counts 3. Serving all three adds 7 * 1.5 =
        ' 10.5.
        If BREAKFAST_SERVED = 1 Then

            BREAKFAST_LUNCH_DINNER += 2
        End If
        If DINNER_SERVED = 1 Then
            BREAKFAST_LUNCH_DINNER += 2
        End If
        If LUNCH_SERVED = 1 Then

            BREAKFAST_LUNCH_DINNER += 3
        End If

        HOURS_SCORE_MON_FRI += (BREAKFAST_LUNCH_DINNER * 1.5)

        Dim NO_CLERKS As Integer = 0
        ' Clerk points: 1→2, 2→12, 3→18, more than 3→22. Zero or negative values add nothing.
        If CLERKS = 1 Then
            NO_CLERKS = 2
        End If
        If CLERKS = 2 Then
            NO_CLERKS = 12
        End If
        If CLERKS = 3 Then
            NO_CLERKS = 18
        End If
        If CLERKS > 3 Then
            NO_CLERKS = 22
        End If

        HOURS_SCORE_MON_FRI += NO_CLERKS

        Dim CLEANNESS As Integer = 0
        ' Only ratings 1, 2 and 3 change cleanness, to -1, 5 and 7. Any higher rating leaves it at
        ' 0.
        If CLEANNESS_RATING > 0 Then
            If CLEANNESS_RATING = 1 Then
                CLEANNESS = -1
            End If
            If CLEANNESS_RATING = 2 Then
                CLEANNESS = 5
            End If
            If CLEANNESS_RATING = 3 Then
                CLEANNESS = 7
            End If
        Else
            CLEANNESS = 0
        End If

        employees_time = HOURS_SCORE_MON_FRI + CLEANNESS

        Honduras_MerchScore = employees_time

    End Function

    ''' <summary>
    ''' Multiplies a base of 100 by one factor per item, where each factor is sqrt(market average /
    ''' outlet price) times an item weight. Being cheaper than the market raises a factor. If either
    ''' the outlet price or the market average is 0, the item falls back to a neutral factor.
    ''' </summary>
    Public Function HondurasPriceScore() As Object
        Dim PRICE_SCORE_TOTAL As Double = 100
        Dim PRICEAVG_SCORE_1 As Double
        Dim PRICEAVG_SCORE_2 As Double
        Dim PRICEAVG_SCORE_3 As Double
        Dim PRICEAVG_SCORE_4 As Double
        Dim PRICEAVG_SCORE_5 As Double
        Dim PRICEAVG_SCORE_6 As Double
        Dim PRICEAVG_SCORE_7 As Double
        Dim PRICEAVG_SCORE_8 As Double
        Dim PRICEAVG_SCORE_9 As Double


        ' When every price equals its market average, the factors are just the weights: 100 * 1 *
        ' 1.1 * 1.65 * 1.17 * 1.26 * 0.9 * 0.9 * 0.7 * 0.6 ≈ 91.03, which P1VS6 rounds to 91.
        If (PRICE_1 <> 0) And (MKT_AVG_PRICE_1 <> 0) Then
            PRICEAVG_SCORE_1 = (Math.Sqrt(MKT_AVG_PRICE_1 / PRICE_1) * 1)
        Else
            PRICEAVG_SCORE_1 = 1
        End If

        If (PRICE_2 <> 0) And (MKT_AVG_PRICE_2 <> 0) Then
            ' For example, a price of 2 against an average of 8 gives sqrt(4) * 1.1 = 2.2.
            PRICEAVG_SCORE_2 = (Math.Sqrt(MKT_AVG_PRICE_2 / PRICE_2) * 1.1)
        Else
            PRICEAVG_SCORE_2 = 1
        End If

        If (PRICE_3 <> 0) And (MKT_AVG_PRICE_3 <> 0) Then
            PRICEAVG_SCORE_3 = (Math.Sqrt(MKT_AVG_PRICE_3 / PRICE_3) * 1.65)
        Else
            PRICEAVG_SCORE_3 = 1
        End If

        If (PRICE_4 <> 0) And (MKT_AVG_PRICE_4 <> 0) Then
            PRICEAVG_SCORE_4 = (Math.Sqrt(MKT_AVG_PRICE_4 / PRICE_4) * 1.17)
        Else
            PRICEAVG_SCORE_4 = 1
        End If

        If (PRICE_5 <> 0) And (MKT_AVG_PRICE_5 <> 0) Then
            PRICEAVG_SCORE_5 = (Math.Sqrt(MKT_AVG_PRICE_5 / PRICE_5) * 1.26)
        Else
            PRICEAVG_SCORE_5 = 1
        End If

        If (PRICE_6 <> 0) And (MKT_AVG_PRICE_6 <> 0) Then
            PRICEAVG_SCORE_6 = (Math.Sqrt(MKT_AVG_PRICE_6 / PRICE_6) * 0.9)
        Else
            PRICEAVG_SCORE_6 = 1
        End If

        If (PRICE_7 <> 0) And (MKT_AVG_PRICE_7 <> 0) Then
            PRICEAVG_SCORE_7 = (Math.Sqrt(MKT_AVG_PRICE_7 / PRICE_7) * 0.9)
            ' Item 7 is the only factor with a cap, held at 2.
            If PRICEAVG_SCORE_7 > 2 Then PRICEAVG_SCORE_7 = 2
        Else
            PRICEAVG_SCORE_7 = 1
        End If

        If (PRICE_8 <> 0) And (MKT_AVG_PRICE_8 <> 0) Then
            PRICEAVG_SCORE_8 = (Math.Sqrt(MKT_AVG_PRICE_8 / PRICE_8) * 0.7)
        Else
            PRICEAVG_SCORE_8 = 1
        End If

        If (PRICE_9 <> 0) And (MKT_AVG_PRICE_9 <> 0) Then
            PRICEAVG_SCORE_9 = (Math.Sqrt(MKT_AVG_PRICE_9 / PRICE_9) * 0.6)
        Else
            ' Item 9's fallback is 0.5 rather than 1, so a missing item-9 price halves the score.
            PRICEAVG_SCORE_9 = 0.5
        End If

        HondurasPriceScore = PRICE_SCORE_TOTAL * PRICEAVG_SCORE_1 * PRICEAVG_SCORE_2 * PRICEAVG_SCORE_3 * PRICEAVG_SCORE_4 * PRICEAVG_SCORE_5 * PRICEAVG_SCORE_6 * PRICEAVG_SCORE_7 * PRICEAVG_SCORE_8 * PRICEAVG_SCORE_9

    End Function

    Public Function Proximity() As Object
        Dim PROXIMITY_VALUE As Object
        ' The weights total 1.2, so all five proximity flags set to 1 give 1.2.
        PROXIMITY_VALUE = (PROX_TAXI * 0.71) + (PROX_SCHOOLS * 0.1) + (PROX_BANK * 0.1) + (PROX_COMMERCIAL_SQUARE * 0.1) + (PROX_BUSS * 0.19)

        Proximity = PROXIMITY_VALUE


    End Function

    ''' <summary>
    ''' Vehicle traffic score. Each address's traffic is scaled by lane count and traffic-light
    ''' factors, then by a barrier factor. The second address counts half. The sum is raised to the
    ''' 0.7 power.
    ''' </summary>
    Public Function HondurasVehicleTraffic() As Object
        Dim TRF_LANE_ADDRESS1 As Object
        Dim TRF_LANE_ADDRESS2 As Object
        Dim OUTLET_BARRIER_RATIO1_F As Object
        Dim OUTLET_BARRIER_RATIO2_F As Object
        Dim STREET_NORM_4LANES_F As Object
        Dim VTF_NORMALIZER As Object
        Dim STREET_NORM_4LANES As Object
        Dim VEHICTRF_NORM As Object

        Dim LINEARITY_COUNTRY_FACTOR As Object
        Dim STREET_NORM1 As Object
        Dim STREET_NORM2 As Object

        Dim VEHICTRF_NORM1_O As Object
        Dim VEHICTRF_NORM2_O As Object
        Dim VEHICTRF_NORM1_F As Object
        Dim VEHICTRF_NORM2_F As Object

        Dim COUNTRY_ID As Integer = 0


        Dim OUTLET_NEAR_FAR_CORNER As Object = NEAR_FAR_CORNER
        Dim OUTLET_BARRIER_ADDRESS1 As Object = ADDRESS1_BARRIER
        Dim OUTLET_BARRIER_ADDRESS2 As Object = ADDRESS2_BARRIER

        Dim OUTLET_TRFADD1 As Object = ADDRESS1_TRAFFIC
        Dim OUTLET_LANESADD1 As Object = ADDRESS1_THRU_LANES
        Dim OUTLET_TRFADD2 As Object = ADDRESS2_TRAFFIC
        Dim OUTLET_LANESADD2 As Object = ADDRESS2_THRU_LANES
        Dim OUTLET_SEMAFORO_ADD1 As Object = ADDRESS1_SEMAFORO
        Dim OUTLET_SEMAFORO_ADD2 As Object = ADDRESS2_SEMAFORO

        OUTLET_BARRIER_RATIO1_F = 1.0
        OUTLET_BARRIER_RATIO2_F = 1.0

        STREET_NORM_4LANES_F = 0.0

        ' Barrier code 1 halves the address's traffic and code 2 keeps 75%. Any other code keeps
        ' all of it.
        If (OUTLET_BARRIER_ADDRESS1 = 1) Then
            OUTLET_BARRIER_RATIO1_F = 0.5

        ElseIf OUTLET_BARRIER_ADDRESS1 = 2 Then
            OUTLET_BARRIER_RATIO1_F = 0.75

        End If

        If (OUTLET_BARRIER_ADDRESS2 = 1) Then
            OUTLET_BARRIER_RATIO2_F = 0.5

        ElseIf OUTLET_BARRIER_ADDRESS2 = 2 Then
            OUTLET_BARRIER_RATIO2_F = 0.75
        End If


        STREET_NORM1 = 1.0
        STREET_NORM2 = 1.0

        VEHICTRF_NORM1_O = 1.0
        VEHICTRF_NORM2_O = 1.0

        VEHICTRF_NORM1_F = 1.0
        VEHICTRF_NORM2_F = 1.0

        ' Lane factor: 1 lane or fewer keeps 1.0; 2, 3 and 4 lanes give 0.9, 0.8 and 0.7; more
        ' than 4 gives 0.6.
        If OUTLET_LANESADD1 = 2 Then
            STREET_NORM1 = STREET_NORM1 * 0.9
        ElseIf OUTLET_LANESADD1 = 3 Then
            STREET_NORM1 = STREET_NORM1 * 0.8
        ElseIf OUTLET_LANESADD1 = 4 Then
            STREET_NORM1 = STREET_NORM1 * 0.7
        ElseIf OUTLET_LANESADD1 > 4 Then
            STREET_NORM1 = STREET_NORM1 * 0.6
        End If

        If OUTLET_LANESADD2 = 2 Then
            STREET_NORM2 = STREET_NORM2 * 0.9
        ElseIf OUTLET_LANESADD2 = 3 Then
            STREET_NORM2 = STREET_NORM2 * 0.8
        ElseIf OUTLET_LANESADD2 = 4 Then
            STREET_NORM2 = STREET_NORM2 * 0.7
        ElseIf OUTLET_LANESADD2 > 4 Then
            STREET_NORM2 = STREET_NORM2 * 0.6
        End If

        ' When NEAR_FAR_CORNER is 1 and address 1 has a light, both multipliers apply: 0.8 * 1.2 =
        ' 0.96. A light without that corner value gives 1.2.
        If OUTLET_NEAR_FAR_CORNER = 1 And OUTLET_SEMAFORO_ADD1 = 1 Then
            VEHICTRF_NORM1_F = VEHICTRF_NORM1_F * 0.8
        End If

        If OUTLET_SEMAFORO_ADD1 = 1 Then
            VEHICTRF_NORM1_F = VEHICTRF_NORM1_F * 1.2
        End If

        If OUTLET_SEMAFORO_ADD2 = 1 Then
            VEHICTRF_NORM2_F = VEHICTRF_NORM2_F * 1.2
        End If


        ' The light factor is folded into the street factor, so both scale the traffic counts
        ' below.
        STREET_NORM1 = STREET_NORM1 * VEHICTRF_NORM1_F
        STREET_NORM2 = STREET_NORM2 * VEHICTRF_NORM2_F

        TRF_LANE_ADDRESS1 = 0.0
        TRF_LANE_ADDRESS2 = 0.0

        LINEARITY_COUNTRY_FACTOR = 1.0
        LINEARITY_COUNTRY_FACTOR = 1.0

        VTF_NORMALIZER = LINEARITY_COUNTRY_FACTOR * STREET_NORM1

        STREET_NORM_4LANES = LINEARITY_COUNTRY_FACTOR * STREET_NORM2

        ' COUNTRY_ID is set to 0 above, so the multiplier used here is 1.0.
        If COUNTRY_ID = 0 Then
            TRF_LANE_ADDRESS1 = OUTLET_TRFADD1 * 1.0 * STREET_NORM1
        ElseIf COUNTRY_ID = 1 Then
            TRF_LANE_ADDRESS1 = OUTLET_TRFADD1 * 1.1 * STREET_NORM1

        ElseIf COUNTRY_ID = 2 Then
            TRF_LANE_ADDRESS1 = OUTLET_TRFADD1 * 1.2 * STREET_NORM1

        ElseIf COUNTRY_ID = 3 Then
            TRF_LANE_ADDRESS1 = OUTLET_TRFADD1 * 1.4 * STREET_NORM1

        ElseIf COUNTRY_ID = 4 Then
            TRF_LANE_ADDRESS1 = OUTLET_TRFADD1 * 1.7 * STREET_NORM1

        ElseIf COUNTRY_ID = 5 Then
            TRF_LANE_ADDRESS1 = OUTLET_TRFADD1 * 1.0 * STREET_NORM1

        End If


        If COUNTRY_ID = 0 Then
            TRF_LANE_ADDRESS2 = OUTLET_TRFADD2 * 1.0 * STREET_NORM2

        ElseIf COUNTRY_ID = 1 Then
            TRF_LANE_ADDRESS2 = OUTLET_TRFADD2 * 1.1 * STREET_NORM2
        ElseIf COUNTRY_ID = 2 Then
            TRF_LANE_ADDRESS2 = OUTLET_TRFADD2 * 1.2 * STREET_NORM2

        ElseIf COUNTRY_ID = 3 Then
            TRF_LANE_ADDRESS2 = OUTLET_TRFADD2 * 1.4 * STREET_NORM2

        ElseIf COUNTRY_ID = 4 Then
            TRF_LANE_ADDRESS2 = OUTLET_TRFADD2 * 1.7 * STREET_NORM2

        ElseIf COUNTRY_ID = 5 Then
            TRF_LANE_ADDRESS2 = OUTLET_TRFADD2 * 1.0 * STREET_NORM2
        End If

        ' For example, address 1 traffic 100 with 2 lanes and a light (0.9 * 1.2 = 1.08), no
        ' barrier and no address 2 gives (30 * 108) ^ 0.7 = 3240 ^ 0.7 ≈ 287.
        STREET_NORM_4LANES_F = (30 * ((TRF_LANE_ADDRESS1 * OUTLET_BARRIER_RATIO1_F * 1) + (TRF_LANE_ADDRESS2 * OUTLET_BARRIER_RATIO2_F * 0.5))) ^ 0.7

        VEHICTRF_NORM = STREET_NORM_4LANES_F

        HondurasVehicleTraffic = VEHICTRF_NORM

    End Function

    Public Function HondurasPedestrianTraffic() As Double
        ' For example, a rating of 5 gives (6) ^ 1.5 ≈ 14.7, and a rating of 0 gives 0.
        Dim PEDESTRIAN_SCORE_FUNCTION As Double = (PEDESTRIAN_RATING * 1.2) ^ 1.5

        HondurasPedestrianTraffic = PEDESTRIAN_SCORE_FUNCTION

    End Function

    Public Function HondurasTrafficScore() As Double
        ' Weighted sum of the three traffic parts. With vehicle ≈ 287, proximity 1.2 and
        ' pedestrian 14.7, this gives about 717 + 3.4 + 25 ≈ 745.
        HondurasTrafficScore = ((HondurasVehicleTraffic() * 2.5) + (Proximity() * 2.8)) + (HondurasPedestrianTraffic() * 1.7)
    End Function

    Public Function P1VS4_VAR_SCR_Result() As Integer
        ' Int floors, so adding 0.5 rounds halves upward: 12.5 becomes 13, 12.4 becomes 12, and
        ' -2.5 becomes -2. The other three result functions round the same way.
        P1VS4_VAR_SCR_Result = Int(Honduras_FacilityScore() + 0.5)
    End Function

    Public Function P1VS5_VAR_SCR_Result() As Integer
        P1VS5_VAR_SCR_Result = Int(Honduras_MerchScore() + 0.5)
    End Function

    Public Function P1VS6_VAR_SCR_Result() As Integer
        P1VS6_VAR_SCR_Result = Int(HondurasPriceScore() + 0.5)
    End Function

    Public Function P1VS7_VAR_SCR_Result() As Integer
        P1VS7_VAR_SCR_Result = Int(HondurasTrafficScore() + 0.5)
    End Function
End Module

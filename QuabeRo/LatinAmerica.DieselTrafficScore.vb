' Scores a site's diesel traffic from two addresses. The inputs are each address's daily traffic
' count, lane count, traffic-control flag and barrier code, plus an interstate rating and site
' codes, all read from module-level fields that must be assigned before New_Dsl_Traffic is called.
' The function copies them into locals and derives per-address multipliers. It scales each
' address's count by those multipliers and combines both into one score whose formula depends on
' Utilitarios.Version1. The fields are typed Object and compared late-bound, so they are expected
' to hold numeric codes.
Imports MySql.Data.MySqlClient

Imports System.Math


Partial Public Module LatinAmerica

#Region " Declaracion de Variables"

    ''' <summary>
    ''' Shared module state: every call reads whatever values were last assigned here, so callers
    ''' must set them for the current site first.
    ''' </summary>
    Dim ADDRESS1_THRU_LANES As Object
    Dim ADDRESS1_NEAR_TRAFFIC_CONTROL As Object
    Dim DSL_ADR1_AADT_TRAFF As Object
    Dim DSL_ADR2_AADT_TRAFF As Object
    Dim ADDRESS2_THRU_LANES As Object
    Dim ADDRESS2_NEAR_TRAFFIC_CONTROL As Object

#End Region

    ''' <summary>
    ''' Returns the score as a Double boxed in Object; it changes no module field, since every
    ''' adjustment is made on local copies.
    ''' </summary>
    Private Function New_Dsl_Traffic() As Object

        Dim W_ADDR1_AADTxLANES, W_ADDR2_AADTxLANES
        Dim W_CORNER_FACTOR_A, W_CORNER_FACTOR_B
        Dim W_BARRIER_FACTOR_A, W_BARRIER_FACTOR_B
        Dim W_BARRIER_ADJ_A, W_BARRIER_ADJ_B
        Dim W_ADDR1_LANES, W_ADDR2_LANES
        Dim W_ADDR1_LANES_FACTOR, W_ADDR2_LANES_FACTOR
        Dim W_ADDR1_ADJ_LANES, W_ADDR2_ADJ_LANES
        Dim W_ADDR1_TRAFFIC_CONTROL, W_ADDR2_TRAFFIC_CONTROL
        Dim W_TRAFFIC_CONTROL_FACTOR_A, W_TRAFFIC_CONTROL_FACTOR_B
        Dim W_AADT_ADJUSTMENT, W_ADDR1_AADT, W_ADDR2_AADT, W_3RD_ST_FACTOR
        Dim W_INTERSTATE_RATING, W_NEAR_FAR_CORNER, W_ACCESS_3RD_ST
        Dim W_DSL_TRAFFIC

        Dim W_CADENA

        ' Only the interstate rating goes through Nulls.NZ with a default of 0; the other inputs
        ' are used as they stand.
        W_INTERSTATE_RATING = Nulls.NZ(INTERSTATE_CONVENIENCE_RATING, 0)
        W_NEAR_FAR_CORNER = NEAR_FAR_CORNER
        W_BARRIER_FACTOR_A = ADDRESS1_BARRIER
        W_BARRIER_FACTOR_B = ADDRESS2_BARRIER
        W_ADDR1_AADT = DSL_ADR1_AADT_TRAFF
        W_ADDR1_LANES = ADDRESS1_THRU_LANES
        W_ADDR2_AADT = DSL_ADR2_AADT_TRAFF
        W_ADDR2_LANES = ADDRESS2_THRU_LANES
        W_ADDR1_TRAFFIC_CONTROL = ADDRESS1_NEAR_TRAFFIC_CONTROL
        W_ADDR2_TRAFFIC_CONTROL = ADDRESS2_NEAR_TRAFFIC_CONTROL

        W_3RD_ST_FACTOR = SITE_LOCATION
        W_ACCESS_3RD_ST = ACCESS_TO_3RD_STREET

        W_CORNER_FACTOR_A = 1.0
        W_CORNER_FACTOR_B = 1.0
        W_DSL_TRAFFIC = 0.0

        ' When SITE_LOCATION is 4 and the second address has traffic, barrier codes 1 and 3 halve
        ' its count, and codes 0 and 2 are rewritten to 1. Either way its corner factor below
        ' becomes 0.5.
        If W_3RD_ST_FACTOR = 4 And W_ADDR2_AADT > 0 Then
            If W_BARRIER_FACTOR_B = 1 Or W_BARRIER_FACTOR_B = 3 Then
                W_ADDR2_AADT = W_ADDR2_AADT / 2
            End If

            If W_BARRIER_FACTOR_B = 2 Or W_BARRIER_FACTOR_B = 0 Then
                W_BARRIER_FACTOR_B = 1
            End If

        End If


        'Corner Factors
        If W_BARRIER_FACTOR_A = 1 Then
            ' Barrier codes 1 and 3 give 0.5 and code 2 gives 0.75; any other code keeps the
            ' factor at 1.0.
            W_CORNER_FACTOR_A = 0.5
        ElseIf W_BARRIER_FACTOR_A = 2 Then
            W_CORNER_FACTOR_A = 0.75

        ElseIf W_BARRIER_FACTOR_A = 3 Then
            W_CORNER_FACTOR_A = 0.5
        End If

        If W_BARRIER_FACTOR_B = 1 Then
            W_CORNER_FACTOR_B = 0.5
        ElseIf W_BARRIER_FACTOR_B = 2 Then
            W_CORNER_FACTOR_B = 0.75
        ElseIf W_BARRIER_FACTOR_B = 3 Then
            W_CORNER_FACTOR_B = 0.5
        End If

        'Barrier Factors

        W_ADDR1_LANES_FACTOR = 1.0
        W_ADDR2_LANES_FACTOR = 1.0
        W_BARRIER_ADJ_A = 1.0
        W_BARRIER_ADJ_B = 1.0
        W_TRAFFIC_CONTROL_FACTOR_A = 1.0
        W_TRAFFIC_CONTROL_FACTOR_B = 1.0

        'Interstate Ramp Factors
        If W_ADDR1_LANES = 2 Then
            ' Lane counts of 1 or fewer, or a non-numeric match, leave 1.0; more lanes lower the
            ' factor down to 0.6 for five or more.
            W_ADDR1_LANES_FACTOR = W_ADDR1_LANES_FACTOR * 0.9
        ElseIf W_ADDR1_LANES = 3 Then
            W_ADDR1_LANES_FACTOR = W_ADDR1_LANES_FACTOR * 0.8
        ElseIf W_ADDR1_LANES = 4 Then
            W_ADDR1_LANES_FACTOR = W_ADDR1_LANES_FACTOR * 0.7
        ElseIf W_ADDR1_LANES > 4 Then
            W_ADDR1_LANES_FACTOR = W_ADDR1_LANES_FACTOR * 0.6
        End If

        'Interstate Ramp Factors
        If W_ADDR2_LANES = 2 Then
            W_ADDR2_LANES_FACTOR = W_ADDR2_LANES_FACTOR * 0.9
        ElseIf W_ADDR2_LANES = 3 Then
            W_ADDR2_LANES_FACTOR = W_ADDR2_LANES_FACTOR * 0.8
        ElseIf W_ADDR2_LANES = 4 Then
            W_ADDR2_LANES_FACTOR = W_ADDR2_LANES_FACTOR * 0.7
        ElseIf W_ADDR2_LANES > 4 Then
            W_ADDR2_LANES_FACTOR = W_ADDR2_LANES_FACTOR * 0.6
        End If

        ' Corner lot penalty
        If W_NEAR_FAR_CORNER = 1 And W_ADDR1_TRAFFIC_CONTROL = 1 Then
            ' When both conditions hold, this 0.8 and the 1.2 below combine to a net 0.96; traffic
            ' control alone gives 1.2.
            W_TRAFFIC_CONTROL_FACTOR_A = W_TRAFFIC_CONTROL_FACTOR_A * 0.8
        End If

        If W_ADDR1_TRAFFIC_CONTROL = 1 Then
            W_TRAFFIC_CONTROL_FACTOR_A = W_TRAFFIC_CONTROL_FACTOR_A * 1.2
        End If

        If W_ADDR2_TRAFFIC_CONTROL = 1 Then
            W_TRAFFIC_CONTROL_FACTOR_B = W_TRAFFIC_CONTROL_FACTOR_B * 1.2
        End If

        ' Lane and control factors are folded together, e.g. 2 lanes with control 1 and no corner
        ' penalty give 0.9 × 1.2 = 1.08.
        W_ADDR1_LANES_FACTOR = W_ADDR1_LANES_FACTOR * W_TRAFFIC_CONTROL_FACTOR_A

        W_ADDR2_LANES_FACTOR = W_ADDR2_LANES_FACTOR * W_TRAFFIC_CONTROL_FACTOR_B

        W_ADDR1_AADTxLANES = 0.0
        W_ADDR2_AADTxLANES = 0.0

        W_AADT_ADJUSTMENT = 1.0
        ' Ratings 0, 5 and any unlisted value all leave the multiplier at 1.0.
        If W_INTERSTATE_RATING = 0 Then
            W_AADT_ADJUSTMENT = 1.0
        ElseIf W_INTERSTATE_RATING = 1 Then
            W_AADT_ADJUSTMENT = 1.1
        ElseIf W_INTERSTATE_RATING = 2 Then
            W_AADT_ADJUSTMENT = 1.2
        ElseIf W_INTERSTATE_RATING = 3 Then
            W_AADT_ADJUSTMENT = 1.4
        ElseIf W_INTERSTATE_RATING = 4 Then
            W_AADT_ADJUSTMENT = 1.7
        ElseIf W_INTERSTATE_RATING = 5 Then
            W_AADT_ADJUSTMENT = 1.0
        End If

        W_ADDR1_ADJ_LANES = W_AADT_ADJUSTMENT * W_ADDR1_LANES_FACTOR
        W_ADDR2_ADJ_LANES = W_AADT_ADJUSTMENT * W_ADDR2_LANES_FACTOR

        ' The same rating multipliers are applied directly here, e.g. count 10000, rating 2 and
        ' lane factor 1.08 give 10000 × 1.2 × 1.08 = 12960.
        If W_INTERSTATE_RATING = 0 Then
            W_ADDR1_AADTxLANES = W_ADDR1_AADT * 1.0 * W_ADDR1_LANES_FACTOR
        ElseIf W_INTERSTATE_RATING = 1 Then
            W_ADDR1_AADTxLANES = W_ADDR1_AADT * 1.1 * W_ADDR1_LANES_FACTOR
        ElseIf W_INTERSTATE_RATING = 2 Then
            W_ADDR1_AADTxLANES = W_ADDR1_AADT * 1.2 * W_ADDR1_LANES_FACTOR
        ElseIf W_INTERSTATE_RATING = 3 Then
            W_ADDR1_AADTxLANES = W_ADDR1_AADT * 1.4 * W_ADDR1_LANES_FACTOR
        ElseIf W_INTERSTATE_RATING = 4 Then
            W_ADDR1_AADTxLANES = W_ADDR1_AADT * 1.7 * W_ADDR1_LANES_FACTOR
        ElseIf W_INTERSTATE_RATING = 5 Then
            W_ADDR1_AADTxLANES = W_ADDR1_AADT * 1.0 * W_ADDR1_LANES_FACTOR
        End If

        If W_INTERSTATE_RATING = 0 Then
            W_ADDR2_AADTxLANES = W_ADDR2_AADT * 1.0 * W_ADDR2_LANES_FACTOR
        ElseIf W_INTERSTATE_RATING = 1 Then
            W_ADDR2_AADTxLANES = W_ADDR2_AADT * 1.1 * W_ADDR2_LANES_FACTOR
        ElseIf W_INTERSTATE_RATING = 2 Then
            W_ADDR2_AADTxLANES = W_ADDR2_AADT * 1.2 * W_ADDR2_LANES_FACTOR
        ElseIf W_INTERSTATE_RATING = 3 Then
            W_ADDR2_AADTxLANES = W_ADDR2_AADT * 1.4 * W_ADDR2_LANES_FACTOR
        ElseIf W_INTERSTATE_RATING = 4 Then
            W_ADDR2_AADTxLANES = W_ADDR2_AADT * 1.7 * W_ADDR2_LANES_FACTOR
        ElseIf W_INTERSTATE_RATING = 5 Then
            W_ADDR2_AADTxLANES = W_ADDR2_AADT * 1.0 * W_ADDR2_LANES_FACTOR
        End If


        ' ^ binds tighter than *, so the 0.7 power applies before any 1.3 multiplier. Taking 12960
        ' with corner factor 1.0 and no second-address traffic gives 30 × 12.96 × 5 = 1944. Then
        ' 1944^0.7 ≈ 200.5 in version 5, and about 260.6 in version 6 or later.
        ' ACCESS_2_PRIMARY_ST of 0 halves the second address's term, and 1 keeps it whole.
        If Utilitarios.Version1 = 5 Then
            W_DSL_TRAFFIC = (30 * ((W_ADDR1_AADTxLANES / 1000 * W_CORNER_FACTOR_A * 5) + (5 * (W_ADDR2_AADTxLANES / 1000 * W_CORNER_FACTOR_B) * (0.5 + ACCESS_2_PRIMARY_ST * 0.5)))) ^ 0.7
        ElseIf Utilitarios.Version1 >= 6 Then
            W_DSL_TRAFFIC = 1.3 * (30 * ((W_ADDR1_AADTxLANES / 1000 * W_CORNER_FACTOR_A * 5) + (5 * (W_ADDR2_AADTxLANES / 1000 * W_CORNER_FACTOR_B) * (0.5 + ACCESS_2_PRIMARY_ST * 0.5)))) ^ 0.7
        Else
            ' Before version 5 the counts are not divided by 1000, so scores are on a much larger
            ' scale than in later versions.
            W_DSL_TRAFFIC = (30 * (((W_ADDR1_AADTxLANES * W_CORNER_FACTOR_A) * 5) + (5 * (W_ADDR2_AADTxLANES * W_CORNER_FACTOR_B) * (0.5 + ACCESS_2_PRIMARY_ST * 0.5)))) ^ 0.7
        End If

        ' The flat 5 is added after the power and multiplier, so it is never scaled by them.
        If W_ACCESS_3RD_ST = 1 Then
            W_DSL_TRAFFIC = W_DSL_TRAFFIC + 5
        End If

        W_CADENA = W_DSL_TRAFFIC

        Return W_CADENA

    End Function


End Module

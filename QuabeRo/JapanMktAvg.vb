' Recomputes Japan market averages by writing into each MKT AVG_ column the rounded mean of one
' outlet attribute over OUTL rows where it is positive and TYPE_BUSINESS_LK is neither 2 nor 3.
' Parking is then recalculated with a wider exclusion.
Imports BraviVel

Public Module JapanMktAvg
    Sub Calculate_Market_Atributes_JP()

        Dim TBL_NAMES_ARR(10) As String
        TBL_NAMES_ARR(0) = "DEDICATED_PARKING_CNT"
        TBL_NAMES_ARR(1) = "FREEZER_DOOR_CNT"
        TBL_NAMES_ARR(2) = "OPEN_CASE_WIDTH"
        TBL_NAMES_ARR(3) = "PRICE_BREAD"
        TBL_NAMES_ARR(4) = "PRICE_EGG"
        TBL_NAMES_ARR(5) = "PRICE_MILK"
        TBL_NAMES_ARR(6) = "PRICE_RICE"
        TBL_NAMES_ARR(7) = "PRICE_HAPPO_SHU"
        TBL_NAMES_ARR(8) = "REFRIGERATOR_DOOR_CNT"
        TBL_NAMES_ARR(9) = "SALES_AREA_SIZE"
        TBL_NAMES_ARR(10) = "HOTCHEF_WIDTH"


        ' For I = 4 the concatenated statement sets AVG_PRICE_EGG to Round(AVG(PRICE_EGG)) over
        ' matching OUTL rows. The update has no WHERE, so every MKT row receives that value.
        For I = 0 To TBL_NAMES_ARR.Length - 1
            Dim SQL_STR(6) As String
            SQL_STR(0) = "Update MKT Set AVG_"
            SQL_STR(1) = TBL_NAMES_ARR(I)
            SQL_STR(2) = "=Round((Select AVG("
            SQL_STR(3) = TBL_NAMES_ARR(I)
            SQL_STR(4) = ") From OUTL Where "
            SQL_STR(5) = TBL_NAMES_ARR(I)
            SQL_STR(6) = " >0    AND     (OUTL.TYPE_BUSINESS_LK<>3 And OUTL.TYPE_BUSINESS_LK<>2) ));"

            BD.QueryUpdate(String.Concat(SQL_STR))
        Next
        ' Runs after the loop, so it overwrites the value written at index 0 and also leaves out
        ' TYPE_BUSINESS_LK 13 and 14.
        BD.QueryUpdate("Update MKT Set AVG_DEDICATED_PARKING_CNT=Round((Select AVG(DEDICATED_PARKING_CNT) From OUTL Where DEDICATED_PARKING_CNT >0    AND     (OUTL.TYPE_BUSINESS_LK<>3 And OUTL.TYPE_BUSINESS_LK<>2  And OUTL.TYPE_BUSINESS_LK<>14  And OUTL.TYPE_BUSINESS_LK<>13) ));")

    End Sub
End Module

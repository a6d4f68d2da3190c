Partial Public Class frmTabletGASluanda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the choice list for the field named by Nombre_Array, in the language held in
    ''' Utilities.Language. Some Spanish lists also depend on Utilities.Version1. Names are matched
    ''' exactly. Each language branch handles its own set of names, so a name matched in one
    ''' language can fall through in another.
    ''' </summary>
    Private Function DLookup_Array(ByVal Nombre_Array As String) As Array

        ' Only the arrays that a branch fills are given elements; the rest stay Nothing. Each
        ' branch returns a single array and never a combination of them.
        Dim Tipo_Array(), Uso_del_Suelo_Array(), Accesso_al_Local_Array() As String
        Dim Visibility_Array(), Banos_Array(), Type_Array(), Tipo_de_Local_Array(), Tipo_Estacionamiento_Array(), Apariencia_Exterior_Array() As String
        Dim banqueta_Array(), banqueta_2Array(), Near_Far_Array(), DispIslas_Array(), DispIslas_Array2(), Disp_isla() As String
        Dim GNVDispIslas_Array(), GNVDispIslas_Array2(), Disp_isla1(), TypePayment_Array(), Lotfront_array(), Lotdepth_array() As String
        Dim CSTStore_array(), CSTGondolas_array(), carwash_array(), CNG_Array(), GNV_Array(), Accesso_al_Local_Array1() As String
        Dim GNVApariencia_Exterior_Array(), Apariencia_ExtRest_Array(), CSTSelling_Array() As String

        ' Fallback list. It is returned for any name that no Case matches, and for any language
        ' other than the three tested.
        Dim Tabla_Array(4) As String
        ' The fallback holds four empty entries and "Mall" at index 4. Callers select by position,
        ' so when getData applies a stored index above 4 to this list, the SelectedIndex
        ' assignment fails and getData's message box reports it.
        Tabla_Array(0) = ""
        Tabla_Array(1) = ""
        Tabla_Array(2) = ""
        Tabla_Array(3) = ""
        Tabla_Array(4) = "Mall"

        ' The result is bound before any branch runs, so the function never returns Nothing.
        DLookup_Array = Tabla_Array

        If Utilities.Language = "English" Then

            ' English returns Spanish or Portuguese wording for some lists, such as RestRooms and
            ' HYPERMARKET_TYPE. It also handles fewer names than the other branches:
            ' SITE_LOCATION, APPEARANCE_RATING and CNG_ACCESS_RATE all get the fallback list here.
            Select Case Nombre_Array
                Case "TYPE_OF_OPERATION"
                    ' Eight entries, indexes 0 to 7. The Portuguese list for the same name stops
                    ' at 6, so a stored 7 has an item only in English.
                    ReDim Tipo_Estacionamiento_Array(7)
                    Tipo_Estacionamiento_Array(0) = "None"
                    Tipo_Estacionamiento_Array(1) = "Arrendatario"
                    Tipo_Estacionamiento_Array(2) = "Compania"
                    Tipo_Estacionamiento_Array(3) = "Distribuidor"
                    Tipo_Estacionamiento_Array(4) = "Other"
                    Tipo_Estacionamiento_Array(5) = "Closed"
                    Tipo_Estacionamiento_Array(6) = "U. Const."
                    Tipo_Estacionamiento_Array(7) = "Not Included"
                    DLookup_Array = Tipo_Estacionamiento_Array
                Case "DSL_ACCESS_RATE"
                    ReDim Uso_del_Suelo_Array(5)
                    Uso_del_Suelo_Array(0) = "None"
                    Uso_del_Suelo_Array(1) = "Inferior"
                    Uso_del_Suelo_Array(2) = "< Avg"
                    Uso_del_Suelo_Array(3) = "Avg"
                    Uso_del_Suelo_Array(4) = "> Avg"
                    Uso_del_Suelo_Array(5) = "Superior"
                    DLookup_Array = Uso_del_Suelo_Array
                ' VISIBILITY_RATING, DSL_ACCESS_RATE and CST_PED_RATE each build their own array
                ' with the same six labels, so a stored 3 reads "Avg" for all three.
                Case "VISIBILITY_RATING"
                    ReDim Visibility_Array(5)
                    Visibility_Array(0) = "None"
                    Visibility_Array(1) = "Inferior"
                    Visibility_Array(2) = "< Avg"
                    Visibility_Array(3) = "Avg"
                    Visibility_Array(4) = "> Avg"
                    Visibility_Array(5) = "Superior"
                    DLookup_Array = Visibility_Array
                ' The array is declared inside the Case, so its name exists only in this branch;
                ' the Spanish branch declares its own.
                Case "CST_PED_RATE"
                    Dim Trafico_Peatonal_Array() As String
                    ReDim Trafico_Peatonal_Array(5)
                    Trafico_Peatonal_Array(0) = "None"
                    Trafico_Peatonal_Array(1) = "Inferior"
                    Trafico_Peatonal_Array(2) = "< Avg"
                    Trafico_Peatonal_Array(3) = "Avg"
                    Trafico_Peatonal_Array(4) = "> Avg"
                    Trafico_Peatonal_Array(5) = "Superior"
                    DLookup_Array = Trafico_Peatonal_Array
                Case "RestRooms"
                    ReDim Banos_Array(3)
                    Banos_Array(0) = "N/A"
                    Banos_Array(1) = "Malo"
                    Banos_Array(2) = "Promedio"
                    Banos_Array(3) = "Excelente"
                    DLookup_Array = Banos_Array
                ' Six entries. Index 0 reads "None" here, "N/A" in Spanish and a single space in
                ' Portuguese, so a test for "nothing chosen" must use index 0, not the text.
                Case "HYPERMARKET_TYPE"
                    ReDim Type_Array(5)
                    Type_Array(0) = "None"
                    Type_Array(1) = "Grande"
                    Type_Array(2) = "Pequeno"
                    Type_Array(3) = "Atacadista"
                    Type_Array(4) = "Especialista"
                    Type_Array(5) = "Other"
                    DLookup_Array = Type_Array
                ' Seven location choices. Spanish and Portuguese put different labels at the same
                ' indexes, for example "Inside" here but "Centro" there at index 1, so a stored
                ' number reads differently by language.
                Case "TYPE_LOCATION"
                    ReDim Tipo_de_Local_Array(6)
                    Tipo_de_Local_Array(0) = "None"
                    Tipo_de_Local_Array(1) = "Inside"
                    Tipo_de_Local_Array(2) = "Corner"
                    Tipo_de_Local_Array(3) = "T-Intersection"
                    Tipo_de_Local_Array(4) = "At Location"
                    Tipo_de_Local_Array(5) = "Off Streeet"
                    Tipo_de_Local_Array(6) = "Especify"
                    DLookup_Array = Tipo_de_Local_Array

                ' For every name in this Case, the six-step scale is bound as the result first and
                ' all the other lists are built. The inner Select then swaps in the list for the
                ' specific name, so CST_GONDOLAS_SIZE returns Small/Medium/Large.
                ' CST_INSIDE_APPEARANCE has no inner Case and keeps the scale.
                Case "CST_INSIDE_APPEARANCE", "ADDRESS1_BARRIER", "ADDRESS2_BARRIER", "NEAR_FAR_CORNER", "FORECOURT_LAYOUT", "PAYMENT_LOCATION", "LOTFRONT", "LOTDEPTH", "CST_SELLING_AREA", "CST_STORE_TYPE", "CST_GONDOLAS_SIZE", "WSH_FAC_TYPE"
                    ReDim Apariencia_Exterior_Array(5)
                    Apariencia_Exterior_Array(0) = "None"
                    Apariencia_Exterior_Array(1) = "Inferior"
                    Apariencia_Exterior_Array(2) = "< Avg"
                    Apariencia_Exterior_Array(3) = "Avg"
                    Apariencia_Exterior_Array(4) = "> Avg"
                    Apariencia_Exterior_Array(5) = "Superior"
                    DLookup_Array = Apariencia_Exterior_Array

                    ' These lists are built on every call for any of the grouped names, even
                    ' though only one of them is returned.
                    ReDim banqueta_Array(2)
                    banqueta_Array(0) = "None"
                    banqueta_Array(1) = "Total"
                    banqueta_Array(2) = "Partial"

                    ReDim Near_Far_Array(2)
                    Near_Far_Array(0) = "None"
                    Near_Far_Array(1) = "NEAR"
                    Near_Far_Array(2) = "FAR"

                    ' Six island layouts. Portuguese uses the same labels in the same order at
                    ' indexes 1 to 5, so stored values line up between those two languages.
                    ReDim DispIslas_Array(5)
                    DispIslas_Array(0) = "None"
                    DispIslas_Array(1) = "Paralelo"
                    DispIslas_Array(2) = "Four Square"
                    DispIslas_Array(3) = "SG Fila Unica"
                    DispIslas_Array(4) = "SG Multiplas Filas"
                    DispIslas_Array(5) = "Outros"

                    ReDim TypePayment_Array(2)
                    TypePayment_Array(0) = "None"
                    TypePayment_Array(1) = "Pump Island"
                    TypePayment_Array(2) = "Sales Office"

                    ' Seven width ranges. A stored 3 shows "31-40M" in English, Spanish and
                    ' Portuguese alike.
                    ReDim Lotfront_array(6)
                    Lotfront_array(0) = "None"
                    Lotfront_array(1) = "20M or Less"
                    Lotfront_array(2) = "21-30M"
                    Lotfront_array(3) = "31-40M"
                    Lotfront_array(4) = "41-60M"
                    Lotfront_array(5) = "61-100M"
                    Lotfront_array(6) = "More than 100M"

                    ReDim Lotdepth_array(5)
                    Lotdepth_array(0) = "None"
                    Lotdepth_array(1) = "Less than 40"
                    Lotdepth_array(2) = "40-80"
                    Lotdepth_array(3) = "81-120M"
                    Lotdepth_array(4) = "121-160"
                    Lotdepth_array(5) = "More than 160"
                    ReDim CSTStore_array(3)
                    CSTStore_array(0) = "None"
                    CSTStore_array(1) = "C. Store"
                    CSTStore_array(2) = "Snack Shop"
                    CSTStore_array(3) = "Stand-Alone"

                    ReDim CSTGondolas_array(3)
                    CSTGondolas_array(0) = "None"
                    CSTGondolas_array(1) = "Small"
                    CSTGondolas_array(2) = "Medium"
                    CSTGondolas_array(3) = "Large"
                    ReDim carwash_array(2)
                    carwash_array(0) = "None"
                    carwash_array(1) = "Manual"
                    carwash_array(2) = "Automatic"
                    Select Case Nombre_Array
                        Case "ADDRESS1_BARRIER", "ADDRESS2_BARRIER"
                            DLookup_Array = banqueta_Array
                        Case "NEAR_FAR_CORNER"
                            DLookup_Array = Near_Far_Array
                        Case "FORECOURT_LAYOUT"
                            DLookup_Array = DispIslas_Array
                        Case "PAYMENT_LOCATION"
                            DLookup_Array = TypePayment_Array
                        ' LOTFRONT and LOTDEPTH both get the seven front-width ranges, while
                        ' CST_SELLING_AREA gets the six-entry depth list; for example, LOTDEPTH
                        ' index 6 shows "More than 100M".
                        Case "LOTFRONT", "LOTDEPTH"
                            DLookup_Array = Lotfront_array
                        Case "CST_SELLING_AREA"
                            DLookup_Array = Lotdepth_array
                        Case "CST_STORE_TYPE"
                            DLookup_Array = CSTStore_array
                        Case "CST_GONDOLAS_SIZE"
                            DLookup_Array = CSTGondolas_array
                        Case "WSH_FAC_TYPE"
                            DLookup_Array = carwash_array
                    End Select

            End Select
        ElseIf Utilities.Language = "Spanish" Then

            ' ReDim without Preserve allocates a new array and points Tabla_Array at it, while
            ' DLookup_Array still holds the earlier five-entry fallback. A Spanish name with no
            ' Case therefore returns the fallback ending in "Mall", not this scale.
            ReDim Tabla_Array(5)
            Tabla_Array(0) = "N/A"
            Tabla_Array(1) = "Inferior"
            Tabla_Array(2) = "Debajo Prom"
            Tabla_Array(3) = "Promedio"
            Tabla_Array(4) = "Mejor Prom"
            Tabla_Array(5) = "Superior"

            ' This six-step scale (indexes 0 to 5) is built fresh on every call. The Spanish
            ' rating cases below can hand out the same instance without one call's result being
            ' shared with another call.
            Select Case Nombre_Array
                Case "TYPE_OF_OPERATION"
                    ' Nine entries (0 to 8) for Version1 above 1 and seven (0 to 6) otherwise.
                    ' Both lists are filled before the version test, though only one is returned.
                    Dim Tipo_Array1(8), Tipo_Array2(6) As String
                    Tipo_Array1(0) = "N/A"
                    Tipo_Array1(1) = "OPT"
                    Tipo_Array1(2) = "OPD"
                    Tipo_Array1(3) = "Afiliada"
                    Tipo_Array1(4) = "Otro"
                    Tipo_Array1(5) = "Cerrada"
                    Tipo_Array1(6) = "Em Const."
                    Tipo_Array1(7) = "Excluida"
                    Tipo_Array1(8) = "Proyecto"

                    Tipo_Array2(0) = "CODO"
                    Tipo_Array2(1) = "COCO"
                    Tipo_Array2(2) = "DODO"
                    Tipo_Array2(3) = "OTHER"
                    Tipo_Array2(4) = "CLOSED"
                    Tipo_Array2(5) = "U Const"
                    Tipo_Array2(6) = "Not Included"


                    ReDim Tipo_Array(3)
                    ' With Version1 above 1, the result is the nine-entry list (0 to 8) with N/A
                    ' at index 0. With Version1 of 1 or less, it is the seven-entry list, whose
                    ' index 0 is a real choice. The meaning of a given index therefore depends on
                    ' the version.
                    If Utilities.Version1 > 1 Then
                        Tipo_Array = Tipo_Array1
                    Else
                        Tipo_Array = Tipo_Array2
                    End If

                    DLookup_Array = Tipo_Array
                Case "DSL_ACCESS_RATE"
                    ReDim Uso_del_Suelo_Array(5)
                    ' Array assignment shares the reference rather than copying, so this case
                    ' returns the Tabla_Array scale itself. The other Spanish rating cases follow
                    ' the same pattern.
                    Uso_del_Suelo_Array = Tabla_Array
                    DLookup_Array = Uso_del_Suelo_Array
                Case "CNG_ACCESS_RATE"
                    ReDim CNG_Array(5)
                    CNG_Array = Tabla_Array
                    DLookup_Array = CNG_Array
                ' Visual Basic identifiers ignore case, so tabla_array and dlookup_array are the
                ' same variables as Tabla_Array and DLookup_Array.
                Case "GNV_Accesibilidad"
                    ReDim GNV_Array(5)
                    GNV_Array = tabla_array
                    dlookup_array = GNV_array
                ' All the Spanish rating names return the same Tabla_Array instance within one
                ' call; for example, VISIBILITY_RATING index 3 shows "Promedio", as
                ' DSL_ACCESS_RATE does.
                Case "VISIBILITY_RATING"
                    ReDim Visibility_Array(5)
                    Visibility_Array = Tabla_Array
                    DLookup_Array = Visibility_Array
                Case "CST_PED_RATE"
                    Dim Trafico_Peatonal_Array() As String
                    ReDim Trafico_Peatonal_Array(5)
                    Trafico_Peatonal_Array = Tabla_Array
                    DLookup_Array = Trafico_Peatonal_Array

                ' Same seven-entry layout as in Portuguese, which differs only at index 0: "N/A"
                ' here and a single space there.
                Case "TYPE_LOCATION"
                    ReDim Tipo_de_Local_Array(6)
                    Tipo_de_Local_Array(0) = "N/A"
                    Tipo_de_Local_Array(1) = "Centro"
                    Tipo_de_Local_Array(2) = "C. Urbana"
                    Tipo_de_Local_Array(3) = "C. Rural"
                    Tipo_de_Local_Array(4) = "Centro Comercial"
                    Tipo_de_Local_Array(5) = "HiperMercado"
                    Tipo_de_Local_Array(6) = "Carretera"
                    DLookup_Array = Tipo_de_Local_Array

                ' The list matches the English branch entry for entry. Portuguese has no Case for
                ' RestRooms, so there this name gets the fallback.
                Case "RestRooms"
                    ReDim Banos_Array(3)
                    Banos_Array(0) = "N/A"
                    Banos_Array(1) = "Malo"
                    Banos_Array(2) = "Promedio"
                    Banos_Array(3) = "Excelente"
                    DLookup_Array = Banos_Array
                Case "HYPERMARKET_TYPE"
                    ReDim Type_Array(5)
                    Type_Array(0) = "N/A"
                    Type_Array(1) = "Grande"
                    Type_Array(2) = "Pequeño"
                    Type_Array(3) = "Mayorista"
                    Type_Array(4) = "Especialista"
                    Type_Array(5) = "Otro"
                    DLookup_Array = Type_Array
                ' Seven entries, 0 to 6. Only indexes 3 and 4 carry the same label as the
                ' Portuguese list for this name.
                Case "SITE_LOCATION"
                    ReDim Accesso_al_Local_Array1(6)
                    Accesso_al_Local_Array1(0) = "N/A"
                    Accesso_al_Local_Array1(1) = "Medianera"
                    Accesso_al_Local_Array1(2) = "Esquinera"
                    Accesso_al_Local_Array1(3) = "Interseccion-T"
                    Accesso_al_Local_Array1(4) = "Esq. con 1 Acceso"
                    Accesso_al_Local_Array1(5) = "Otro"
                    Accesso_al_Local_Array1(6) = ""
                    DLookup_Array = Accesso_al_Local_Array1
                ' APPEARANCE_RATING, GNV_APPEARANCE and CST_INSIDE_APPEARANCE give the same six
                ' labels. English handles only CST_INSIDE_APPEARANCE, with its own wording of the
                ' scale.
                Case "APPEARANCE_RATING"
                    ReDim Apariencia_Exterior_Array(5)
                    Apariencia_Exterior_Array = Tabla_Array
                    DLookup_Array = Apariencia_Exterior_Array
                Case "GNV_APPEARANCE"
                    ReDim GNVApariencia_Exterior_Array(5)
                    GNVApariencia_Exterior_Array = Tabla_Array
                    DLookup_Array = GNVApariencia_Exterior_Array
                Case "CST_INSIDE_APPEARANCE"
                    ReDim Apariencia_ExtRest_Array(5)
                    Apariencia_ExtRest_Array = Tabla_Array
                    DLookup_Array = Apariencia_ExtRest_Array
                ' Three entries, 0 to 2, identical for both address fields. Index 1 is "Total" in
                ' all three languages.
                Case "ADDRESS1_BARRIER"
                    ReDim banqueta_Array(2)
                    banqueta_Array(0) = "Sin"
                    banqueta_Array(1) = "Total"
                    banqueta_Array(2) = "Parcial"
                    DLookup_Array = banqueta_Array
                Case "ADDRESS2_BARRIER"
                    ReDim banqueta_2Array(2)
                    banqueta_2Array(0) = "Sin"
                    banqueta_2Array(1) = "Total"
                    banqueta_2Array(2) = "Parcial"
                    DLookup_Array = banqueta_2Array
                Case "NEAR_FAR_CORNER"
                    ReDim Near_far_Array(2)
                    Near_far_Array(0) = "N/A"
                    Near_far_Array(1) = "Cercana"
                    Near_far_Array(2) = "Lejana"
                    DLookup_Array = Near_far_Array

                Case "FORECOURT_LAYOUT"
                    ' For example, with Version1 of 2 a stored 4 is out of range for the
                    ' four-entry list, and getData's SelectedIndex assignment fails. With Version1
                    ' of 1, the same 4 shows "DS SG".
                    ReDim DispIslas_Array(3)
                    ReDim DispIslas_Array2(5)

                    DispIslas_Array(0) = "N/A"
                    DispIslas_Array(1) = "Otro"
                    DispIslas_Array(2) = "Four Square"
                    DispIslas_Array(3) = "Peaje"

                    DispIslas_Array2(0) = "N/A"
                    DispIslas_Array2(1) = "Paralelo"
                    DispIslas_Array2(2) = "Four Square"
                    DispIslas_Array2(3) = "SS SG"
                    DispIslas_Array2(4) = "DS SG"
                    DispIslas_Array2(5) = "Otro"
                    ReDim Disp_isla(3)
                    ' With Version1 above 1 this gives four entries (0 to 3); otherwise it gives
                    ' six (0 to 5). Indexes 4 and 5 exist only in the six-entry list, and index 1
                    ' means "Otro" in one list but "Paralelo" in the other.
                    If Utilities.Version1 > 1 Then
                        Disp_isla = DispIslas_Array
                    Else
                        ReDim Disp_isla(5)
                        Disp_isla = DispIslas_Array2
                    End If
                    DLookup_Array = Disp_isla

                Case "Disposicion_Islas_GNV"

                    ReDim GNVDispIslas_Array(3)
                    ReDim GNVDispIslas_Array2(5)

                    GNVDispIslas_Array(0) = "N/A"
                    GNVDispIslas_Array(1) = "Otro"
                    GNVDispIslas_Array(2) = "Four Square"
                    GNVDispIslas_Array(3) = "Peaje"

                    GNVDispIslas_Array2(0) = "N/A"
                    GNVDispIslas_Array2(1) = "Paralelo"
                    GNVDispIslas_Array2(2) = "Four Square"
                    GNVDispIslas_Array2(3) = "SS SG"
                    GNVDispIslas_Array2(4) = "DS SG"
                    GNVDispIslas_Array2(5) = "Otro"
                    ReDim Disp_isla1(3)
                    ' This makes the same version choice as FORECOURT_LAYOUT, with the same
                    ' four-entry and six-entry lists.
                    If Utilities.Version1 > 1 Then
                        Disp_isla1 = GNVDispIslas_Array
                    Else
                        ReDim Disp_isla1(5)
                        Disp_isla1 = GNVDispIslas_Array2
                    End If
                    DLookup_Array = Disp_isla1

                ' Four entries, with a single space at index 0. The English and Portuguese lists
                ' for this name have three, so a stored 3 exists only in Spanish.
                Case "PAYMENT_LOCATION"
                    ReDim TypePayment_Array(3)
                    TypePayment_Array(0) = " "
                    TypePayment_Array(1) = "Isla"
                    TypePayment_Array(2) = "T-C"
                    TypePayment_Array(3) = "Caseta"
                    DLookup_Array = TypePayment_Array
                ' LOTFRONT and LOTDEPTH each get their own seven-entry list here, with the same
                ' ranges; only the index-0 label differs.
                Case "LOTFRONT"
                    ReDim Lotfront_array(6)
                    Lotfront_array(0) = "Nenhum"
                    Lotfront_array(1) = "< 20M"
                    Lotfront_array(2) = "21-30M"
                    Lotfront_array(3) = "31-40M"
                    Lotfront_array(4) = "41-60M"
                    Lotfront_array(5) = "61-100M"
                    Lotfront_array(6) = "> 100M"
                    DLookup_Array = Lotfront_array
                Case "LOTDEPTH"
                    ReDim Lotdepth_array(6)
                    Lotdepth_array(0) = "Ningun"
                    Lotdepth_array(1) = "< 20M"
                    Lotdepth_array(2) = "21-30M"
                    Lotdepth_array(3) = "31-40M"
                    Lotdepth_array(4) = "41-60M"
                    Lotdepth_array(5) = "61-100M"
                    Lotdepth_array(6) = "> 100M"
                    DLookup_Array = Lotdepth_array
                Case "ACCESSIBILITY_RATING"
                    ' Returns the six-step rating scale directly, without a separate named array.
                    DLookup_Array = Tabla_Array
                ' Six entries, 0 to 5, the same count as the depth lists that English and
                ' Portuguese return for this name.
                Case "CST_SELLING_AREA"
                    ReDim CSTSelling_Array(5)
                    CSTSelling_Array(0) = "N/A"
                    CSTSelling_Array(1) = "< 40"
                    CSTSelling_Array(2) = "41-80"
                    CSTSelling_Array(3) = "81-120M"
                    CSTSelling_Array(4) = "121-160"
                    CSTSelling_Array(5) = "> 160"
                    DLookup_Array = CSTSelling_Array
                ' CST_STORE_TYPE, CST_GONDOLAS_SIZE and WSH_FAC_TYPE have four, four and three
                ' entries in every language, so their indexes line up across languages.
                Case "CST_STORE_TYPE"
                    ReDim CSTStore_array(3)
                    CSTStore_array(0) = "N/A"
                    CSTStore_array(1) = "Tienda Conv."
                    CSTStore_array(2) = "Tienda Pequeña"
                    CSTStore_array(3) = "Stand-Alone"
                    DLookup_Array = CSTStore_array
                Case "CST_GONDOLAS_SIZE"
                    ReDim CSTGondolas_array(3)
                    CSTGondolas_array(0) = "N/A"
                    CSTGondolas_array(1) = "Pequeña"
                    CSTGondolas_array(2) = "Mediana"
                    CSTGondolas_array(3) = "Grande"
                    DLookup_Array = CSTGondolas_array
                ' Index 0 is a single space here, where English and Portuguese use a word.
                Case "WSH_FAC_TYPE"
                    ReDim carwash_array(2)
                    carwash_array(0) = " "
                    carwash_array(1) = "Manual"
                    carwash_array(2) = "Automatico"
                    DLookup_Array = carwash_array
            End Select
        ElseIf Utilities.Language = "Portuguese" Then

            ' Every Portuguese list is built on each call before the name is examined. The Select
            ' at the end only chooses which one to return, and a name it does not list keeps the
            ' fallback.
            ReDim Tipo_de_Local_Array(6)
            Tipo_de_Local_Array(0) = " "
            Tipo_de_Local_Array(1) = "Centro"
            Tipo_de_Local_Array(2) = "C. Urbana"
            Tipo_de_Local_Array(3) = "C. Rural"
            Tipo_de_Local_Array(4) = "Centro Comercial"
            Tipo_de_Local_Array(5) = "HiperMercado"
            Tipo_de_Local_Array(6) = "Carretera"

            ReDim Type_Array(5)
            Type_Array(0) = " "
            Type_Array(1) = "Grande"
            Type_Array(2) = "Pequeno"
            Type_Array(3) = "Atacadista"
            Type_Array(4) = "Especialista"
            Type_Array(5) = "Outro"


            ReDim Accesso_al_Local_Array(6)
            Accesso_al_Local_Array(0) = " "
            Accesso_al_Local_Array(1) = "Mitad de Cuadra"
            Accesso_al_Local_Array(2) = "Esquina"
            Accesso_al_Local_Array(3) = "Interseccion-T"
            Accesso_al_Local_Array(4) = "Esq. con 1 Acceso"
            Accesso_al_Local_Array(5) = "Lejos de Calle"
            Accesso_al_Local_Array(6) = "Especifique"

            ' Seven entries, 0 to 6. English adds "Not Included" at 7, and Spanish picks by
            ' Version1 between nine and seven entries.
            ReDim Tipo_Estacionamiento_Array(6)
            Tipo_Estacionamiento_Array(0) = "Nenhum"
            Tipo_Estacionamiento_Array(1) = "Arrendatario"
            Tipo_Estacionamiento_Array(2) = "Compania"
            Tipo_Estacionamiento_Array(3) = "Distribuidor"
            Tipo_Estacionamiento_Array(4) = "Outro"
            Tipo_Estacionamiento_Array(5) = "Fechado"
            Tipo_Estacionamiento_Array(6) = "Em Const."

            ' This one six-step scale serves all nine rating names in the Select below.
            ReDim Uso_del_Suelo_Array(5)
            Uso_del_Suelo_Array(0) = "Nenhuma"
            Uso_del_Suelo_Array(1) = "Inferior"
            Uso_del_Suelo_Array(2) = "< Media"
            Uso_del_Suelo_Array(3) = "Media"
            Uso_del_Suelo_Array(4) = "> Media"
            Uso_del_Suelo_Array(5) = "Superior"

            ReDim banqueta_Array(2)
            banqueta_Array(0) = "Sem"
            banqueta_Array(1) = "Total"
            banqueta_Array(2) = "Parcial"

            ReDim Near_Far_Array(2)
            Near_Far_Array(0) = " "
            Near_Far_Array(1) = "NEAR"
            Near_Far_Array(2) = "FAR"

            ' Portuguese, like English, gives FORECOURT_LAYOUT six entries with no version test,
            ' whereas Spanish switches on Version1.
            ReDim DispIslas_Array(5)
            DispIslas_Array(0) = " "
            DispIslas_Array(1) = "Paralelo"
            DispIslas_Array(2) = "Four Square"
            DispIslas_Array(3) = "SG Fila Unica"
            DispIslas_Array(4) = "SG Multiplas Filas"
            DispIslas_Array(5) = "Outros"

            ReDim TypePayment_Array(2)
            TypePayment_Array(0) = " "
            TypePayment_Array(1) = "Ilha de Bombas"
            TypePayment_Array(2) = "Loja"

            ReDim Lotfront_array(6)
            Lotfront_array(0) = "Nenhum"
            Lotfront_array(1) = "20M o Menos"
            Lotfront_array(2) = "21-30M"
            Lotfront_array(3) = "31-40M"
            Lotfront_array(4) = "41-60M"
            Lotfront_array(5) = "61-100M"
            Lotfront_array(6) = "Mas de 100M"

            ReDim Lotdepth_array(5)
            Lotdepth_array(0) = " "
            Lotdepth_array(1) = "Menos de 40"
            Lotdepth_array(2) = "40-80"
            Lotdepth_array(3) = "81-120M"
            Lotdepth_array(4) = "121-160"
            Lotdepth_array(5) = "Mais que 160"

            ReDim CSTStore_array(3)
            CSTStore_array(0) = " "
            CSTStore_array(1) = "Loja Conv."
            CSTStore_array(2) = "Snack Shop"
            CSTStore_array(3) = "Stand-Alone"

            ReDim CSTGondolas_array(3)
            CSTGondolas_array(0) = " "
            CSTGondolas_array(1) = "Pequeno"
            CSTGondolas_array(2) = "Medio"
            CSTGondolas_array(3) = "Grande"

            ReDim carwash_array(2)
            carwash_array(0) = "Nenhum"
            carwash_array(1) = "Manual"
            carwash_array(2) = "Automatica"

            ' Unlike the Spanish branch, no Portuguese list depends on Utilities.Version1.
            Select Case Nombre_Array
                Case "TYPE_OF_OPERATION"
                    DLookup_Array = Tipo_Estacionamiento_Array
                Case "DSL_ACCESS_RATE", "CNG_ACCESS_RATE", "GNV_Accesibilidad", "VISIBILITY_RATING", "CST_PED_RATE", "APPEARANCE_RATING", "GNV_APPEARANCE", "CST_INSIDE_APPEARANCE", "ACCESSIBILITY_RATING"
                    DLookup_Array = Uso_del_Suelo_Array
                Case "TYPE_LOCATION"
                    DLookup_Array = Tipo_de_Local_Array
                Case "HYPERMARKET_TYPE"
                    DLookup_Array = Type_Array
                Case "SITE_LOCATION"
                    DLookup_Array = Accesso_al_Local_Array
                Case "ADDRESS1_BARRIER", "ADDRESS2_BARRIER"
                    DLookup_Array = banqueta_Array
                Case "NEAR_FAR_CORNER"
                    DLookup_Array = Near_Far_Array
                ' The two forecourt fields share one list here, while Spanish builds a separate
                ' one for each.
                Case "FORECOURT_LAYOUT", "Disposicion_Islas_GNV"
                    DLookup_Array = DispIslas_Array
                Case "PAYMENT_LOCATION"
                    DLookup_Array = TypePayment_Array
                ' As in English, both lot measures get the front-width list, and CST_SELLING_AREA
                ' gets the depth list.
                Case "LOTFRONT", "LOTDEPTH"
                    DLookup_Array = Lotfront_array
                Case "CST_SELLING_AREA"
                    DLookup_Array = Lotdepth_array
                Case "CST_STORE_TYPE"
                    DLookup_Array = CSTStore_array
                Case "CST_GONDOLAS_SIZE"
                    DLookup_Array = CSTGondolas_array
                Case "WSH_FAC_TYPE"
                    DLookup_Array = carwash_array
            End Select
        End If
    End Function
    ''' <summary>
    ''' Prints exactly one page. It draws a snapshot of TabPage1's client area at (20, 20) in page
    ''' units, measured from the top-left of the printable area and not from the page margins.
    ''' HasMorePages stays False, so any part of the snapshot that does not fit on the page is cut
    ''' off.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' The form background is white only while the snapshot is taken. Afterwards it is set to
        ' WhiteSmoke, not back to whatever colour it had before.
        Me.BackColor = Color.White
        ' The bitmap matches the client rectangle. If the width or height is zero, the Bitmap
        ' constructor throws ArgumentException, and this handler does not catch it.
        Dim bm As Bitmap = New Bitmap(TabPage1.ClientRectangle.Width, TabPage1.ClientRectangle.Height)
        ' DrawToBitmap renders the tab page and its child controls into bm, using the client
        ' rectangle as the target bounds within the bitmap.
        TabPage1.DrawToBitmap(bm, TabPage1.ClientRectangle)
        ' The snapshot is drawn at its own pixel size. It is not scaled to fit the page bounds.
        e.Graphics.DrawImage(bm, 20, 20)
        ' The bitmap is released only after DrawImage has drawn it onto the page graphics.
        bm.Dispose()
        Me.BackColor = Color.WhiteSmoke
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Any exception raised while showing or building the preview appears as a message box
            ' instead of ending the program.
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The document prints only when the dialog returns OK; cancelling prints nothing. Print is
        ' not wrapped in a Try, so an error while printing propagates to the caller.
        If PrintDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub PageSetupToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With PageSetupDialog1
            ' The dialog is seeded with the document's current settings so that it opens showing
            ' them.
            .PageSettings = PrintDocument1.DefaultPageSettings
        End With
        Try
            If PageSetupDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Settings are written back to the document only on OK. Cancelling leaves
                ' DefaultPageSettings as the document had it.
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub


    Private Sub OnePAGER_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub
End Class

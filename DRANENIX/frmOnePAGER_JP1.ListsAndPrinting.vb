' Supplies localized option lists for the form's lookup fields, prints a snapshot of TabPage1,
' asks before closing with unsaved edits and resets single input controls. DLookup_Array first
' branches on Utilities.Language and then on the field name, keeping a small default array as the
' result when neither matches. The print handlers share PrintDocument1: page setup writes its
' DefaultPageSettings, Print raises its PrintPage event, and PrintPage draws the tab page as an
' image. clear handles one control per call, using the class fields combo, myCheckbox and
' myRadioButton as working references and the tabComboDORVANEX table as its lookup source.
Imports System.Drawing.Printing

Partial Public Class frmOnePAGER_JP1 : Inherits Form

    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage

    ''' <summary>
    ''' Returns the option list for the field named by Nombre_Array in the active language. Every
    ''' call builds new arrays, so a caller can change the returned list without affecting later
    ''' calls. In most lists position 0 holds a placeholder such as None, N/A, Nenhum or a single
    ''' space, and the real choices follow in a fixed order.
    ''' </summary>
    Private Function DLookup_Array(ByVal Nombre_Array As String) As Array
        Dim ArA0(4) As String
        ArA0(0) = ""
        ArA0(1) = ""
        ArA0(2) = ""
        ArA0(3) = ""
        ArA0(4) = "Mall"
        ' This is the result whenever nothing below replaces it. For example, English with
        ' APPEARANCE_RATING or CNG_ACCESS_RATE, neither of which the English branch lists, returns
        ' these five entries, as does any language other than the three tested.
        DLookup_Array = ArA0

        'Cargar Array Type of operation SSBT
        If Utilities.Language = "English" Then
            Select Case Nombre_Array
                ' Each of these English cases builds its own array and returns at once. The three
                ' rating names that follow give identical six-entry scales running from None to
                ' Superior.
                Case "TYPE_LOCATION"
                    Dim ArA1(6) As String
                    ArA1(0) = "None"
                    ArA1(1) = "CBD"
                    ArA1(2) = "City Street"
                    ArA1(3) = "Rural Rd."
                    ArA1(4) = "Mall"
                    ArA1(5) = "HiperMarket"
                    ArA1(6) = "Highway"
                    Return ArA1
                Case "DSL_ACCESS_RATE"
                    Dim ArA1(5) As String
                    ArA1(0) = "None"
                    ArA1(1) = "Inferior"
                    ArA1(2) = "< Avg"
                    ArA1(3) = "Avg"
                    ArA1(4) = "> Avg"
                    ArA1(5) = "Superior"
                    Return ArA1
                Case "VISIBILITY_RATING"
                    Dim ArA1(5) As String
                    ArA1(0) = "None"
                    ArA1(1) = "Inferior"
                    ArA1(2) = "< Avg"
                    ArA1(3) = "Avg"
                    ArA1(4) = "> Avg"
                    ArA1(5) = "Superior"
                    Return ArA1
                Case "CST_PED_RATE"
                    Dim ArA1(5) As String
                    ArA1(0) = "None"
                    ArA1(1) = "Inferior"
                    ArA1(2) = "< Avg"
                    ArA1(3) = "Avg"
                    ArA1(4) = "> Avg"
                    ArA1(5) = "Superior"
                    Return ArA1
                Case "HYPERMARKET_TYPE"
                    Dim ArA1(5) As String
                    ArA1(0) = "None"
                    ArA1(1) = "Grande"
                    ArA1(2) = "Pequeno"
                    ArA1(3) = "Atacadista"
                    ArA1(4) = "Especialista"
                    ArA1(5) = "Other"
                    Return ArA1
                Case "TYPE_OF_OPERATION", "SITE_LOCATION"
                    Dim ArA1(6) As String
                    Dim ArA2(6) As String
                    ArA1(0) = "None"
                    ArA1(1) = "Inside"
                    ArA1(2) = "Corner"
                    ArA1(3) = "T-Intersection"
                    ArA1(4) = "At Location"
                    ArA1(5) = "Off Streeet"
                    ArA1(6) = "Especify"
                    ' Assigning to the function name sets the result without leaving the function.
                    ' Execution runs on to End Function, so this list is what gets returned for SITE_LOCATION.
                    DLookup_Array = ArA1
                    ArA2(0) = "None"
                    ArA2(1) = "Arrendatario"
                    ArA2(2) = "Compania"
                    ArA2(3) = "Distribuidor"
                    ArA2(4) = "Other"
                    ArA2(5) = "Closed"
                    ArA2(6) = "U. Const."
                    If Nombre_Array = "TYPE_OF_OPERATION" Then DLookup_Array = ArA2
                ' All twelve names share this case. Every list in it is built on each call, and
                ' the nested Select further down chooses which one replaces the provisional
                ' result.
                Case "CST_INSIDE_APPEARANCE", "ADDRESS1_BARRIER", "ADDRESS2_BARRIER", "NEAR_FAR_CORNER", "FORECOURT_LAYOUT", "PAYMENT_LOCATION", _
                     "LOTFRONT", "LOTDEPTH", "CST_SELLING_AREA", "CST_STORE_TYPE", "CST_GONDOLAS_SIZE", "WSH_FAC_TYPE"
                    Dim ArA(5) As String
                    Dim ArA19(2) As String
                    Dim ArA9(2) As String
                    Dim ArA8(5) As String
                    Dim ArA14(2) As String
                    Dim ArA6(6) As String
                    Dim ArA5(5) As String
                    Dim ArA12(3) As String
                    Dim ArA10(3) As String
                    Dim ArA11(2) As String

                    ArA(0) = "None"
                    ArA(1) = "Inferior"
                    ArA(2) = "< Avg"
                    ArA(3) = "Avg"
                    ArA(4) = "> Avg"
                    ArA(5) = "Superior"
                    ' As with SITE_LOCATION, this assignment rather than a Return makes the
                    ' six-step rating scale the result for CST_INSIDE_APPEARANCE.
                    DLookup_Array = ArA
                    'Verify MCL business Express
                    ArA19(0) = "None"
                    ArA19(1) = "Total"
                    ArA19(2) = "Partial"
                    'Verify MCL marketplace
                    ArA9(0) = "None"
                    ArA9(1) = "NEAR"
                    ArA9(2) = "FAR"


                    'MCL Four Square
                    ArA8(0) = "None"
                    ArA8(1) = "Paralelo"
                    ArA8(2) = "Four Square"
                    ArA8(3) = "SG Fila Unica"
                    ArA8(4) = "SG Multiplas Filas"
                    ArA8(5) = "Outros"

                    'Auto/Truck Access
                    ArA14(0) = "None"
                    ArA14(1) = "Pump Island"
                    ArA14(2) = "Sales Office"

                    'Forecourt Dimension
                    ArA6(0) = "None"
                    ArA6(1) = "20M or Less"
                    ArA6(2) = "21-30M"
                    ArA6(3) = "31-40M"
                    ArA6(4) = "41-60M"
                    ArA6(5) = "61-100M"
                    ArA6(6) = "More than 100M"

                    'Available Land
                    ArA5(0) = "None"
                    ArA5(1) = "Less than 40"
                    ArA5(2) = "40-80"
                    ArA5(3) = "81-120M"
                    ArA5(4) = "121-160"
                    ArA5(5) = "More than 160"

                    'Store Type
                    ArA12(0) = "None"
                    ArA12(1) = "C. Store"
                    ArA12(2) = "Snack Shop"
                    ArA12(3) = "Stand-Alone"

                    'Store size
                    ArA10(0) = "None"
                    ArA10(1) = "Small"
                    ArA10(2) = "Medium"
                    ArA10(3) = "Large"

                    'Car Wash TYPE AUTOMATIC or MANUAL
                    ArA11(0) = "None"
                    ArA11(1) = "Manual"
                    ArA11(2) = "Automatic"

                    ' Swaps in the list for the exact name. Paired names get the same contents:
                    ' for example, LOTFRONT and LOTDEPTH both receive the seven-entry forecourt
                    ' dimension list, from None to More than 100M.
                    Select Case Nombre_Array
                        Case "ADDRESS1_BARRIER", "ADDRESS2_BARRIER"
                            DLookup_Array = ArA19
                        Case "NEAR_FAR_CORNER"
                            DLookup_Array = ArA9
                        Case "FORECOURT_LAYOUT"
                            DLookup_Array = ArA8
                        Case "PAYMENT_LOCATION"
                            DLookup_Array = ArA14
                        Case "LOTFRONT", "LOTDEPTH"
                            DLookup_Array = ArA6
                        Case "CST_SELLING_AREA"
                            DLookup_Array = ArA5
                        Case "CST_STORE_TYPE"
                            DLookup_Array = ArA12
                        Case "CST_GONDOLAS_SIZE"
                            DLookup_Array = ArA10
                        Case "WSH_FAC_TYPE"
                            DLookup_Array = ArA11
                    End Select

            End Select


        ElseIf Utilities.Language = "Spanish" Then
            ' Shared Spanish six-step scale. The rating cases below assign it to a local and
            ' return that local, and assigning an array variable copies the reference, so they all
            ' return this same array object.
            Dim ArS(5) As String

            ArS(0) = "N/A"
            ArS(1) = "Inferior"
            ArS(2) = "Debajo Prom"
            ArS(3) = "Promedio"
            ArS(4) = "Mejor Prom"
            ArS(5) = "Superior"
            Select Case Nombre_Array

                ' The list depends on Utilities.Version1. Above 1 gives the seven-entry list from
                ' N/A to Em Const. Otherwise it gives the six-entry list from CODO to U Const,
                ' whose position 0 is a real choice and not a placeholder.
                Case "TYPE_OF_OPERATION"

                    Dim ArA(6) As String
                    Dim ArA3(5) As String
                    'Mexico
                    ArA(0) = "N/A"
                    ArA(1) = "OPT"
                    ArA(2) = "OPD"
                    ArA(3) = "Afiliada"
                    ArA(4) = "Otro"
                    ArA(5) = "Cerrada"
                    ArA(6) = "Em Const."
                    'Venezuela
                    ArA3(0) = "CODO"
                    ArA3(1) = "COCO"
                    ArA3(2) = "DODO"
                    ArA3(3) = "OTHER"
                    ArA3(4) = "CLOSED"
                    ArA3(5) = "U Const"

                    ' The declared size does not limit the result, because assigning ArC makes it
                    ' refer to the chosen array. With Version1 = 2 the returned list has seven
                    ' entries; with Version1 = 1 it has six.
                    Dim ArC(3) As String
                    If Utilities.Version1 > 1 Then
                        ArC = ArA
                    Else
                        ArC = ArA3
                    End If

                    Return ArC
                Case "DSL_ACCESS_RATE"
                    Dim ArB(5) As String
                    ArB = ArS
                    Return ArB
                Case "CNG_ACCESS_RATE"
                    Dim ArC(5) As String
                    ArC = ArS
                    Return ArC
                Case "GNV_Accesibilidad"
                    Dim ArH(5) As String
                    ArH = ArS
                    Return ArH
                Case "VISIBILITY_RATING"
                    Dim ArD(5) As String
                    ArD = ArS
                    Return ArD
                Case "CST_PED_RATE"
                    Dim ArE(5) As String
                    ArE = ArS
                    Return ArE
                Case "TYPE_LOCATION"

                    ' Array Type Of location SSBT
                    Dim ArF(6) As String
                    ArF(0) = "N/A"
                    ArF(1) = "Centro"
                    ArF(2) = "C. Urbana"
                    ArF(3) = "C. Rural"
                    ArF(4) = "Centro Comercial"
                    ArF(5) = "HiperMercado"
                    ArF(6) = "Carretera"
                    Return ArF
                Case "HYPERMARKET_TYPE"

                    Dim ArF(5) As String
                    ArF(0) = "N/A"
                    ArF(1) = "Grande"
                    ArF(2) = "Pequeño"
                    ArF(3) = "Mayorista"
                    ArF(4) = "Especialista"
                    ArF(5) = "Otro"

                    Return ArF

                ' Spanish SITE_LOCATION keeps seven slots, the same count as the English and
                ' Portuguese site lists, with an empty string as the last entry.
                Case "SITE_LOCATION"

                    Dim ArF(6) As String
                    'Mexico
                    ArF(0) = "N/A"
                    ArF(1) = "Medianera"
                    ArF(2) = "Esquinera"
                    ArF(3) = "Interseccion-T"
                    ArF(4) = "Esq. con 1 Acceso"
                    ArF(5) = "Otro"
                    ArF(6) = ""

                    Return ArF

                Case "APPEARANCE_RATING"
                    Dim ArD(5) As String
                    ArD = ArS
                    Return ArD

                Case "CST_INSIDE_APPEARANCE"
                    Dim ArI(5) As String
                    ArI = ArS
                    Return ArI

                Case "ADDRESS1_BARRIER"
                    Dim ArA3(2) As String
                    ArA3(0) = "Sin"
                    ArA3(1) = "Total"
                    ArA3(2) = "Parcial"
                    Return ArA3

                Case "ADDRESS2_BARRIER"
                    Dim ArA3(2) As String
                    ArA3(0) = "Sin"
                    ArA3(1) = "Total"
                    ArA3(2) = "Parcial"
                    Return ArA3

                Case "NEAR_FAR_CORNER"

                    Dim ArA4(2) As String
                    ArA4(0) = "N/A"
                    ArA4(1) = "Cercana"
                    ArA4(2) = "Lejana"
                    Return ArA4

                ' Uses the same Version1 rule as TYPE_OF_OPERATION. Above 1 returns the four
                ' entries ending in Peaje; otherwise the six-entry list. The ReDim'd array is
                ' discarded by the next assignment, so ArC ends up as ArB itself.
                Case "FORECOURT_LAYOUT"
                    ' Forecount Layout SSBT
                    Dim ArA(3) As String
                    Dim ArB(5) As String  'Cargar Array FORECOURT MEXICO
                    'Venezuela FORECOURT
                    ArA(0) = "N/A"
                    ArA(1) = "Otro"
                    ArA(2) = "Four Square"
                    ArA(3) = "Peaje"
                    'Mexico FORECOURT
                    ArB(0) = "N/A"
                    ArB(1) = "Paralelo"
                    ArB(2) = "Four Square"
                    ArB(3) = "SS SG"
                    ArB(4) = "DS SG"
                    ArB(5) = "Otro"

                    Dim ArC(3) As String
                    If Utilities.Version1 > 1 Then
                        ArC = ArA
                    Else
                        ReDim ArC(5)
                        ArC = ArB
                    End If
                    Return ArC

                ' Builds the same two lists as FORECOURT_LAYOUT and applies the same Version1
                ' rule. For a given Version1 both names therefore return equal contents, held in
                ' separate arrays.
                Case "Disposicion_Islas_GNV"
                    Dim ArA(3) As String
                    Dim ArB(5) As String  'Cargar Array FORECOURT MEXICO
                    'Venezuela FORECOURT
                    ArA(0) = "N/A"
                    ArA(1) = "Otro"
                    ArA(2) = "Four Square"
                    ArA(3) = "Peaje"
                    'Mexico FORECOURT
                    ArB(0) = "N/A"
                    ArB(1) = "Paralelo"
                    ArB(2) = "Four Square"
                    ArB(3) = "SS SG"
                    ArB(4) = "DS SG"
                    ArB(5) = "Otro"

                    Dim ArC(3) As String
                    If Utilities.Version1 > 1 Then
                        ArC = ArA
                    Else
                        ReDim ArC(5)
                        ArC = ArB
                    End If
                    Return ArC

                ' Here, as in WSH_FAC_TYPE, the placeholder at position 0 is a single space rather
                ' than N/A.
                Case "PAYMENT_LOCATION"

                    Dim ArA2(3) As String
                    ArA2(0) = " "
                    ArA2(1) = "Isla"
                    ArA2(2) = "T-C"
                    ArA2(3) = "Caseta"

                    Return ArA2
                ' LOTFRONT and LOTDEPTH share the same size ranges and differ only in the word
                ' used at position 0.
                Case "LOTFRONT"
                    Dim ArA1(6) As String
                    ArA1(0) = "Nenhum"
                    ArA1(1) = "< 20M"
                    ArA1(2) = "21-30M"
                    ArA1(3) = "31-40M"
                    ArA1(4) = "41-60M"
                    ArA1(5) = "61-100M"
                    ArA1(6) = "> 100M"

                    Return ArA1
                Case "LOTDEPTH"
                    Dim ArA1(6) As String
                    ArA1(0) = "Ningun"
                    ArA1(1) = "< 20M"
                    ArA1(2) = "21-30M"
                    ArA1(3) = "31-40M"
                    ArA1(4) = "41-60M"
                    ArA1(5) = "61-100M"
                    ArA1(6) = "> 100M"

                    Return ArA1
                ' Returns the scale array itself rather than copying it into a local first; the
                ' effect is the same as in the other rating cases.
                Case "ACCESSIBILITY_RATING"
                    Return ArS
                Case "CST_SELLING_AREA"

                    Dim ArA7(5) As String
                    ArA7(0) = "N/A"
                    ArA7(1) = "< 40"
                    ArA7(2) = "41-80"
                    ArA7(3) = "81-120M"
                    ArA7(4) = "121-160"
                    ArA7(5) = "> 160"

                    Return ArA7
                Case "CST_STORE_TYPE"
                    Dim ArA8(3) As String
                    ArA8(0) = "N/A"
                    ArA8(1) = "Tienda Conv."
                    ArA8(2) = "Tienda Pequeña"
                    ArA8(3) = "Stand-Alone"
                    Return ArA8
                Case "CST_GONDOLAS_SIZE"

                    Dim ArA10(3) As String
                    ArA10(0) = "N/A"
                    ArA10(1) = "Pequeña"
                    ArA10(2) = "Mediana"
                    ArA10(3) = "Grande"
                    Return ArA10
                Case "WSH_FAC_TYPE"

                    ' Aqui se cargan los array   Autiomatico manual Mexico
                    Dim ArA11(2) As String
                    ArA11(0) = " "
                    ArA11(1) = "Manual"
                    ArA11(2) = "Automatico"

                    Return ArA11
            End Select

        ElseIf Utilities.Language = "Portuguese" Then

            'Cargar Array Type of location
            Dim ArK(6) As String
            ' Unlike the English and Spanish branches, Portuguese builds every list up front and
            ' only then picks one by name.
            ArK(0) = " "
            ArK(1) = "Centro"
            ArK(2) = "C. Urbana"
            ArK(3) = "C. Rural"
            ArK(4) = "Centro Comercial"
            ArK(5) = "HiperMercado"
            ArK(6) = "Carretera"

            Dim ArF(5) As String
            ArF(0) = " "
            ArF(1) = "Grande"
            ArF(2) = "Pequeno"
            ArF(3) = "Atacadista"
            ArF(4) = "Especialista"
            ArF(5) = "Outro"

            Dim ArP(6) As String
            ArP(0) = " "
            ArP(1) = "Mitad de Cuadra"
            ArP(2) = "Esquina"
            ArP(3) = "Interseccion-T"
            ArP(4) = "Esq. con 1 Acceso"
            ArP(5) = "Lejos de Calle"
            ArP(6) = "Especifique"

            ' Cargar Array Type of operation SSBT
            Dim ArO(6) As String
            ArO(0) = "Nenhum"
            ArO(1) = "Arrendatario"
            ArO(2) = "Compania"
            ArO(3) = "Distribuidor"
            ArO(4) = "Outro"
            ArO(5) = "Fechado"
            ArO(6) = "Em Const."

            Dim ArA(5) As String
            ArA(0) = "Nenhuma"
            ArA(1) = "Inferior"
            ArA(2) = "< Media"
            ArA(3) = "Media"
            ArA(4) = "> Media"
            ArA(5) = "Superior"

            Dim ArA3(2) As String
            ArA3(0) = "Sem"
            ArA3(1) = "Total"
            ArA3(2) = "Parcial"

            Dim ArH(2) As String
            ArH(0) = " "
            ArH(1) = "NEAR"
            ArH(2) = "FAR"

            'Cargar Array FORECOURT
            Dim ArI(5) As String
            ArI(0) = " "
            ArI(1) = "Paralelo"
            ArI(2) = "Four Square"
            ArI(3) = "SG Fila Unica"
            ArI(4) = "SG Multiplas Filas"
            ArI(5) = "Outros"

            Dim ArJ(2) As String
            ArJ(0) = " "
            ArJ(1) = "Ilha de Bombas"
            ArJ(2) = "Loja"

            'SSBT
            Dim ArA1(6) As String
            ArA1(0) = "Nenhum"
            ArA1(1) = "20M o Menos"
            ArA1(2) = "21-30M"
            ArA1(3) = "31-40M"
            ArA1(4) = "41-60M"
            ArA1(5) = "61-100M"
            ArA1(6) = "Mas de 100M"

            Dim ArA7(5) As String
            ArA7(0) = " "
            ArA7(1) = "Menos de 40"
            ArA7(2) = "40-80"
            ArA7(3) = "81-120M"
            ArA7(4) = "121-160"
            ArA7(5) = "Mais que 160"

            Dim ArA8(3) As String
            ArA8(0) = " "
            ArA8(1) = "Loja Conv."
            ArA8(2) = "Snack Shop"
            ArA8(3) = "Stand-Alone"

            Dim ArA10(3) As String
            ArA10(0) = " "
            ArA10(1) = "Pequeno"
            ArA10(2) = "Medio"
            ArA10(3) = "Grande"

            Dim ArA11(2) As String
            ArA11(0) = "Nenhum"
            ArA11(1) = "Manual"
            ArA11(2) = "Automatica"

            ' All Portuguese lists exist by this point. A name not listed here, such as
            ' CNG_ACCESS_RATE or Disposicion_Islas_GNV, leaves the default array as the result.
            Select Case Nombre_Array
                Case "TYPE_LOCATION"
                    Return ArK
                Case "HYPERMARKET_TYPE"
                    Return ArF
                Case "SITE_LOCATION"
                    Return ArP
                Case "TYPE_OF_OPERATION"
                    Return ArO
                ' Six rating names return the one ArA array. Within a single call they would share
                ' the object, but each call still builds a new one.
                Case "DSL_ACCESS_RATE", "VISIBILITY_RATING", "CST_PED_RATE", "APPEARANCE_RATING", "CST_INSIDE_APPEARANCE", "ACCESSIBILITY_RATING"
                    Return ArA
                Case "ADDRESS1_BARRIER", "ADDRESS2_BARRIER"
                    Return ArA3
                Case "NEAR_FAR_CORNER"
                    Return ArH
                Case "FORECOURT_LAYOUT"
                    Return ArI
                Case "PAYMENT_LOCATION"
                    Return ArJ
                Case "LOTFRONT", "LOTDEPTH"
                    Return ArA1
                Case "CST_SELLING_AREA"
                    Return ArA7
                Case "CST_STORE_TYPE"
                    Return ArA8
                Case "CST_GONDOLAS_SIZE"
                    Return ArA10
                Case "WSH_FAC_TYPE"
                    Return ArA11
            End Select

        End If


    End Function


    ''' <summary>
    ''' Prints one page holding an image of TabPage1. HasMorePages is never set, so it keeps its
    ''' default of False and printing stops after this page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Sets the form background to white while the snapshot is taken. Afterwards it is set to
        ' WhiteSmoke, not to whatever colour the form had before.
        Me.BackColor = Color.White
        ' The bitmap matches the tab page's client area, so everything visible on that tab is
        ' captured at screen size.
        Dim LoadBMP As New Bitmap(TabPage1.ClientRectangle.Width, TabPage1.ClientRectangle.Height)
        TabPage1.DrawToBitmap(LoadBMP, TabPage1.ClientRectangle)
        ' Drawn at offset 20,20 from the page origin with no fitting to the printable area, so a
        ' tab larger than the page is cut off at the edges.
        e.Graphics.DrawImage(LoadBMP, 20, 20)
        ' Each page event creates a new bitmap, so it is disposed here once it has been drawn.
        LoadBMP.Dispose()
        Me.BackColor = Color.WhiteSmoke

    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        Try
            ' Any exception raised while the preview opens or renders is shown as a message and
            ' not rethrown.
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        ' Prints only when the user confirms the dialog. Unlike preview and page setup, errors
        ' from Print are not caught here.
        If PrintDialog1.ShowDialog = DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub PageSetupToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupToolStripMenuItem.Click
        With PageSetupDialog1
            ' Gives the dialog the document's current page settings, so it opens with the choices
            ' already in effect.
            .PageSettings = PrintDocument1.DefaultPageSettings
        End With
        Try
            ' Settings are written back to PrintDocument1 only on OK. Later printing and preview
            ' then use them through DefaultPageSettings.
            If PageSetupDialog1.ShowDialog = DialogResult.OK Then
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub OnePAGER_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Prompts only when the is_Dirty flag is set; a clean form closes without asking.
        If is_Dirty = True Then
            Dim ans1 As MsgBoxResult = MsgBox("There is unsaved changes, you want to leave?", MsgBoxStyle.YesNo, "Some Changed")
            If ans1 = MsgBoxResult.No Then
                ' Answering No cancels the close and keeps the form open. Yes lets the close go
                ' ahead without saving.
                e.Cancel = True
            Else
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Resets one control to its empty state, choosing the action by the control's runtime type.
    ''' The parameter is untyped, so member access such as Tag and Text is late bound. Any error is
    ''' shown in a message box and swallowed, so callers looping over many controls carry on.
    ''' </summary>
    Public Sub clear(ByVal cntl)
        Try

            ' This type is tested before ComboBox, so it always takes this branch even where a
            ' later test would also match.
            If TypeOf cntl Is ComboDORVANEX Then
                combo = cntl
                If combo.DataSource IsNot Nothing Then
                    ' Calls Clear on whatever object is bound as the data source, before the list
                    ' is refilled from the lookup table.
                    combo.DataSource.Clear()
                End If
                ' This is the default view of tabComboDORVANEX itself. The row filter set next
                ' stays on that shared view after this call returns.
                Dim dv As DataView = tabComboDORVANEX.DefaultView.Table.DefaultView
                ' Keeps only the lookup rows for this combo's group. For example, a LookUp value
                ' of X gives the filter [LK_GRP_NAME] = 'X'.
                dv.RowFilter = "[LK_GRP_NAME] = '" + combo.LookUp + "'"
                ' Refills only when the group has rows. With no match the combo is left with its
                ' cleared data source.
                If dv.Count > 0 Then Utilities.FillComboBox(combo, dv.ToTable, False, "")
            ElseIf TypeOf cntl Is ComboBox Then
                ' The Tag names an OUTL column, selected twice so the result has two identical
                ' columns. For example, a Tag of CITY queries the distinct non-null CITY values
                ' ordered by CITY.
                Utilities.FillComboBox(cntl, BraviVel.BD.QueryView("select distinct " & cntl.Tag & "," & cntl.Tag & " from OUTL where " & cntl.Tag & "  is not null order by " & cntl.Tag), True, "")
            ElseIf TypeOf cntl Is TextBox Then
                ' Text boxes whose Tag is empty or exactly "#" are left unchanged.
                If cntl.Tag <> "" And cntl.Tag <> "#" Then
                    ' A Tag starting with "#" resets the box to 0, shown as the text "0"; any
                    ' other tag empties it. For example, #AREA gives "0" and NAME gives an empty
                    ' box.
                    If Microsoft.VisualBasic.Left(CStr(cntl.Tag), 1) = "#" Then
                        cntl.Text = 0
                    Else
                        cntl.Text = ""
                    End If
                End If

            ElseIf TypeOf cntl Is CheckBox Then
                myCheckbox = cntl
                ' Unchecked also clears any indeterminate state, not only a checked one.
                myCheckbox.CheckState = CheckState.Unchecked
            ElseIf TypeOf cntl Is RadioButton Then
                myRadioButton = cntl
                ' Only radio buttons that carry a Tag are cleared; untagged ones keep their
                ' checked state.
                If myRadioButton.Tag <> "" Then
                    myRadioButton.Checked = False
                End If

            End If
        Catch ex As Exception
            ' Shows the error and returns normally, so a failure on one control does not stop the
            ' caller.
            MsgBox(ex.Message)
        End Try
    End Sub

End Class

' Supplies the localized choice lists for the form's site and rating fields, and prints the first
' tab page as a picture. DLookup_Array picks a string array first by the form's Language value,
' then by a field key, and for a few Spanish keys also by Version1. Any unmatched language or key
' gets a five-element fallback array. The printing handlers share PrintDocument1: page setup
' stores settings on it, the print command starts it, and its PrintPage handler draws a bitmap of
' TabPage1 onto the page.
Partial Public Class frmTabletGAS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the choice array for field key Nombre_Array in the current Language, through two
    ''' nested Select Case blocks. All arrays are local literals, so each call builds fresh arrays
    ''' and a caller that edits the result changes no later lookup.
    ''' </summary>
    Private Function DLookup_Array(ByVal Nombre_Array As String) As Array
        ' Fallback result, returned as is when no Case below matches. For example, English has no
        ' "SITE_LOCATION" case, so that key returns these five entries, the last being "Mall".
        Dim arrayList As Array = {"", "", "", "", "Mall"}
        ' Only "English", "Spanish" and "Portuguese" are matched; any other Language value skips
        ' straight to the Return with the fallback array.
        Select Case Language
            Case "English"
                ' The English arrays are declared before the inner Select so that several keys can
                ' share one list. Most lists begin with a placeholder such as "None", "N/A" or a
                ' blank at index 0.
                Dim ListOwnership() As String = {"None", "Arrendatario", "Compania", "Distribuidor", "Other", "Closed", "U. Const.", "Not Included"}
                Dim List1() As String = {"None", "Total", "Partial"}
                Dim List2() As String = {"None", "NEAR", "FAR"}
                Dim List3() As String = {"None", "Paralelo", "Four Square", "SG Fila Unica", "SG Multiplas Filas", "Outros"}
                Dim List4() As String = {"None", "Pump Island", "Sales Office"}
                Dim List5() As String = {"None", "20M or Less", "21-30M", "31-40M", "41-60M", "61-100M", "More than 100M"}
                Dim List6() As String = {"None", "Less than 40", "40-80", "81-120M", "121-160", "More than 160"}
                Dim List7() As String = {"None", "C. Store", "Snack Shop", "Stand-Alone"}
                Dim List8() As String = {"None", "Small", "Medium", "Large"}
                Dim List9() As String = {"None", "Manual", "Automatic"}
                ' The English branch lists fewer keys than the Spanish one. Keys such as
                ' "CNG_ACCESS_RATE", "APPEARANCE_RATING" or "GNV_APPEARANCE" fall through to the
                ' fallback array here.
                Select Case Nombre_Array
                    Case "TYPE_OF_OPERATION"
                        arrayList = ListOwnership
                    Case "DSL_ACCESS_RATE"
                        ' Rating lists hold six entries, from index 0 "None" up to index 5
                        ' "Superior", so a stored index of 3 maps to "Avg".
                        Dim List() As String = {"None", "Inferior", "< Avg", "Avg", "> Avg", "Superior"}
                        arrayList = List
                    Case "VISIBILITY_RATING"
                        Dim List() As String = {"None", "Inferior", "< Avg", "Avg", "> Avg", "Superior"}
                        arrayList = List
                    Case "CST_PED_RATE"
                        Dim List() As String = {"None", "Inferior", "< Avg", "Avg", "> Avg", "Superior"}
                        arrayList = List
                    Case "RestRooms"
                        Dim List() As String = {"N/A", "Malo", "Promedio", "Excelente"}
                        arrayList = List
                    Case "HYPERMARKET_TYPE"
                        Dim List() As String = {"None", "Grande", "Pequeno", "Atacadista", "Especialista", "Other"}
                        arrayList = List
                    Case "TYPE_LOCATION"
                        Dim List() As String = {"None", "Inside", "Corner", "T-Intersection", "At Location", "Off Streeet", "Especify"}
                        arrayList = List
                    Case "CST_INSIDE_APPEARANCE"
                        Dim List() As String = {"None", "Inferior", "< Avg", "Avg", "> Avg", "Superior"}
                        arrayList = List
                    ' Both barrier keys receive the same List1 instance within one call.
                    Case "ADDRESS1_BARRIER", "ADDRESS2_BARRIER"
                        arrayList = List1
                    Case "NEAR_FAR_CORNER"
                        arrayList = List2
                    Case "FORECOURT_LAYOUT"
                        arrayList = List3
                    Case "PAYMENT_LOCATION"
                        arrayList = List4
                    ' Lot front and lot depth share one seven-entry size scale here. The Spanish
                    ' branch gives each of them its own list.
                    Case "LOTFRONT", "LOTDEPTH"
                        arrayList = List5
                    Case "CST_SELLING_AREA"
                        arrayList = List6
                    Case "CST_STORE_TYPE"
                        arrayList = List7
                    Case "CST_GONDOLAS_SIZE"
                        arrayList = List8
                    Case "WSH_FAC_TYPE"
                        arrayList = List9
                End Select
            Case "Spanish"
                ' Spanish rating scale, reused by every Spanish rating key below. Those cases
                ' allocate a six-element array and then replace it with ListRating, so the
                ' returned array is ListRating itself.
                Dim ListRating() As String = {"N/A", "Inferior", "Debajo Prom", "Promedio", "Mejor Prom", "Superior"}
                Select Case Nombre_Array
                    Case "TYPE_OF_OPERATION"
                        Dim List1() As String = {"N/A", "OPT", "OPD", "Afiliada", "Otro", "Cerrada", "Em Const.", "Excluida", "Proyecto"}
                        Dim List2() As String = {"CODO", "COCO", "DODO", "OTHER", "CLOSED", "U Const", "Not Included"}
                        Dim List As String() = New String(3) {}
                        ' The list depends on Version1. With Version1 = 2, the nine named entries
                        ' from "N/A" to "Proyecto" are returned. With Version1 = 1 or less, the
                        ' seven short codes starting with "CODO" are returned, and these have no
                        ' placeholder at index 0.
                        If Version1 > 1 Then
                            List = List1
                        Else
                            List = List2
                        End If
                        arrayList = List
                    Case "DSL_ACCESS_RATE"
                        Dim list1() As String = New String(5) {}
                        list1 = ListRating
                        arrayList = list1
                    Case "CNG_ACCESS_RATE"
                        Dim List1() As String = New String(5) {}
                        List1 = ListRating
                        arrayList = List1
                    Case "GNV_Accesibilidad"
                        Dim List1() As String = New String(5) {}
                        List1 = ListRating
                        arrayList = List1
                    Case "VISIBILITY_RATING"
                        Dim List1() As String = New String(5) {}
                        List1 = ListRating
                        arrayList = List1
                    Case "CST_PED_RATE"
                        Dim List1() As String = New String(5) {}
                        List1 = ListRating
                        arrayList = List1
                    Case "TYPE_LOCATION"
                        Dim List1() As String = {"N/A", "Centro", "C. Urbana", "C. Rural", "Centro Comercial", "HiperMercado", "Carretera"}
                        arrayList = List1
                    Case "RestRooms"
                        Dim List1() As String = {"N/A", "Malo", "Promedio", "Excelente"}
                        arrayList = List1
                    Case "HYPERMARKET_TYPE"
                        Dim List1() As String = {"N/A", "Grande", "Pequeño", "Mayorista", "Especialista", "Otro"}
                        arrayList = List1
                    Case "SITE_LOCATION"
                        ' Seven entries, the last an empty string, so the combo gets a blank final
                        ' choice after "Otro".
                        Dim List1() As String = {"N/A", "Medianera", "Esquinera", "Interseccion-T", "Esq. con 1 Acceso", "Otro", ""}
                        arrayList = List1
                    Case "APPEARANCE_RATING"
                        Dim List1() As String = New String(5) {}
                        List1 = ListRating
                        arrayList = List1
                    Case "GNV_APPEARANCE"
                        Dim List1() As String = New String(5) {}
                        List1 = ListRating
                        arrayList = List1
                    Case "CST_INSIDE_APPEARANCE"
                        Dim List1() As String = New String(5) {}
                        List1 = ListRating
                        arrayList = List1
                    Case "ADDRESS1_BARRIER"
                        Dim List1() As String = {"Sin", "Total", "Parcial"}
                        arrayList = List1
                    Case "ADDRESS2_BARRIER"
                        Dim List1() As String = {"Sin", "Total", "Parcial"}
                        arrayList = List1
                    Case "NEAR_FAR_CORNER"
                        Dim List1() As String = {"N/A", "Cercana", "Lejana"}
                        arrayList = List1
                    Case "FORECOURT_LAYOUT"
                        ' The same Version1 test as for TYPE_OF_OPERATION. Above 1 gives four
                        ' entries ending in "Peaje"; otherwise the six-entry list is returned. The
                        ' arrays created with New String(3) and New String(5) are overwritten
                        ' before use.
                        Dim List1() As String = {"N/A", "Otro", "Four Square", "Peaje"}
                        Dim List2() As String = {"N/A", "Paralelo", "Four Square", "SS SG", "DS SG", "Otro"}
                        Dim List As String() = New String(3) {}
                        If Version1 > 1 Then
                            List = List1
                        Else
                            List = New String(5) {}
                            List = List2
                        End If
                        arrayList = List
                    ' Uses the same lists and Version1 rule as FORECOURT_LAYOUT, so both keys
                    ' return matching choices.
                    Case "Disposicion_Islas_GNV"
                        Dim List1() As String = {"N/A", "Otro", "Four Square", "Peaje"}
                        Dim List2() As String = {"N/A", "Paralelo", "Four Square", "SS SG", "DS SG", "Otro"}
                        Dim List As String() = New String(3) {}
                        If Version1 > 1 Then
                            List = List1
                        Else
                            List = New String(5) {}
                            List = List2
                        End If
                        arrayList = List
                    Case "PAYMENT_LOCATION"
                        ' The first entry is a single space rather than "N/A", so a blank-looking
                        ' item sits at index 0.
                        Dim List1() As String = {" ", "Isla", "T-C", "Caseta"}
                        arrayList = List1
                    ' LOTFRONT and LOTDEPTH have separate lists that differ only in their first
                    ' entry.
                    Case "LOTFRONT"
                        Dim List() As String = {"Nenhum", "< 20M", "21-30M", "31-40M", "41-60M", "61-100M", "> 100M"}
                        arrayList = List
                    Case "LOTDEPTH"
                        Dim List() As String = {"Ningun", "< 20M", "21-30M", "31-40M", "41-60M", "61-100M", "> 100M"}
                        arrayList = List
                    Case "ACCESSIBILITY_RATING"
                        arrayList = ListRating
                    Case "CST_SELLING_AREA"
                        Dim List1() As String = {"N/A", "< 40", "41-80", "81-120M", "121-160", "> 160"}
                        arrayList = List1
                    Case "CST_STORE_TYPE"
                        Dim List() As String = {"N/A", "Tienda Conv.", "Tienda Pequeña", "Stand-Alone"}
                        arrayList = List
                    Case "CST_GONDOLAS_SIZE"
                        Dim List() As String = {"N/A", "Pequeña", "Mediana", "Grande"}
                        arrayList = List
                    Case "WSH_FAC_TYPE"
                        Dim List() As String = {" ", "Manual", "Automatico"}
                        arrayList = List
                End Select
            Case "Portuguese"
                ' The Portuguese arrays are all declared before the inner Select, which then
                ' groups keys with the case-list syntax so that several fields share one array.
                Dim listTYPE_LOCATION() As String = {" ", "Centro", "C. Urbana", "C. Rural", "Centro Comercial", "HiperMercado", "Carretera"}
                Dim lista() As String = {" ", "Grande", "Pequeno", "Atacadista", "Especialista", "Outro"}
                Dim listb() As String = {" ", "Mitad de Cuadra", "Esquina", "Interseccion-T", "Esq. con 1 Acceso", "Lejos de Calle", "Especifique"}
                Dim lists() As String = {"Nenhum", "Arrendatario", "Compania", "Distribuidor", "Outro", "Fechado", "Em Const."}
                Dim listV() As String = {"Nenhuma", "Inferior", "< Media", "Media", "> Media", "Superior"}
                Dim listAA() As String = {"Sem", "Total", "Parcial"}
                Dim List2p() As String = {" ", "NEAR", "FAR"}
                Dim List3p() As String = {" ", "Paralelo", "Four Square", "SG Fila Unica", "SG Multiplas Filas", "Outros"}
                Dim List4p() As String = {" ", "Ilha de Bombas", "Loja"}
                Dim List5p() As String = {"Nenhum", "20M o Menos", "21-30M", "31-40M", "41-60M", "61-100M", "Mas de 100M"}
                Dim List6p() As String = {" ", "Menos de 40", "40-80", "81-120M", "121-160", "Mais que 160"}
                Dim List7p() As String = {" ", "Loja Conv.", "Snack Shop", "Stand-Alone"}
                Dim List8p() As String = {" ", "Pequeno", "Medio", "Grande"}
                Dim List9p() As String = {"Nenhum", "Manual", "Automatica"}
                Select Case Nombre_Array
                    Case "TYPE_OF_OPERATION"
                        arrayList = lists
                    Case "TYPE_LOCATION"
                        arrayList = listTYPE_LOCATION
                    Case "HYPERMARKET_TYPE"
                        arrayList = lista
                    Case "SITE_LOCATION"
                        arrayList = listb
                    ' Nine rating keys, including the GNV and CNG ones, all return the same
                    ' six-entry listV scale.
                    Case "DSL_ACCESS_RATE", "CNG_ACCESS_RATE", "GNV_Accesibilidad", "VISIBILITY_RATING", "CST_PED_RATE", "APPEARANCE_RATING", "GNV_APPEARANCE", "CST_INSIDE_APPEARANCE", "ACCESSIBILITY_RATING"
                        arrayList = listV
                    Case "ADDRESS1_BARRIER", "ADDRESS2_BARRIER"
                        arrayList = listAA
                    Case "NEAR_FAR_CORNER"
                        arrayList = List2p
                    ' The forecourt and GNV island layouts share List3p here, with no Version1
                    ' test, unlike the Spanish branch.
                    Case "FORECOURT_LAYOUT", "Disposicion_Islas_GNV"
                        arrayList = List3p
                    Case "PAYMENT_LOCATION"
                        arrayList = List4p
                    Case "LOTFRONT", "LOTDEPTH"
                        arrayList = List5p
                    Case "CST_SELLING_AREA"
                        arrayList = List6p
                    Case "CST_STORE_TYPE"
                        arrayList = List7p
                    Case "CST_GONDOLAS_SIZE"
                        arrayList = List8p
                    Case "WSH_FAC_TYPE"
                        arrayList = List9p
                End Select
        End Select
        ' Returns the chosen array, or the fallback one when nothing matched.
        Return arrayList
    End Function

    ''' <summary>
    ''' Renders the visible area of TabPage1 into an image and draws it on the printed page.
    ''' HasMorePages is never set, so each print job produces a single page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' The form background is made white just before the capture and set back right after it,
        ' so the colour change lasts only for the drawing step.
        Me.BackColor = Color.White
        ' The bitmap has the tab page's client size, so the whole client area is captured at
        ' screen resolution.
        Dim bm As New Bitmap(TabPage1.ClientRectangle.Width, TabPage1.ClientRectangle.Height)
        TabPage1.DrawToBitmap(bm, TabPage1.ClientRectangle)
        ' The image is drawn 20 units in from the top-left of the page graphics. Content wider or
        ' taller than the printable area is clipped, not scaled.
        e.Graphics.DrawImage(bm, 20, 20)
        ' The bitmap is needed only for this page, so it is disposed once it has been drawn.
        bm.Dispose()
        ' The restore must follow DrawToBitmap, because the capture reads the colours in effect at
        ' that moment.
        Me.BackColor = Color.WhiteSmoke
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Any exception raised while opening the preview is shown to the user instead of being
            ' raised further.
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Printing starts only when the user confirms the print dialog with OK; Cancel prints
        ' nothing.
        If PrintDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub PageSetupToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Loads the document's current default page settings into the dialog, so it opens showing
        ' them.
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        Try
            If PageSetupDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' The settings are copied back only on OK, so cancelling leaves the document's
                ' defaults as they were.
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the form closes but has an empty body, so closing goes ahead with no extra work
    ''' and is never cancelled.
    ''' </summary>
    Private Sub OnePAGER_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub


End Class

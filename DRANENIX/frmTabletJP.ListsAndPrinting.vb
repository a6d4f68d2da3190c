' Gives this form its translated option lists and its printing. DLookup_Array turns a field key
' into the array of labels for that field. It chooses the array by the form's Language value and,
' for some Spanish keys, by Version1. The print menu handlers open the preview, print and
' page-setup dialogs for PrintDocument1. Each page is filled by PrintPage, which captures TabPage1
' as an image.
Imports MySql.Data.MySqlClient
Imports GMap.NET.WindowsForms
Imports GMap.NET
Imports DRANENIX.WebReference1
Imports System.Drawing.Drawing2D
Imports System.Resources
Imports System.Drawing.Printing


Partial Public Class frmTabletJP
    Inherits System.Windows.Forms.Form

    'This section mostly contains code to deal with values and labels in Arrays

    Private Function DLookup_Array(ByVal Nombre_Array As String) As Array

        ' Assigning the function name sets the fallback result. Any call that reaches End Function
        ' without a Return gets this five-item array, whose only non-empty label is "Mall". For
        ' example, Language = "Portuguese" with any key gets it, and so does English with a key
        ' not listed below.
        DLookup_Array = New String() {"", "", "", "", "Mall"}

        ' Every array is a local literal, so each call builds fresh arrays. A caller that edits
        ' the returned array does not change what later lookups return. Under English this list
        ' answers the "TYPE_LOCATION" key, not an operation key.
        Dim TIPO_OPERACION_OPTION() As String = {"None", "CBD", "City Street", "Rural Rd.", "Mall", "HiperMarket", "Highway"}
        Dim DSL_ACCESS_RATE() As String = {"None", "Inferior", "< Avg", "Avg", "> Avg", "Superior"}
        Dim VISIBILITY_RATING() As String = {"None", "Inferior", "< Avg", "Avg", "> Avg", "Superior"}
        Dim CST_PED_RATE() As String = {"None", "Inferior", "< Avg", "Avg", "> Avg", "Superior"}
        Dim RestRooms() As String = {"N/A", "Malo", "Promedio", "Excelente"}
        Dim HYPERMARKET_TYPE() As String = {"None", "Grande", "Pequeno", "Atacadista", "Especialista", "Other"}
        Dim TYPE_OF_LOCATION() As String = {"None", "Inside", "Corner", "T-Intersection", "At Location", "Off Streeet", "Especify"}
        ' Under English this list answers the "TYPE_OF_OPERATION" key.
        Dim TYPE_OF_TRADEMARK() As String = {"None", "Arrendatario", "Compania", "Distribuidor", "Other", "Closed", "U. Const.", "Not Included"}

        Dim CST_INSIDE_APPEARANCE() As String = {"None", "Inferior", "< Avg", "Avg", "> Avg", "Superior"}
        Dim House_Barrier() As String = {"None", "Total", "Partial"}
        Dim Near_Far() As String = {"None", "NEAR", "FAR"}
        Dim TYPE_OF_FORECOURT_LAYOUT() As String = {"None", "Paralelo", "Four Square", "SG Fila Unica", "SG Multiplas Filas", "Outros"}
        Dim GNV_Layotus() As String = {"None", "Pump Island", "Sales Office"}
        Dim LOTFRONT() As String = {"None", "20M or Less", "21-30M", "31-40M", "41-60M", "61-100M", "More than 100M"}
        ' Under English this list answers the "CST_SELLING_AREA" key. The "LOTDEPTH" key gets the
        ' LOTFRONT list instead.
        Dim LOT_DEPTH() As String = {"None", "Less than 40", "40-80", "81-120M", "121-160", "More than 160"}
        Dim CST_STORE_TYPE() As String = {"None", "C. Store", "Snack Shop", "Stand-Alone"}
        Dim CST_GONDOLAS_SIZE() As String = {"None", "Small", "Medium", "Large"}
        Dim WSH_FAC_TYPE() As String = {"None", "Manual", "Automatic"}

        Dim No_TIPO_HIPERMERCADO() As String = {"N/A", "Grande", "Pequeño", "Mayorista", "Especialista", "Otro"}
        Dim No_RESTROOMS() As String = {"N/A", "Malo", "Promedio", "Excelente"}
        Dim No_APARIENCIA_MANIFESTACION() As String = {"N/A", "Inferior", "Debajo Prom", "Promedio", "Mejor Prom", "Superior"}

        ' Under Spanish, this nine-item list is returned for "TYPE_OF_OPERATION" when Version1 >
        ' 1. Its first entry, "N/A", is a placeholder.
        Dim Alt_TIPO_OPERACION() As String = {"N/A", "OPT", "OPD", "Afiliada", "Otro", "Cerrada", "Em Const.", "Excluida", "Proyecto"}
        ' This is the Version1 <= 1 list. Unlike most lists here, its index 0 is a real value
        ' ("CODO"), so positions shift by one against Alt_TIPO_OPERACION. For example, index 2 is
        ' "DODO" here but "OPD" there.
        Dim Old_TIPO_OPERACION() As String = {"CODO", "COCO", "DODO", "OTHER", "CLOSED", "U Const", "Not Included"}

        Dim No_DISP_ISLAS_GNV() As String = {"N/A", "Otro", "Four Square", "Peaje"}
        Dim No_LOCALIZACION_INMUEBLE() As String = {"N/A", "Medianera", "Esquinera", "Interseccion-T", "Esq. con 1 Acceso", "Otro", ""}

        'Spanish

        Dim No_TIPO_UBICACION() As String = {"N/A", "Centro", "C. Urbana", "C. Rural", "Centro Comercial", "HiperMercado", "Carretera"}

        Dim No_DISP_FORECOURT() As String = {"N/A", "Otro", "Four Square", "Peaje"}

        Dim No_Disposicion_Islas_Motos() As String = {"N/A", "Paralelo", "Four Square", "SS SG", "DS SG", "Otro"}

        Dim No_DISPOSICION_ISLAS() As String = {"N/A", "Paralelo", "Four Square", "SS SG", "DS SG", "Otro"}

        '   Portuguesas
        Dim Port_Tipo_UBICACION() As String = {" ", "Centro", "C. Urbana", "C. Rural", "Centro Comercial", "HiperMercado", "Carretera"}
        Dim Port_TIPO_DE_HIPERMERCADO() As String = {" ", "Grande", "Pequeno", "Atacadista", "Especialista", "Outro"}
        Dim Port_LOCALIZACION_DEL_INMUEBLE() As String = {" ", "Mitad de Cuadra", "Esquina", "Interseccion-T", "Esq. con 1 Acceso", "Lejos de Calle", "Especifique"}
        Dim Port_TIPO_DE_ACTIVIDAD_ACTUAL() As String = {"Nenhum", "Arrendatario", "Compania", "Distribuidor", "Outro", "Fechado", "Em Const."}

        Dim Port_APARENCIA_DA_MANIFESTACION() As String = {"Nenhuma", "Inferior", "< Media", "Media", "> Media", "Superior"}

        Dim Port_BARREIRAS_FIJAS() As String = {"Sem", "Total", "Parcial"}
        Dim Port_Separßo_LOJA_EDIF() As String = {" ", "NEAR", "FAR"}
        Dim Port_TIPO_DE_FORECOURT() As String = {" ", "Paralelo", "Four Square", "SG Fila Unica", "SG Multiplas Filas", "Outros"}
        Dim Port_DISP_ISLAS_BOMBAS() As String = {" ", "Ilha de Bombas", "Loja"}
        Dim Port_Testada_Lote() As String = {"Nenhum", "20M o Menos", "21-30M", "31-40M", "41-60M", "61-100M", "Mas de 100M"}

        Dim Port_Profundidade_Lote() As String = {" ", "Menos de 40", "40-80", "81-120M", "121-160", "Mais que 160"}
        Dim Port_TIPO_DE_LOJA() As String = {" ", "Loja Conv.", "Snack Shop", "Stand-Alone"}
        Dim Port_GONDOLAS_TAMANO() As String = {" ", "Pequeno", "Medio", "Grande"}
        Dim Port_INSTALACOES_DE_LAVADO() As String = {"Nenhum", "Manual", "Automatica"}

        ' Language must equal one of these names exactly for a list to be chosen. The Portuguese
        ' branch is empty, so it returns the fallback from the top.
        If Language = "English" Then
            Select Case Nombre_Array
                Case "TYPE_OF_OPERATION"
                    Return TYPE_OF_TRADEMARK
                Case "DSL_ACCESS_RATE"
                    Return DSL_ACCESS_RATE
                Case "VISIBILITY_RATING"
                    Return VISIBILITY_RATING
                Case "CST_PED_RATE"
                    Return CST_PED_RATE
                Case "RestRooms"
                    Return RestRooms
                Case "HYPERMARKET_TYPE"
                    Return HYPERMARKET_TYPE
                Case "TYPE_LOCATION"
                    Return TIPO_OPERACION_OPTION
                Case "SITE_LOCATION"
                    Return TYPE_OF_LOCATION

                ' All six keys share one six-point scale, from "None" up to "Superior", so they
                ' always get the same labels at the same positions.
                Case "CST_INSIDE_APPEARANCE", "CNG_ACCESS_RATE", "GNV_Accesibilidad", "APPEARANCE_RATING", "GNV_APPEARANCE", "ACCESSIBILITY_RATING"
                    Return CST_INSIDE_APPEARANCE
                Case "ADDRESS1_BARRIER", "ADDRESS2_BARRIER"
                    Return House_Barrier
                Case "NEAR_FAR_CORNER"
                    Return Near_Far
                Case "FORECOURT_LAYOUT", "Disposicion_Islas_GNV"
                    Return TYPE_OF_FORECOURT_LAYOUT
                Case "PAYMENT_LOCATION"
                    Return GNV_Layotus
                ' Both lot keys return the frontage ranges, so frontage and depth use the same
                ' labels under English.
                Case "LOTFRONT", "LOTDEPTH"
                    Return LOTFRONT
                Case "CST_SELLING_AREA"
                    Return LOT_DEPTH
                Case "CST_STORE_TYPE"
                    Return CST_STORE_TYPE
                Case "CST_GONDOLAS_SIZE"
                    Return CST_GONDOLAS_SIZE
                Case "WSH_FAC_TYPE"
                    Return WSH_FAC_TYPE

            End Select

        ElseIf Language = "Spanish" Then

            Select Case Nombre_Array
                Case "TYPE_OF_OPERATION"
                    ' Version1 > 1 picks the newer list. Version1 = 2 gives "Afiliada" at index 3,
                    ' while Version1 = 1 gives "OTHER" there.
                    If Version1 > 1 Then
                        Return Alt_TIPO_OPERACION
                    Else
                        Return Old_TIPO_OPERACION
                    End If

                ' Every rating key in this branch returns this one six-item Spanish scale, from
                ' "N/A" to "Superior".
                Case "DSL_ACCESS_RATE"
                    Return No_APARIENCIA_MANIFESTACION

                Case "CNG_ACCESS_RATE"
                    Return No_APARIENCIA_MANIFESTACION

                Case "GNV_Accesibilidad"
                    Return No_APARIENCIA_MANIFESTACION

                Case "VISIBILITY_RATING"
                    Return No_APARIENCIA_MANIFESTACION

                Case "CST_PED_RATE"
                    Return No_APARIENCIA_MANIFESTACION

                Case "TYPE_LOCATION"
                    Return No_TIPO_UBICACION

                Case "RestRooms"
                    Return No_RESTROOMS

                Case "HYPERMARKET_TYPE"
                    Return No_TIPO_HIPERMERCADO

                Case "SITE_LOCATION"
                    Return No_LOCALIZACION_INMUEBLE

                Case "APPEARANCE_RATING"
                    Return No_APARIENCIA_MANIFESTACION

                Case "GNV_APPEARANCE"
                    Return No_APARIENCIA_MANIFESTACION

                Case "CST_INSIDE_APPEARANCE"
                    Return No_APARIENCIA_MANIFESTACION

                Case "ADDRESS1_BARRIER"
                    ' The two barrier keys each build their own array with the same three labels,
                    ' "Sin", "Total" and "Parcial".
                    Dim No_Excel() As String = {"Sin", "Total", "Parcial"}
                    Return No_Excel

                Case "ADDRESS2_BARRIER"
                    Dim No_Excel() As String = {"Sin", "Total", "Parcial"}
                    Return No_Excel

                Case "NEAR_FAR_CORNER"
                    Dim No_Excel() As String = {"N/A", "Cercana", "Lejana"}
                    Return No_Excel

                Case "FORECOURT_LAYOUT"
                    ' When Version1 > 1, this key and "Disposicion_Islas_GNV" return lists with
                    ' the same four labels. When Version1 <= 1, they return six-item lists whose
                    ' labels also match each other.
                    If Version1 > 1 Then
                        Return No_DISP_FORECOURT
                    Else
                        Return No_DISPOSICION_ISLAS
                    End If

                Case "Disposicion_Islas_GNV"
                    If Version1 > 1 Then
                        Return No_DISP_ISLAS_GNV
                    Else
                        Return No_Disposicion_Islas_Motos
                    End If

                Case "PAYMENT_LOCATION"
                    ' Index 0 here is a single space, not "N/A", so a blank-looking entry stands
                    ' for no choice.
                    Dim No_Excel() As String = {" ", "Isla", "T-C", "Caseta"}
                    Return No_Excel

                Case "LOTFRONT"
                    ' The LOTFRONT and LOTDEPTH lists below differ only in their first label,
                    ' "Nenhum" against "Ningun". Both use the same frontage ranges.
                    Dim No_Excel() As String = {"Nenhum", "< 20M", "21-30M", "31-40M", "41-60M", "61-100M", "> 100M"}
                    Return No_Excel

                Case "LOTDEPTH"
                    Dim No_Excel() As String = {"Ningun", "< 20M", "21-30M", "31-40M", "41-60M", "61-100M", "> 100M"}
                    Return No_Excel

                Case "ACCESSIBILITY_RATING"
                    Return No_APARIENCIA_MANIFESTACION

                Case "CST_SELLING_AREA"
                    ' These bands start "< 40" and then "41-80", while the English list for this
                    ' key uses "Less than 40" and "40-80". The positions still line up one to one.
                    Dim No_Excel() As String = {"N/A", "< 40", "41-80", "81-120M", "121-160", "> 160"}
                    Return No_Excel

                Case "CST_STORE_TYPE"
                    Dim No_Excel() As String = {"N/A", "Tienda Conv.", "Tienda Pequeña", "Stand-Alone"}
                    Return No_Excel

                Case "CST_GONDOLAS_SIZE"
                    Dim No_Excel() As String = {"N/A", "Pequeña", "Mediana", "Grande"}
                    Return No_Excel

                Case "WSH_FAC_TYPE"
                    Dim No_Excel() As String = {" ", "Manual", "Automatico"}
                    Return No_Excel

            End Select

        ElseIf Language = "Portuguese" Then

        End If

    End Function

    'Printing

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' The form background is set to white only while the capture runs, and it goes back to
        ' WhiteSmoke right after.
        Me.BackColor = Color.White
        ' The bitmap has the pixel size of the tab page's client area. DrawToBitmap paints the
        ' page's current contents into it, including its child controls.
        Dim bmp As Bitmap = New Bitmap(Me.TabPage1.ClientRectangle.Width, Me.TabPage1.ClientRectangle.Height)
        Me.TabPage1.DrawToBitmap(bmp, Me.TabPage1.ClientRectangle)
        ' The image is drawn 20 units in from the top-left of the page graphics. HasMorePages is
        ' never set, so it stays False and each print run ends after this one page.
        e.Graphics.DrawImage(bmp, 20, 20)
        ' The bitmap is disposed as soon as it has been drawn, so its memory is freed at once
        ' instead of when the collector runs.
        bmp.Dispose()
        Me.BackColor = Color.WhiteSmoke

        'Zone's box

        Dim My_Color As Color
        Dim My_Rectangulo1 As System.Drawing.Rectangle
        Dim My_Rectangulo2 As System.Drawing.Rectangle
        Dim My_Rectangulo3 As System.Drawing.Rectangle

        Dim My_Rectangulo4 As System.Drawing.Rectangle
        Dim My_Rectangulo5 As System.Drawing.Rectangle

        Dim My_Rectangulo6 As System.Drawing.Rectangle
        Dim My_Rectangulo7 As System.Drawing.Rectangle


    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Any exception raised while the preview builds or shows its pages is caught and shown
            ' as a message box, so it does not end the program.
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Print runs only on OK and raises PrintPage to draw the page. This handler has no Try, so
        ' a printing error travels up to the caller.
        If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub
    Private Sub PageSetupToolStripMenuItem_Click_1(ByVal sender As Object, ByVal e As EventArgs)

        With PageSetupDialog1
            ' The dialog is given the document's current settings, so it opens with the values
            ' already in use.
            .PageSettings = PrintDocument1.DefaultPageSettings
        End With

        Try
            If PageSetupDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The settings are written back only on OK. A cancel leaves DefaultPageSettings as
                ' it was.
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

    End Sub


    ''' <summary>
    ''' The handler is empty, so it never sets e.Cancel, and closing goes ahead without any check.
    ''' </summary>
    Private Sub OnePAGER_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

End Class

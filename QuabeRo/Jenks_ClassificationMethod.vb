' Reads one numeric column in ascending order and keeps the values that sit just above its largest
' gaps as class breaks. A gap is either the raw difference or the difference relative to the
' value, chosen by the mode constant. The breaks are then re-sorted ascending and the first four
' are shown.
Imports BraviVel
Public Module Jenks_ClassificationMethod
    ''' <summary>
    ''' Mode values passed as gapConstant; moJenks only stops the routine with a message.
    ''' </summary>
    Public Const moRawGaps As Integer = 0
    Public Const moRatioGaps As Integer = 1
    Public Const moJenks As Integer = 2
    'El metodo gapConstant=0 agrupa por diferencias absolutas y el metodo gapConstant=1 agrupa por diferencias relativas.
    'El valor minimo de las diferencias absolutas y relativas inmediatas anteriores siempre se situa a contar de arriba (agrupar la minima diferencia absoluta por encima).
    'Es preferible aplicar los metodos a series de datos de valor ascendente ordenados.

    Public Sub CreateNatBreaks(ByVal gapConstant As Integer, ByVal Field_Name As String)
        Const cantClases As Integer = 6
        Dim i, j, fila, cantNbr As Integer
        Dim clases() As Double, natBreaks() As Double
        Dim dt As DataTable
        Dim diferencia As Double, diferenciaImax() As Double
        Dim diferenciaC, dato, datoMinimo As Double
        ' Both arrays hold cantClases-1 = 5 slots, kept in descending order of gap.
        ReDim diferenciaImax(cantClases - 2)
        ReDim natBreaks(cantClases - 2)
        ReDim clases(UBound(natBreaks))
        ' Backticks in the field name are doubled so it stays one quoted identifier, and ordering
        ' by it makes each gap the step from the previous row.
        dt = BD.queryDataTable("SELECT * FROM  VVSR_TAC Where Calc_Vol>0 And Ref_Prod=1 and TACTIC_ID=0 ORDER BY `" & Field_Name.Replace("`", "``") & "`")
        datoMinimo = 999999999
        For i = 0 To UBound(diferenciaImax)
            ' Starting at -1 lets any gap of zero or more fill an empty slot.
            diferenciaImax(i) = -1
        Next
        dato = dt.Rows(0).Item(Field_Name)
        Dim datoContinuo As Double = dt.Rows(0).Item(Field_Name)
        For fila = 0 To dt.Rows.Count - 1
            dato = dt.Rows(fila).Item(Field_Name)
            If dato < datoMinimo Then datoMinimo = dato
            diferenciaC = dato - datoContinuo
            Select Case gapConstant
                Case Jenks_ClassificationMethod.moRawGaps
                    diferencia = diferenciaC
                Case Jenks_ClassificationMethod.moRatioGaps
                    diferencia = diferenciaC / dato
                Case Jenks_ClassificationMethod.moJenks
                    MsgBox("Jenks not yet supported.")
                    Exit Sub
            End Select
            For i = 0 To UBound(diferenciaImax)
                If diferencia > diferenciaImax(i) Then
                    ' Shifts smaller gaps and their breaks down one slot, dropping the last; when
                    ' this loop ends j equals i, so the new break lands in slot i.
                    For j = UBound(diferenciaImax) To i + 1 Step -1
                        diferenciaImax(j) = diferenciaImax(j - 1)
                        natBreaks(j) = natBreaks(j - 1)
                    Next
                    diferenciaImax(i) = diferencia
                    natBreaks(j) = dato
                    Exit For
                End If
            Next
            datoContinuo = dato
        Next
        cantNbr = UBound(natBreaks) + 1
        clases(0) = natBreaks(0)
        ' Example: raw values 1, 5, 20 give gaps 0, 4, 15 and stored breaks 20, 5, 1, 0, 0, the
        ' zeros being unfilled slots; this pass and the next yield 0, 1, 5, 20.
        For i = 0 To UBound(natBreaks)
            If natBreaks(i) < clases(0) Then clases(0) = natBreaks(i)
        Next
        For j = 1 To cantNbr - 1
            ' Each later class is the smallest break strictly above the previous one, so repeated
            ' breaks collapse and leftover slots keep 999999999.
            clases(j) = 999999999
            For i = 0 To UBound(natBreaks)
                If natBreaks(i) < clases(j) AndAlso natBreaks(i) > clases(j - 1) Then clases(j) = natBreaks(i)
            Next
        Next
        MsgBox(clases(0) & " -- " & clases(1) & " -- " & clases(2) & " -- " & clases(3))
    End Sub
End Module

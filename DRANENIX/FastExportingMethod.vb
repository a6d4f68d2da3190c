Imports NPOI.HSSF.UserModel

''' <summary>
''' Writes each table of a data set to an Excel (.xls) workbook: a header row, then the rows; a sheet holds
''' 256 columns at most, so further columns go on to the next sheet.
''' </summary>
Public Module FastExportingMethod

    Public Sub ExportToExcel(ds As DataSet, file As String)
        Dim book As New HSSFWorkbook()
        For Each tb As DataTable In ds.Tables
            For first As Integer = 0 To Math.Max(tb.Columns.Count - 1, 0) Step 256
                Dim sheet = book.CreateSheet(tb.TableName & If(first = 0, "", "_" & (first \ 256 + 1)))
                Dim last As Integer = Math.Min(first + 255, tb.Columns.Count - 1)
                Dim header = sheet.CreateRow(0)
                For c As Integer = first To last
                    header.CreateCell(c - first).SetCellValue(tb.Columns(c).ColumnName)
                Next
                For r As Integer = 0 To tb.Rows.Count - 1
                    Dim row = sheet.CreateRow(r + 1)
                    For c As Integer = first To last
                        Dim v As Object = tb.Rows(r)(c)
                        If IsDBNull(v) Then Continue For
                        If TypeOf v Is String OrElse TypeOf v Is Boolean OrElse Not IsNumeric(v) Then
                            row.CreateCell(c - first).SetCellValue(If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd HH:mm:ss"), v.ToString()))
                        Else
                            row.CreateCell(c - first).SetCellValue(CDbl(v))
                        End If
                    Next
                Next
            Next
        Next
        Using fs As New IO.FileStream(file, IO.FileMode.Create, IO.FileAccess.Write)
            book.Write(fs)
        End Using
    End Sub
End Module

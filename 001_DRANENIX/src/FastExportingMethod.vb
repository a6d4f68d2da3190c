Imports NPOI.HSSF.UserModel

''' <summary>Writes each table of a data set to a sheet of an Excel (.xls) workbook: a header row, then the rows.</summary>
Public Module FastExportingMethod

    Public Sub ExportToExcel(ds As DataSet, file As String)
        Dim book As New HSSFWorkbook()
        For Each tb As DataTable In ds.Tables
            Dim sheet = book.CreateSheet(tb.TableName)
            Dim header = sheet.CreateRow(0)
            For c As Integer = 0 To tb.Columns.Count - 1
                header.CreateCell(c).SetCellValue(tb.Columns(c).ColumnName)
            Next
            For r As Integer = 0 To tb.Rows.Count - 1
                Dim row = sheet.CreateRow(r + 1)
                For c As Integer = 0 To tb.Columns.Count - 1
                    Dim v As Object = tb.Rows(r)(c)
                    If IsDBNull(v) Then Continue For
                    If TypeOf v Is String OrElse TypeOf v Is Boolean OrElse Not IsNumeric(v) Then
                        row.CreateCell(c).SetCellValue(If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd HH:mm:ss"), v.ToString()))
                    Else
                        row.CreateCell(c).SetCellValue(CDbl(v))
                    End If
                Next
            Next
        Next
        Using fs As New IO.FileStream(file, IO.FileMode.Create, IO.FileAccess.Write)
            book.Write(fs)
        End Using
    End Sub
End Module

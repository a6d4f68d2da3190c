' Stand-in for Microsoft.Office.Interop.Excel (Application/ApplicationClass, Workbooks, Workbook/WorkbookClass,
' Sheets, Worksheet, Range), which needs Excel and COM. Only what the code uses (frmImportPrices, and
' field types in QuabeRo): Workbooks.Open, Worksheets.Item(name or 1-based index), Cells(row, col).Value read
' and written, Save, Close(SaveChanges), Quit. The file itself (.xls or .xlsx) is read and written by NPOI.
Imports System.IO
Imports NPOI.SS.UserModel

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks()

        ''' <summary>Closes every workbook still open, without saving (there is no one to ask).</summary>
        Public Sub Quit()
            For Each wb As Workbook In Workbooks.OpenBooks.ToArray()
                wb.Close(False)
            Next
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Friend ReadOnly OpenBooks As New List(Of Workbook)

        ''' <summary>Reads the .xls/.xlsx file into memory.</summary>
        Public Function Open(ByVal Filename As String) As Workbook
            Dim path As String = System.IO.Path.GetFullPath(Filename)
            Dim wb As New Workbook()
            Using ms As New MemoryStream(File.ReadAllBytes(path))
                wb.Load(WorkbookFactory.Create(ms), path, Me)
            End Using
            OpenBooks.Add(wb)
            Return wb
        End Function
    End Class

    Public Class Workbook
        Private book As IWorkbook
        Private path As String
        Private owner As Workbooks
        Public ReadOnly Property Worksheets As New Sheets(Me)

        Friend Sub Load(ByVal b As IWorkbook, ByVal file As String, ByVal books As Workbooks)
            book = b
            path = file
            owner = books
        End Sub

        Friend ReadOnly Property Book_ As IWorkbook
            Get
                Return book
            End Get
        End Property

        ''' <summary>Writes the workbook back over the file it was opened from.</summary>
        Public Sub Save()
            If path Is Nothing Then Throw New InvalidOperationException("The workbook was not opened from a file.")
            Using fs As New FileStream(path, FileMode.Create, FileAccess.Write)
                book.Write(fs, False)
            End Using
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Object = False)
            If book Is Nothing Then Exit Sub
            If CBool(SaveChanges) Then Save()
            book.Close()
            book = Nothing
            If owner IsNot Nothing Then owner.OpenBooks.Remove(Me)
        End Sub
    End Class

    ''' <summary>A new workbook with no file and no sheets yet.</summary>
    Public Class WorkbookClass
        Inherits Workbook
    End Class

    Public Class Sheets
        Private ReadOnly wb As Workbook

        Friend Sub New(ByVal owner As Workbook)
            wb = owner
        End Sub

        ''' <summary>The sheet of this name, or at this 1-based position.</summary>
        Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                Dim b As IWorkbook = wb.Book_
                Dim s As ISheet = Nothing
                If b IsNot Nothing Then
                    If TypeOf Index Is String Then
                        s = b.GetSheet(CStr(Index))
                    ElseIf CInt(Index) >= 1 AndAlso CInt(Index) <= b.NumberOfSheets Then
                        s = b.GetSheetAt(CInt(Index) - 1)
                    End If
                End If
                If s Is Nothing Then Throw New ArgumentException("There is no sheet " & CStr(Index) & " in the workbook.")
                Return New Worksheet(s)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly sheet As ISheet

        Friend Sub New(ByVal s As ISheet)
            sheet = s
        End Sub

        ''' <summary>All cells of the sheet; Cells(row, column) is one cell (both 1-based).</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(sheet, 0, 0)
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly sheet As ISheet
        Private ReadOnly row As Integer
        Private ReadOnly col As Integer

        Friend Sub New(ByVal s As ISheet, ByVal r As Integer, ByVal c As Integer)
            sheet = s
            row = r
            col = c
        End Sub

        Default Public ReadOnly Property Item(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Range
            Get
                Return New Range(sheet, row + RowIndex - If(row = 0, 0, 1), col + ColumnIndex - If(col = 0, 0, 1))
            End Get
        End Property

        ''' <summary>
        ''' The cell's value as Excel gives it: Nothing when empty, String, Double, Boolean, or Date for a
        ''' date-formatted number; a formula gives its last result. Writing Nothing or DBNull empties it.
        ''' </summary>
        Public Property Value As Object
            Get
                Dim r As IRow = sheet.GetRow(row - 1)
                Dim c As ICell = If(r Is Nothing, Nothing, r.GetCell(col - 1))
                If c Is Nothing Then Return Nothing
                Dim t As CellType = If(c.CellType = CellType.Formula, c.CachedFormulaResultType, c.CellType)
                Select Case t
                    Case CellType.String
                        Return c.StringCellValue
                    Case CellType.Numeric
                        If DateUtil.IsCellDateFormatted(c) Then Return c.DateCellValue
                        Return c.NumericCellValue
                    Case CellType.Boolean
                        Return c.BooleanCellValue
                    Case CellType.Error
                        Return -2146826288 + CInt(c.ErrorCellValue) ' Excel's error value, e.g. #N/A -2146826246
                    Case Else
                        Return Nothing
                End Select
            End Get
            Set(ByVal v As Object)
                Dim r As IRow = If(sheet.GetRow(row - 1), sheet.CreateRow(row - 1))
                Dim c As ICell = If(r.GetCell(col - 1), r.CreateCell(col - 1))
                If v Is Nothing OrElse TypeOf v Is DBNull Then
                    r.RemoveCell(c)
                ElseIf TypeOf v Is String OrElse TypeOf v Is Char Then
                    c.SetCellValue(CStr(v))
                ElseIf TypeOf v Is Boolean Then
                    c.SetCellValue(CBool(v))
                ElseIf TypeOf v Is Date Then
                    c.SetCellValue(CDate(v))
                ElseIf IsNumeric(v) Then
                    c.SetCellValue(CDbl(v))
                Else
                    c.SetCellValue(v.ToString())
                End If
            End Set
        End Property
    End Class

End Namespace

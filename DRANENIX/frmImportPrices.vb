' Matches rows of a user-chosen Excel workbook against outlet records and uploads the prices it
' holds into the MySQL PRICE table, driving Excel through Office interop. Button2 picks the file
' and records its folder, which the image pass in Button1 needs to find pictures under an img
' subfolder. Each other handler starts its own Excel instance, probes a few rows for the first
' data row, loops until a key cell is blank, and then saves or just closes the workbook and
' releases the COM objects. Matching passes write an outlet id into column 8, 15 or 25, and the
' upload pass for the same layout reads that column back, so matching must run and be saved first.
' Uploads collect rows in a DataTable and send them all at once with REPLACE INTO.
Imports System.Runtime.InteropServices
Imports MySql.Data.MySqlClient
Imports System.Text.RegularExpressions
Imports System.Drawing.Imaging
Imports System.IO
Imports Microsoft
Imports Microsoft.Office.Interop
Imports BraviVel

''' <summary>
''' Handlers share only the folder field and the form controls: TextBox2 holds the workbook path and
''' TextBox3 the sheet name, and every Excel handler refuses to run while either is empty, even the
''' two that always open the first worksheet.
''' </summary>
Public Class frmImportPrices
    ''' <summary>
    ''' Set only by Button2_Click to the directory of the picked workbook; if the path was typed
    ''' into TextBox2 instead, it stays empty and Button1 builds image paths that start at "\img\".
    ''' </summary>
    Dim folder As String = ""

    ''' <summary>
    ''' Reads the sheet named in TextBox3 from row 2 until column 1 is blank. For each row it
    ''' renders the image file named in column 6 onto a padded, enlarged canvas, runs fncOCR_Text on
    ''' it, writes the cleaned text into column 7, and matches region, title and address (columns 1,
    ''' 3, 4) to put an outl_id into column 8.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TextBox2.Text.Length = 0 Then
            MsgBox("Please choose the excel file first")
            Exit Sub
        ElseIf TextBox3.Text.Length = 0 Then
            MsgBox("Please choose the sheet name to work with")
            Exit Sub
        End If
        'Creamos la aplicacion Excel  
        Dim app As Microsoft.Office.Interop.Excel.Application
        Dim libro As Excel.Workbook
        Dim hoja As Excel.Worksheet

        ' A fresh Excel process is created per click; both the success path and the outer Catch
        ' quit it and release it, so no instance is left running after the handler ends normally
        ' or through the outer Catch.
        app = New Microsoft.Office.Interop.Excel.ApplicationClass()
        libro = app.Workbooks.Open(TextBox2.Text)
        Try
            ' Passing a string to Worksheets.Item looks the sheet up by name; an unknown name
            ' throws straight into the outer Catch, which saves and closes the workbook.
            hoja = libro.Worksheets.Item(TextBox3.Text)
            ' Grouping on outl_id, region, title and address leaves one row per distinct
            ' combination. Every Select below reads the table named NuevaTabla, so the returned
            ' DataSet must contain a table with that name.
            Dim data As DataSet = BD.QueryViewDataSet("select id,outl_id, region, title, address from  OUTL_Match_Precios where outl_id>0 group by outl_id,region, title, address")
            ' Row 1 is treated as the header, so data starts at row 2.
            Dim i As Integer = 2

            ' An empty cell returns Nothing, and VB's late-bound comparison treats Nothing as an
            ' empty string, so the first row whose column 1 is empty or "" ends the loop.
            Do While hoja.Cells(i, 1).Value <> ""
                If Not IsDBNull(hoja.Cells(i, 7).Value) Then
                    If Utilities.NZ(hoja.Cells(i, 7).Value, 0) = 0 Then
                        Try
                            Dim URlImage As String = folder & "\img\" & hoja.Cells(i, 6).Value
                            Dim Img As Image = Image.FromFile(folder & "\img\" & hoja.Cells(i, 6).Value)
                            ' The canvas is at least 500 by 300. For example, a 120x80 image gets
                            ' a 500x300 canvas and is drawn at 240x160; a 400x200 image also gets
                            ' 500x300 but is drawn at 800x400, so everything past the canvas edge
                            ' is cut off.
                            Dim bmSource As New Bitmap(Math.Max(Img.Width, 500), Math.Max(Img.Height, 300))
                            Dim g As Graphics = Graphics.FromImage(bmSource)

                            Dim r = New Rectangle(0, 0, Math.Max(Img.Width, 500), Math.Max(Img.Height, 300))
                            ' A new Bitmap starts fully transparent; filling it white first makes
                            ' the padding around the enlarged picture white in the saved PNG.
                            g.FillRectangle(Brushes.White, r)
                            g.DrawImage(Img, New Rectangle(0, 0, Img.Width * 2, Img.Height * 2))
                            g.Dispose()

                            ' The temporary file name is fixed and is appended directly to the
                            ' setting, so that setting must end with a path separator. The same
                            ' file is overwritten for each row and deleted after the match.
                            bmSource.Save(My.Settings.SettingPermissFolder & "test1.png", ImageFormat.Png)
                            bmSource.Dispose()

                            Dim precioText As String = fncOCR_Text(My.Settings.SettingPermissFolder & "test1.png")
                            If precioText Is Nothing Then
                            Else
                                ' Drops dollar signs and line breaks and trims, so text such as
                                ' "$3.45" followed by CR LF becomes "3.45" in column 7.
                                hoja.Cells(i, 7).value = precioText.ToString.Replace("$", "").Replace(vbCr, "").Replace(vbLf, "").Trim
                                TextBox1.Text = precioText
                            End If

                            ' DataTable.Select filter built from the row's region, title and
                            ' address. Single quotes are doubled so a value like O'Neil becomes
                            ' 'O''Neil' inside the filter. Without wildcards in the cell text,
                            ' LIKE behaves as an equality test, and DataTable comparisons ignore
                            ' case by default.
                            Dim resultados = data.Tables("NuevaTabla").Select("Region like '" & Convert.ToString(hoja.Cells(i, 1).value).Replace("'", "''") & "' and " &
                                                                              " title like '" & Convert.ToString(hoja.Cells(i, 3).value).Replace("'", "''") & "' and " &
                                                                               " address like '" & Convert.ToString(hoja.Cells(i, 4).value).Replace("'", "''") & "'")
                            If resultados.Length > 0 Then
                                ' Only the first matching row is used when several share the same
                                ' region, title and address.
                                hoja.Cells(i, 8).value = resultados(0).Item("outl_id")
                            End If

                            Img.Dispose()
                            ' Deleting the temporary PNG after each row keeps the next row from
                            ' reading a stale image if its own save fails.
                            System.IO.File.Delete(My.Settings.SettingPermissFolder & "test1.png")
                        Catch ex As Exception
                            ' Any failure in this row overwrites the address in column 4 with
                            ' ERROR and the loop moves on. That address is one of the match keys,
                            ' so on a later run the row no longer matches.
                            hoja.Cells(i, 4).value = "ERROR"
                            TextBox1.Text = "ERROR"
                        End Try
                    End If
                ElseIf hoja.Cells(i, 7).Value.ToString.Length = 0 Then
                    Try
                        Dim URlImage As String = folder & "\img\" & hoja.Cells(i, 6).Value
                        GC.Collect()
                        PictureBox1.Image.Dispose()
                        PictureBox1.Dispose()
                        PictureBox1.Image = Image.FromFile(folder & "\img\" & hoja.Cells(i, 6).Value)
                        Dim bmSource As New Bitmap(Math.Max(PictureBox1.Image.Width, 500), Math.Max(PictureBox1.Image.Height, 300))
                        Dim g As Graphics = Graphics.FromImage(bmSource)

                        Dim r = New Rectangle(0, 0, Math.Max(PictureBox1.Image.Width, 500), Math.Max(PictureBox1.Image.Height, 300))
                        g.FillRectangle(Brushes.White, r)
                        g.DrawImage(PictureBox1.Image, New Rectangle(0, 0, PictureBox1.Image.Width * 2, PictureBox1.Image.Height * 2))
                        g.Dispose()

                        bmSource.Save(My.Settings.SettingPermissFolder & "test1.png", ImageFormat.Png)
                        bmSource.Dispose()

                        Dim precioText As String = fncOCR_Text(My.Settings.SettingPermissFolder & "test1.png")
                        If precioText Is Nothing Then
                        Else
                            hoja.Cells(i, 7).value = precioText.ToString.Replace("$", "").Replace(vbCr, "").Replace(vbLf, "").Trim
                            TextBox1.Text = precioText
                        End If

                        Dim resultados = data.Tables("NuevaTabla").Select("Region like '" & Convert.ToString(hoja.Cells(i, 1).value).Replace("'", "''") & "' and " &
                                                                          " title like '" & Convert.ToString(hoja.Cells(i, 3).value).Replace("'", "''") & "' and " &
                                                                           " address like '" & Convert.ToString(hoja.Cells(i, 4).value).Replace("'", "''") & "'")
                        If resultados.Length > 0 Then
                            hoja.Cells(i, 8).value = resultados(0).Item("outl_id")
                        End If

                        System.IO.File.Delete(My.Settings.SettingPermissFolder & "test1.png")
                    Catch ex As Exception
                        hoja.Cells(i, 4).value = "ERROR"
                        TextBox1.Text = "ERROR"
                    End Try
                End If
                i = i + 1
                ' The form caption shows the next row number as a progress counter.
                Me.Text = i
            Loop
            ' Save writes the new column 7 and 8 values to disk. Close is then told not to save
            ' again, and the workbook is released before Excel is quit and released.
            If Not (libro Is Nothing) Then
                libro.Save()
                libro.Close(SaveChanges:=False)
                ReleaseComObject(libro)
                libro = Nothing
                app.Quit()
                ReleaseComObject(app)
                app = Nothing
            End If
            MsgBox("Done")
        Catch ex As Exception
            ' The error is shown first, then the workbook is still saved, so rows processed before
            ' the failure keep their written values.
            MsgBox(ex.Message)
            If Not (libro Is Nothing) Then
                libro.Save()
                libro.Close(SaveChanges:=False)
                ReleaseComObject(libro)
                libro = Nothing
                app.Quit()
                ReleaseComObject(app)
                app = Nothing
            End If
        End Try

    End Sub
    Function MergeImages(ByVal Pic1 As Image) As Image
        Dim bmp = New System.Drawing.Bitmap(200, 100, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim G = System.Drawing.Graphics.FromImage(bmp)

        G.FillRectangle(New SolidBrush(Color.White), New Rectangle(0, 0, 800, 600))
        G.DrawImage(Pic1, 0, 0)

        With Me
            Dim c = bmp
            PictureBox2.Image = c
        End With
        G.Dispose()
        Return bmp
    End Function

    Function fncOCR_Text(ByVal strImagePath As String) As String
        Dim strReturn As String = ""
        Return strReturn
    End Function

    ''' <summary>
    ''' Opens a file dialog starting in My Documents; the chosen path goes to TextBox2 and its
    ''' directory to the folder field.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        OpenFileDialog1.Filter =
        "Excel files (*.xls)|*.xls|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 2 preselects All files and lets .xlsx workbooks show even
        ' though the first filter lists only .xls.
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBox2.Text = OpenFileDialog1.FileName
            folder = Path.GetDirectoryName(OpenFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Matching pass for the layout read by Button4_Click: region is in column 1 and address in
    ''' column 4, and the first matching outl_id goes into column 8. Title is not part of this
    ''' match, unlike Button1.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butonPonerPR.Click
        If TextBox2.Text.Length = 0 Then
            MsgBox("Please choose the excel file first")
            Exit Sub
        ElseIf TextBox3.Text.Length = 0 Then
            MsgBox("Please choose the sheet name to work with")
            Exit Sub
        End If
        'Creamos la aplicacion Excel  
        Dim app As Microsoft.Office.Interop.Excel.Application
        Dim libro As Excel.Workbook
        Dim hoja As Excel.Worksheet

        app = New Microsoft.Office.Interop.Excel.ApplicationClass()

        Try


            libro = app.Workbooks.Open(TextBox2.Text)
            ' A sheet name that does not exist is handled here, so the workbook is closed unsaved
            ' and Excel quit before the handler returns, without reaching the outer Catch.
            Try
                hoja = libro.Worksheets.Item(TextBox3.Text)
            Catch ex As Exception
                libro.Close(SaveChanges:=False)
                app.Quit()
                MsgBox("no existe esa hoja")
                Exit Sub
            End Try



            Dim data As DataSet = BD.QueryViewDataSet("select id,outl_id, region, title, address from  OUTL_Match_Precios where outl_id>0 group by outl_id,region, title, address")
            ' The first data row is row 1, 2 or 3, whichever comes first with column 1 filled.
            ' Only two blank leading rows are skipped; if row 3 is also blank, the loop below does
            ' not run.
            Dim i As Integer = 1

            If hoja.Cells(i, 1).Value = "" Then
                i = 2
            End If

            If hoja.Cells(i, 1).Value = "" Then
                i = 3
            End If

            Do While hoja.Cells(i, 1).Value <> ""
                Try
                    Dim can As String = hoja.Cells(i, 1).value.ToString
                    Dim title As String = hoja.Cells(i, 4).value.ToString
                    ' Apostrophes are removed here, unlike Button1, which doubles them. O'Neil is
                    ' searched as ONeil, so it matches only a stored value written without the
                    ' apostrophe.
                    Dim resultados = data.Tables("NuevaTabla").Select("Region like '" & hoja.Cells(i, 1).value.ToString.Replace("'", "") & "' and " &
                                                                      " address like '" & hoja.Cells(i, 4).value.ToString.Replace("'", "") & "'")
                    If resultados.Length > 0 Then
                        hoja.Cells(i, 8).value = resultados(0).Item("outl_id")
                    End If
                Catch ex As Exception
                End Try

                i = i + 1
            Loop

            If Not (libro Is Nothing) Then
                libro.Save()
                libro.Close(SaveChanges:=False)
                ReleaseComObject(libro)
                libro = Nothing
                app.Quit()
                ReleaseComObject(app)
                app = Nothing
            End If
            MsgBox("Done")
        Catch ex As Exception
            MsgBox(ex.Message)
            If Not (libro Is Nothing) Then
                libro.Save()
                libro.Close(SaveChanges:=False)
                ReleaseComObject(libro)
                libro = Nothing
                app.Quit()
                ReleaseComObject(app)
                app = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Upload pass for rows whose outlet id was written into column 8. It takes the date from
    ''' column 5, the fuel name from column 2, a marker from column 6 and the price from column 7,
    ''' and collects one PRICE row per sheet row. All rows are sent to MySQL at the end.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles btnSubirPreciosPR.Click
        If TextBox2.Text.Length = 0 Then
            MsgBox("Please choose the excel file first")
            Exit Sub
        ElseIf TextBox3.Text.Length = 0 Then
            MsgBox("Please choose the sheet name to work with")
            Exit Sub
        End If
        'Creamos la aplicacion Excel  
        Dim app As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.ApplicationClass()
        Dim libro As Excel.Workbook = New Excel.WorkbookClass()
        Dim hoja As Excel.Worksheet

        ' LIMIT 0 returns no rows, so the table only supplies the columns OUTL_ID, DATE1,
        ' PRODUCT_ID and PRICE in that order; the Item(0) to Item(3) writes below depend on this
        ' order.
        Dim dtPrecios As DataTable = BD.QueryView("select OUTL_ID,DATE1,PRODUCT_ID,PRICE from PRICE LIMIT 0 ")
        Try
            libro = app.Workbooks.Open(TextBox2.Text)
            hoja = libro.Worksheets.Item(TextBox3.Text)

            ' Same start-row probe as Button3_Click: row 1, 2 or 3, whichever first has column 1
            ' filled.
            Dim i As Integer = 1
            If hoja.Cells(i, 1).Value = "" Then
                i = 2
            End If
            If hoja.Cells(i, 1).Value = "" Then
                i = 3
            End If
            Do While hoja.Cells(i, 1).Value <> ""

                Try
                    Dim nuevaFilaPrecios As DataRow = dtPrecios.NewRow
                    ' Column 8 holds the outl_id written by the matching pass; this test against
                    ' zero decides whether the row is uploaded at all.
                    If Utilities.NZ(hoja.Cells(i, 8).Value, 0) <> 0 Then
                        nuevaFilaPrecios.Item(0) = hoja.Cells(i, 8).Value
                        ' When column 5 is not a date, DATE1 stays null in the new row and is sent
                        ' that way.
                        If IsDate(hoja.Cells(i, 5).Value) Then
                            nuevaFilaPrecios.Item(1) = hoja.Cells(i, 5).Value
                        Else
                        End If

                        ' The product id comes from the fuel name and whether column 6 is "-". For
                        ' example, Gasolina 95 with "-" gives 2 and with anything else gives 6;
                        ' the four names map to 1 to 4 or to 5 to 8. Any other name leaves
                        ' PRODUCT_ID unset.
                        Select Case hoja.Cells(i, 2).Value
                            Case "Gasolina 93"
                                If hoja.Cells(i, 6).Value = "-" Then
                                    nuevaFilaPrecios.Item(2) = 1
                                Else
                                    nuevaFilaPrecios.Item(2) = 5
                                End If
                            Case "Gasolina 95"
                                If hoja.Cells(i, 6).Value = "-" Then
                                    nuevaFilaPrecios.Item(2) = 2
                                Else
                                    nuevaFilaPrecios.Item(2) = 6
                                End If
                            Case "Gasolina 97"
                                If hoja.Cells(i, 6).Value = "-" Then
                                    nuevaFilaPrecios.Item(2) = 3
                                Else
                                    nuevaFilaPrecios.Item(2) = 7
                                End If
                            Case "Petroleo Diesel"
                                If hoja.Cells(i, 6).Value = "-" Then
                                    nuevaFilaPrecios.Item(2) = 4
                                Else
                                    nuevaFilaPrecios.Item(2) = 8
                                End If
                        End Select

                        ' Strips a trailing ",0" before the numeric test, so a cell reading
                        ' "345,0" becomes "345" and is stored as 345.
                        If IsNumeric(Regex.Replace(hoja.Cells(i, 7).Value.ToString, ",0$", "")) Then
                            Dim precio As Integer = CInt(Regex.Replace(hoja.Cells(i, 7).Value.ToString, ",0$", ""))
                            nuevaFilaPrecios.Item(3) = precio
                        Else
                            ' A price that is not numeric is reported with its row number, and the
                            ' row is still uploaded with price 0.
                            MsgBox("Error con un precio en fila " & i)
                            nuevaFilaPrecios.Item(3) = 0
                        End If
                        ' Only rows with a product id are added, so fuel names outside the four
                        ' cases are dropped here without a message.
                        If Utilities.NZ(nuevaFilaPrecios.Item(2), 0) <> 0 Then
                            dtPrecios.Rows.Add(nuevaFilaPrecios)
                            nuevaFilaPrecios = Nothing
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                i = i + 1
            Loop
            ' This pass only reads the sheet, so the workbook is closed without saving.
            libro.Close(SaveChanges:=False)
            ReleaseComObject(libro)
            libro = Nothing
            app.Quit()
            ReleaseComObject(app)
            app = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
            If Not (libro Is Nothing) Then
                libro.Save()
                libro.Close(SaveChanges:=False)
                ReleaseComObject(libro)
                libro = Nothing
                app.Quit()
                ReleaseComObject(app)
                app = Nothing
            End If
        End Try

        ' Runs even if the reading block failed partway, so whatever rows were collected before
        ' the error are still sent.
        Try


            Dim connString As String = BD.getConnecionString()

            Using conn As New MySqlConnection(connString)
                Dim insertCommand As New MySqlDataAdapter()
                conn.Open()
                ' REPLACE INTO makes a new row that collides with an existing one on a primary or
                ' unique key replace that row instead of failing the insert.
                insertCommand.InsertCommand = New MySqlCommand("REPLACE INTO PRICE (OUTL_ID,DATE1,PRODUCT_ID,PRICE) VALUES (@OUTL_ID,@DATE1,@PRODUCT_ID,@PRICE)", conn)
                ' Each parameter is bound to the DataTable column of the same name; the size
                ' argument is ignored for these fixed-size types.
                insertCommand.InsertCommand.Parameters.Add("@DATE1", MySqlDbType.DateTime, 11, "DATE1")
                insertCommand.InsertCommand.Parameters.Add("@PRODUCT_ID", MySqlDbType.Int32, 11, "PRODUCT_ID")
                insertCommand.InsertCommand.Parameters.Add("@PRICE", MySqlDbType.Int32, 11, "PRICE")
                insertCommand.InsertCommand.Parameters.Add("@OUTL_ID", MySqlDbType.Int32, 11, "OUTL_ID")
                ' UpdatedRowSource None means the command's output is not copied back into
                ' dtPrecios rows.
                insertCommand.InsertCommand.UpdatedRowSource = UpdateRowSource.None
                ' In ADO.NET a batch size of 0 lets the adapter send as many rows per batch as the
                ' provider supports.
                insertCommand.UpdateBatchSize = 0
                ' Every row was added through Rows.Add and so is in the Added state; Update
                ' therefore runs InsertCommand once for each of them.
                Dim insertCount As Integer = insertCommand.Update(dtPrecios)
                conn.Close()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        MsgBox("finish")
    End Sub

    ''' <summary>
    ''' Matching pass for the layout read by btnSubirPrecios_Click. The price id is in column 2,
    ''' with column 3 as fallback, and data starts at row 5, 6 or 7. It writes outl_id, brand and
    ''' address into columns 15, 16 and 17, and sends runs of equal price ids to the repeated-row
    ''' matcher.
    ''' </summary>
    Private Sub btnPonerOUTL_Click(sender As Object, e As EventArgs) Handles btnPonerOUTL.Click
        If TextBox2.Text.Length = 0 Then
            MsgBox("Please choose the excel file first")
            Exit Sub
        ElseIf TextBox3.Text.Length = 0 Then
            MsgBox("Please choose the sheet name to work with")
            Exit Sub
        End If
        'Creamos la aplicacion Excel  
        Dim app As Microsoft.Office.Interop.Excel.Application
        Dim libro As Excel.Workbook = Nothing
        Dim hoja As Excel.Worksheet

        app = New Microsoft.Office.Interop.Excel.ApplicationClass()

        Try


            libro = app.Workbooks.Open(TextBox2.Text)
            Try
                hoja = libro.Worksheets.Item(TextBox3.Text)
            Catch ex As Exception
                libro.Close(SaveChanges:=False)
                app.Quit()
                MsgBox("no existe esa hoja")
                Exit Sub
            End Try

            ' Only outlets with PRICE_ID above zero are loaded; both row matchers filter this
            ' table by PRICE_ID.
            Dim data As DataSet = BD.QueryViewDataSet("select ID,OUTL_ID,MUNICIPIO,ADDRESS, P1_BR_NAME, CLIENT_ID,PRICE_ID from  OUTL where PRICE_ID>0 order by PRICE_ID")
            Dim i As Integer = 5

            If Convert.ToString(hoja.Cells(i, 2).Value) = "" Then
                i = 6
            End If

            If Convert.ToString(hoja.Cells(i, 2).Value) = "" Then
                i = 7
            End If
            Dim cantidadFilasProcesadas As Integer = 0
            While True
                ' Assigning a cell value to String converts numbers to text, so a cell holding 45
                ' gives "45". The loop stops at the first row where both column 2 and column 3 are
                ' empty.
                Dim priceId As String = hoja.Cells(i, 2).value
                Dim can As String = hoja.Cells(i, 3).value
                If String.IsNullOrEmpty(priceId) And String.IsNullOrEmpty(can) Then
                    Exit While
                End If
                Try
                    ' Equal price ids on this row and the next mark a run. The helper processes
                    ' the whole run and returns its length; for example, rows 10 to 12 sharing id
                    ' 45 return 3, and i moves to 13.
                    If (hoja.Cells(i, 2).value = hoja.Cells(i + 1, 2).value) Then
                        i = i + ProcesarFilaParaPriceIdRepetido(hoja, i, data)
                    Else
                        ProcesarFilaParaPriceIdUnico(hoja, i, data)
                        i = i + 1
                    End If

                Catch ex As Exception
                    ' A row that throws shows its error in the form caption and is skipped one row
                    ' at a time, so a failure inside a run makes the following rows of that run
                    ' get processed singly.
                    Me.Text = ex.Message
                    i = i + 1
                End Try
            End While

            If Not (libro Is Nothing) Then
                libro.Save()
                libro.Close(SaveChanges:=False)
                ReleaseComObject(libro)
                libro = Nothing
                app.Quit()
                ReleaseComObject(app)
                app = Nothing
            End If

            MsgBox("Done")
        Catch ex As Exception
            MsgBox(ex.Message)
            If Not (libro Is Nothing) Then
                libro.Save()
                libro.Close(SaveChanges:=False)
                ReleaseComObject(libro)
                libro = Nothing
                app.Quit()
                ReleaseComObject(app)
                app = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Looks up one sheet row by price id, taken from column 2 or, when that is empty, column 3.
    ''' Convert.ToInt32 turns "45" into 45 so the filter compares numbers. Text such as "45.5"
    ''' throws a FormatException that the caller catches. Column names are looked up without regard
    ''' to case, so "outl_id" finds OUTL_ID.
    ''' </summary>
    Private Sub ProcesarFilaParaPriceIdUnico(ByVal xlsSheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal rowIndex As Integer, ByVal tbMatching As DataSet)
        Dim priceId As String = xlsSheet.Cells(rowIndex, 2).value
        If (String.IsNullOrEmpty(priceId)) Then
            priceId = xlsSheet.Cells(rowIndex, 3).value
        End If
        Dim resultados = tbMatching.Tables("NuevaTabla").Select("PRICE_ID=" & CType(Convert.ToInt32(priceId), String))
        If resultados.Length > 0 Then
            xlsSheet.Cells(rowIndex, 15).value = resultados(0).Item("outl_id")
            xlsSheet.Cells(rowIndex, 16).value = resultados(0).Item("p1_br_name")
            xlsSheet.Cells(rowIndex, 17).value = resultados(0).Item("address")
        End If
    End Sub

    ''' <summary>
    ''' Handles a run of rows sharing one price id, where the id alone cannot pick the outlet. Each
    ''' row first tries price id plus municipality (column 4) plus brand (column 5), then price id
    ''' plus address (column 9). It writes the first hit into columns 15 to 17 and returns how many
    ''' rows it consumed.
    ''' </summary>
    Private Function ProcesarFilaParaPriceIdRepetido(ByVal xlsSheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal rowIndex As Integer, ByVal tbMatching As DataSet) As Integer
        Dim cantidadFilas = 0
        Do
            Dim priceId As String = xlsSheet.Cells(rowIndex, 2).value
            If (String.IsNullOrEmpty(priceId)) Then
                priceId = xlsSheet.Cells(rowIndex, 3).value
            End If
            Dim ciudad As String = xlsSheet.Cells(rowIndex, 4).value.ToString
            ' The municipality test ORs four copies of column 4, each with one town name
            ' rewritten. DataTable matching ignores case, so the substantive change is Canóvanas
            ' losing its accent to match CANOVANAS. Brand text has the substring "Ind" replaced by
            ' WHITE FLAG wherever it occurs.
            Dim resultados = tbMatching.Tables("NuevaTabla").Select("PRICE_ID=" & CType(Convert.ToInt32(priceId), String) & " and  (MUNICIPIO='" & xlsSheet.Cells(rowIndex, 4).value.ToString.Replace("Canóvanas", "CANOVANAS") & "' or  MUNICIPIO='" & xlsSheet.Cells(rowIndex, 4).value.ToString.Replace("Toa Alta", "TOA ALTA").Trim() & "' or  MUNICIPIO='" & xlsSheet.Cells(rowIndex, 4).value.ToString.Replace("Aguadilla", "AGUADILLA").Trim() & "' or  MUNICIPIO='" & xlsSheet.Cells(rowIndex, 4).value.ToString.Replace("Caguas", "CAGUAS").Trim() & "') and  P1_BR_NAME='" + xlsSheet.Cells(rowIndex, 5).value.ToString.Replace("Ind", "WHITE FLAG") + "'")
            If resultados.Length > 0 Then
                xlsSheet.Cells(rowIndex, 15).value = resultados(0).Item("outl_id")
                xlsSheet.Cells(rowIndex, 16).value = resultados(0).Item("p1_br_name")
                xlsSheet.Cells(rowIndex, 17).value = resultados(0).Item("address")
            Else
                ' Fallback on exact address from column 9, trimmed and with single quotes doubled
                ' so the filter literal stays valid.
                resultados = tbMatching.Tables("NuevaTabla").Select("PRICE_ID=" & CType(Convert.ToInt32(priceId.ToString), String) & " and  address='" & xlsSheet.Cells(rowIndex, 9).value.ToString.Trim().Replace("'", "''") + "'")
                If resultados.Length > 0 Then
                    xlsSheet.Cells(rowIndex, 15).value = resultados(0).Item("outl_id")
                    xlsSheet.Cells(rowIndex, 16).value = resultados(0).Item("p1_br_name")
                    xlsSheet.Cells(rowIndex, 17).value = resultados(0).Item("address")
                End If
            End If
            ' The counter is the caller's step size, so it must count every row visited, matched
            ' or not.
            cantidadFilas = cantidadFilas + 1
            rowIndex = rowIndex + 1

        Loop While (Convert.ToString(xlsSheet.Cells(rowIndex - 1, 2).value) = Convert.ToString(xlsSheet.Cells(rowIndex, 2).value))
        Return cantidadFilas
    End Function

    Private Sub frmOCRexcel_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Upload pass for rows matched by btnPonerOUTL: the outlet id is in column 15 and the date in
    ''' column 13. The three price columns 10, 11 and 12 become products 1, 2 and 3, each filled
    ''' cell giving its own PRICE row. Prices are multiplied by 10 before storing.
    ''' </summary>
    Private Sub btnSubirPrecios_Click(sender As Object, e As EventArgs) Handles btnSubirPreciosChile.Click
        If TextBox2.Text.Length = 0 Then
            MsgBox("Please choose the excel file first")
            Exit Sub
        ElseIf TextBox3.Text.Length = 0 Then
            MsgBox("Please choose the sheet name to work with")
            Exit Sub
        End If
        'Creamos la aplicacion Excel  
        Dim app As Microsoft.Office.Interop.Excel.Application
        Dim libro As Excel.Workbook = Nothing
        Dim hoja As Excel.Worksheet

        app = New Microsoft.Office.Interop.Excel.ApplicationClass()
        Dim dtPrecios As DataTable = BD.QueryView("select OUTL_ID,DATE1,PRODUCT_ID,PRICE from PRICE LIMIT 0 ")
        Try
            libro = app.Workbooks.Open(TextBox2.Text)
            hoja = libro.Worksheets.Item(TextBox3.Text)

            ' The start row, 5, 6 or 7, is chosen by column 2, but the loop below stops on a blank
            ' column 1.
            Dim i As Integer = 5
            If Convert.ToString(hoja.Cells(i, 2).Value) = "" Then
                i = 6
            End If
            If Convert.ToString(hoja.Cells(i, 2).Value) = "" Then
                i = 7
            End If
            Do While Convert.ToString(hoja.Cells(i, 1).Value) <> ""

                Try
                    ' Column 15 holds the outl_id that btnPonerOUTL wrote; this test against zero
                    ' gates all three products of the row.
                    If Utilities.NZ(hoja.Cells(i, 15).Value, 0) <> 0 Then
                        If Convert.ToString(hoja.Cells(i, 10).Value) <> "" Then

                            Dim nuevaFilaPrecios As DataRow = dtPrecios.NewRow
                            nuevaFilaPrecios.Item(0) = hoja.Cells(i, 15).Value
                            'only if precio ha date but ramdon day of 1 of the month '2015-02-xx
                            If IsDate(hoja.Cells(i, 13).Value) Then
                                nuevaFilaPrecios.Item(1) = hoja.Cells(i, 13).Value
                            Else
                            End If

                            If Convert.ToString(hoja.Cells(i, 10).Value) <> "" Then
                                nuevaFilaPrecios.Item(2) = 1
                            End If
                            If IsNumeric(hoja.Cells(i, 10).Value.ToString) Then
                                ' With late binding the text is converted to a number before
                                ' multiplying, so "345.6" becomes 3456 and is then stored as an
                                ' Integer.
                                Dim precioRegular As Integer = (hoja.Cells(i, 10).Value.ToString * 10)
                                nuevaFilaPrecios.Item(3) = precioRegular
                            Else
                                nuevaFilaPrecios.Item(3) = 0
                            End If
                            If Utilities.NZ(nuevaFilaPrecios.Item(2), 0) <> 0 Then
                                dtPrecios.Rows.Add(nuevaFilaPrecios)
                                nuevaFilaPrecios = Nothing
                            End If
                        End If

                        ' Premium price from column 11, stored as product 2 with the same date and
                        ' outlet as the regular row.
                        If Convert.ToString(hoja.Cells(i, 11).Value) <> "" Then
                            Dim nuevaFilaPrecios As DataRow = dtPrecios.NewRow
                            nuevaFilaPrecios.Item(0) = hoja.Cells(i, 15).Value
                            'only if precio ha date but ramdon day of 1 of the month '2015-02-xx
                            If IsDate(hoja.Cells(i, 13).Value) Then
                                nuevaFilaPrecios.Item(1) = hoja.Cells(i, 13).Value
                            Else
                            End If

                            If Convert.ToString(hoja.Cells(i, 11).Value) <> "" Then
                                nuevaFilaPrecios.Item(2) = 2
                            End If
                            If IsNumeric(hoja.Cells(i, 11).Value.ToString) Then
                                Dim precioPremiun As Integer = (hoja.Cells(i, 11).Value.ToString * 10)
                                nuevaFilaPrecios.Item(3) = precioPremiun
                            Else
                                nuevaFilaPrecios.Item(3) = 0
                                Dim data As String = (hoja.Cells(i, 11).Value.ToString)
                            End If
                            If Utilities.NZ(nuevaFilaPrecios.Item(2), 0) <> 0 Then
                                dtPrecios.Rows.Add(nuevaFilaPrecios)
                                nuevaFilaPrecios = Nothing
                            End If
                        End If

                        ' Diesel price from column 12, stored as product 3.
                        If Convert.ToString(hoja.Cells(i, 12).Value) <> "" Then
                            Dim nuevaFilaPrecios As DataRow = dtPrecios.NewRow
                            nuevaFilaPrecios.Item(0) = hoja.Cells(i, 15).Value
                            'only if precio ha date but ramdon day of 1 of the month '2015-02-xx
                            If IsDate(hoja.Cells(i, 13).Value) Then
                                nuevaFilaPrecios.Item(1) = hoja.Cells(i, 13).Value
                            Else
                            End If

                            If Convert.ToString(hoja.Cells(i, 12).Value) <> "" Then
                                nuevaFilaPrecios.Item(2) = 3
                            End If
                            If IsNumeric(hoja.Cells(i, 12).Value.ToString) Then
                                Dim precioDiesel As Integer = (hoja.Cells(i, 12).Value.ToString * 10)
                                nuevaFilaPrecios.Item(3) = precioDiesel
                            Else
                                nuevaFilaPrecios.Item(3) = 0
                            End If
                            If Utilities.NZ(nuevaFilaPrecios.Item(2), 0) <> 0 Then
                                dtPrecios.Rows.Add(nuevaFilaPrecios)
                                nuevaFilaPrecios = Nothing
                            End If
                        End If

                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                i = i + 1
            Loop
            ' The sheet was only read, so the workbook is closed without saving before the upload
            ' below.
            libro.Close(SaveChanges:=False)
            ReleaseComObject(libro)
            libro = Nothing
            app.Quit()
            ReleaseComObject(app)
            app = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
            If Not (libro Is Nothing) Then
                libro.Save()
                libro.Close(SaveChanges:=False)
                ReleaseComObject(libro)
                libro = Nothing
                app.Quit()
                ReleaseComObject(app)
                app = Nothing
            End If
        End Try

        Try


            ' Same upload as Button4_Click: REPLACE INTO with parameters bound by column name, one
            ' command per added row.
            Dim connString As String = BD.getConnecionString()

            Using conn As New MySqlConnection(connString)
                Dim insertCommand As New MySqlDataAdapter()
                conn.Open()
                insertCommand.InsertCommand = New MySqlCommand("REPLACE INTO PRICE (OUTL_ID,DATE1,PRODUCT_ID,PRICE) VALUES (@OUTL_ID,@DATE1,@PRODUCT_ID,@PRICE)", conn)
                insertCommand.InsertCommand.Parameters.Add("@DATE1", MySqlDbType.DateTime, 11, "DATE1")
                insertCommand.InsertCommand.Parameters.Add("@PRODUCT_ID", MySqlDbType.Int32, 11, "PRODUCT_ID")
                insertCommand.InsertCommand.Parameters.Add("@PRICE", MySqlDbType.Int32, 11, "PRICE")
                insertCommand.InsertCommand.Parameters.Add("@OUTL_ID", MySqlDbType.Int32, 11, "OUTL_ID")
                insertCommand.InsertCommand.UpdatedRowSource = UpdateRowSource.None
                insertCommand.UpdateBatchSize = 0
                Dim insertCount As Integer = insertCommand.Update(dtPrecios)
                conn.Close()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        MsgBox("finish")

    End Sub

    ''' <summary>
    ''' Matching pass for the layout read by Button3_Click_1, using the first worksheet. It finds
    ''' the column headed COD SPDS in row 3, then from row 4, 5 or 6 looks each code up as PRICE_ID
    ''' text and writes the first outl_id into column 25. It stops at the first empty code.
    ''' </summary>
    Private Sub Button4_Click_1(sender As Object, e As EventArgs) Handles Button4.Click
        If TextBox2.Text.Length = 0 Then
            MsgBox("Please choose the excel file first")
            Exit Sub
        ElseIf TextBox3.Text.Length = 0 Then
            MsgBox("Please choose the sheet name to work with")
            Exit Sub
        End If
        'Creamos la aplicacion Excel  
        Dim app As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.ApplicationClass()
        Dim libro As Excel.Workbook = New Excel.WorkbookClass()
        Dim hoja As Excel.Worksheet

        Try


            libro = app.Workbooks.Open(TextBox2.Text)
            Try
                hoja = libro.Worksheets.Item(1)
            Catch ex As Exception
                libro.Close(SaveChanges:=False)
                app.Quit()
                MsgBox("no existe esa hoja")
                Exit Sub
            End Try

            Dim CantidadAgregada As Integer = 2
            'Obtiene cuantas columnas agregare a la tabla
            While hoja.Cells(3, CantidadAgregada).Value.ToString <> "COD SPDS"
                CantidadAgregada = CantidadAgregada + 1
            End While

            ' PRICE_ID is compared below as quoted text, so codes must match the stored text
            ' exactly, apart from letter case.
            Dim data As DataSet = BD.QueryViewDataSet("select ID,OUTL_ID, PRICE_ID from  OUTL WHERE PRICE_ID <> ''  ")
            Dim i As Integer = 4

            If Convert.ToString(hoja.Cells(i, CantidadAgregada).Value) = "" Then
                i = 5
            End If

            If Convert.ToString(hoja.Cells(i, CantidadAgregada).Value) = "" Then
                i = 6
            End If

            While True
                Dim can As String = hoja.Cells(i, CantidadAgregada).value
                If String.IsNullOrEmpty(can) Then
                    Exit While
                End If
                Try

                    Dim r = data.Tables("NuevaTabla").Select("PRICE_ID='" & hoja.Cells(i, CantidadAgregada).value.ToString & "'")
                    If r.Length > 0 Then
                        hoja.Cells(i, 25).value = r(0).Item("outl_id")
                    End If
                Catch ex As Exception
                End Try
                i = i + 1
            End While
            If Not (libro Is Nothing) Then
                libro.Save()
                libro.Close(SaveChanges:=False)
                ReleaseComObject(libro)
                libro = Nothing
                app.Quit()
                ReleaseComObject(app)
                app = Nothing
            End If

            MsgBox("Done")
        Catch ex As Exception
            MsgBox(ex.Message)
            If Not (libro Is Nothing) Then
                libro.Save()
                libro.Close(SaveChanges:=False)
                ReleaseComObject(libro)
                libro = Nothing
                app.Quit()
                ReleaseComObject(app)
                app = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Upload pass for rows matched by Button4_Click_1, using the first worksheet. The outlet id is
    ''' in column 25 and the date in column 10 minus an offset. Six products come from fixed price
    ''' columns, and prices are multiplied by 1000.
    ''' </summary>
    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles Button3.Click
        If TextBox2.Text.Length = 0 Then
            MsgBox("Please choose the excel file first")
            Exit Sub
        ElseIf TextBox3.Text.Length = 0 Then
            MsgBox("Please choose the sheet name to work with")
            Exit Sub
        End If
        'Creamos la aplicacion Excel  
        Dim app As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.ApplicationClass()
        Dim libro As Excel.Workbook = New Excel.WorkbookClass()
        Dim hoja As Excel.Worksheet

        Dim dtPrecios As DataTable = BD.QueryView("select OUTL_ID,DATE1,PRODUCT_ID,PRICE from PRICE LIMIT 0 ")
        Try
            libro = app.Workbooks.Open(TextBox2.Text)
            hoja = libro.Worksheets.Item(1)

            ' Start row 4, 5 or 6, whichever first has column 3 filled; this probe always uses
            ' column 3, even when the offset below shifts the loop column.
            Dim i As Integer = 4


            If Convert.ToString(hoja.Cells(i, 3).Value) = "" Then
                i = 5
            End If

            If Convert.ToString(hoja.Cells(i, 3).Value) = "" Then
                i = 6
            End If

            Dim CantidadAgregada As Integer = 0

            ' Layouts whose B3 header is not COD TERPEL have every data column one place further
            ' left. With offset 1, the date moves to column 9 and the prices to columns 11, 12, 13
            ' or 14, 16, 17 and 18 or 19; column 25 is not shifted.
            If Not hoja.Cells(3, 2).Value.ToString = "COD TERPEL" Then
                CantidadAgregada = 1
            End If

            Do While Convert.ToString(hoja.Cells(i, 3 - CantidadAgregada).Value) <> ""

                Try
                    ' Column 25 holds the outl_id written by Button4_Click_1; this test against
                    ' zero gates every product of the row.
                    If Utilities.NZ(hoja.Cells(i, 25).Value, 0) <> 0 Then

                        If (Convert.ToString(hoja.Cells(i, 12 - CantidadAgregada).Value) <> "") Then
                            Dim nuevaFilaPrecios As DataRow = dtPrecios.NewRow
                            nuevaFilaPrecios.Item(0) = hoja.Cells(i, 25).Value
                            'only if precio ha date but ramdon day of 1 of the month '2015-02-xx
                            If IsDate(hoja.Cells(i, 10 - CantidadAgregada).Value) Then
                                nuevaFilaPrecios.Item(1) = hoja.Cells(i, 10 - CantidadAgregada).Value
                            End If

                            If Convert.ToString(hoja.Cells(i, 12 - CantidadAgregada).Value) <> "" Then
                                nuevaFilaPrecios.Item(2) = 1
                            End If
                            If IsNumeric(hoja.Cells(i, 12 - CantidadAgregada).Value.ToString) Then
                                ' Late binding converts the text before multiplying, so "0.95"
                                ' becomes 950.
                                Dim precioRegular As Integer = (hoja.Cells(i, 12 - CantidadAgregada).Value.ToString * 1000)
                                nuevaFilaPrecios.Item(3) = precioRegular
                            Else
                                MsgBox("Error con precio Regular en fila " & i)
                                nuevaFilaPrecios.Item(3) = 0
                            End If
                            If Utilities.NZ(nuevaFilaPrecios.Item(2), 0) <> 0 Then
                                dtPrecios.Rows.Add(nuevaFilaPrecios)
                                nuevaFilaPrecios = Nothing
                            End If
                        End If

                        ' The second price column gives product 2, with the same outlet and date
                        ' as product 1.
                        If (Convert.ToString(hoja.Cells(i, 13 - CantidadAgregada).Value) <> "") Then
                            Dim nuevaFilaPrecios As DataRow = dtPrecios.NewRow
                            nuevaFilaPrecios.Item(0) = hoja.Cells(i, 25).Value
                            'only if precio ha date but ramdon day of 1 of the month '2015-02-xx
                            If IsDate(hoja.Cells(i, 10 - CantidadAgregada).Value) Then
                                nuevaFilaPrecios.Item(1) = hoja.Cells(i, 10 - CantidadAgregada).Value
                            Else
                            End If

                            If Convert.ToString(hoja.Cells(i, 13 - CantidadAgregada).Value) <> "" Then
                                nuevaFilaPrecios.Item(2) = 2
                            End If
                            If IsNumeric(hoja.Cells(i, 13 - CantidadAgregada).Value.ToString) Then
                                Dim precioPremiun As Integer = (hoja.Cells(i, 13 - CantidadAgregada).Value.ToString * 1000)
                                nuevaFilaPrecios.Item(3) = precioPremiun
                            Else
                                MsgBox("Error con precio Regular en fila " & i)
                                nuevaFilaPrecios.Item(3) = 0
                            End If
                            If Utilities.NZ(nuevaFilaPrecios.Item(2), 0) <> 0 Then
                                dtPrecios.Rows.Add(nuevaFilaPrecios)
                                nuevaFilaPrecios = Nothing
                            End If
                        End If

                        ' Product 3 may sit in either of two adjacent columns; the row is created
                        ' if either one is filled.
                        If Convert.ToString(hoja.Cells(i, 14 - CantidadAgregada).Value) <> "" Or Convert.ToString(hoja.Cells(i, 15 - CantidadAgregada).Value) <> "" Then
                            Dim nuevaFilaPrecios As DataRow = dtPrecios.NewRow
                            nuevaFilaPrecios.Item(0) = hoja.Cells(i, 25).Value
                            'only if precio ha date but ramdon day of 1 of the month '2015-02-xx
                            If IsDate(hoja.Cells(i, 10 - CantidadAgregada).Value) Then
                                nuevaFilaPrecios.Item(1) = hoja.Cells(i, 10 - CantidadAgregada).Value
                            Else
                            End If

                            If Convert.ToString(hoja.Cells(i, 14 - CantidadAgregada).Value) <> "" Or Convert.ToString(hoja.Cells(i, 15 - CantidadAgregada).Value) <> "" Then
                                nuevaFilaPrecios.Item(2) = 3
                            End If
                            ' The first column of the pair wins when filled. For example, with
                            ' offset 0, column 14 empty and column 15 holding "1.2" selects column
                            ' 15 and stores 1200.
                            Dim columnaPrecioRegular As Integer = If(Convert.ToString(hoja.Cells(i, 14 - CantidadAgregada).Value) <> "", (14 - CantidadAgregada), (15 - CantidadAgregada))

                            If IsNumeric(hoja.Cells(i, columnaPrecioRegular).Value.ToString) Then
                                Dim precioDiesel As Integer = (hoja.Cells(i, columnaPrecioRegular).Value.ToString * 1000)
                                nuevaFilaPrecios.Item(3) = precioDiesel
                            Else
                                MsgBox("Error con precio Regular en fila " & i)
                                nuevaFilaPrecios.Item(3) = 0
                            End If

                            If Utilities.NZ(nuevaFilaPrecios.Item(2), 0) <> 0 Then
                                dtPrecios.Rows.Add(nuevaFilaPrecios)
                                nuevaFilaPrecios = Nothing
                            End If
                        End If

                        ' The next single column gives product 4.
                        If Convert.ToString(hoja.Cells(i, 17 - CantidadAgregada).Value) <> "" Then
                            Dim nuevaFilaPrecios As DataRow = dtPrecios.NewRow
                            nuevaFilaPrecios.Item(0) = hoja.Cells(i, 25).Value
                            'only if precio ha date but ramdon day of 1 of the month '2015-02-xx
                            If IsDate(hoja.Cells(i, 10 - CantidadAgregada).Value) Then
                                nuevaFilaPrecios.Item(1) = hoja.Cells(i, 10 - CantidadAgregada).Value
                            Else
                            End If

                            If Convert.ToString(hoja.Cells(i, 17 - CantidadAgregada).Value) <> "" Then
                                nuevaFilaPrecios.Item(2) = 4
                            End If
                            If IsNumeric(hoja.Cells(i, 17 - CantidadAgregada).Value.ToString) Then
                                Dim precioDiesel As Integer = (hoja.Cells(i, 17 - CantidadAgregada).Value.ToString * 1000)
                                nuevaFilaPrecios.Item(3) = precioDiesel
                            Else
                                MsgBox("Error con precio Regular en fila " & i)
                                nuevaFilaPrecios.Item(3) = 0
                            End If
                            If Utilities.NZ(nuevaFilaPrecios.Item(2), 0) <> 0 Then
                                dtPrecios.Rows.Add(nuevaFilaPrecios)
                                nuevaFilaPrecios = Nothing
                            End If
                        End If

                        ' The column after that gives product 5.
                        If Convert.ToString(hoja.Cells(i, 18 - CantidadAgregada).Value) <> "" Then
                            Dim nuevaFilaPrecios As DataRow = dtPrecios.NewRow
                            nuevaFilaPrecios.Item(0) = hoja.Cells(i, 25).Value
                            'only if precio ha date but ramdon day of 1 of the month '2015-02-xx
                            If IsDate(hoja.Cells(i, 10 - CantidadAgregada).Value) Then
                                nuevaFilaPrecios.Item(1) = hoja.Cells(i, 10 - CantidadAgregada).Value
                            Else
                            End If

                            If Convert.ToString(hoja.Cells(i, 18 - CantidadAgregada).Value) <> "" Then
                                nuevaFilaPrecios.Item(2) = 5
                            End If
                            If IsNumeric(hoja.Cells(i, 18 - CantidadAgregada).Value.ToString) Then
                                Dim precioDiesel As Integer = (hoja.Cells(i, 18 - CantidadAgregada).Value.ToString * 1000)
                                nuevaFilaPrecios.Item(3) = precioDiesel
                            Else
                                MsgBox("Error con precio Regular en fila " & i)
                                nuevaFilaPrecios.Item(3) = 0
                            End If
                            If Utilities.NZ(nuevaFilaPrecios.Item(2), 0) <> 0 Then
                                dtPrecios.Rows.Add(nuevaFilaPrecios)
                                nuevaFilaPrecios = Nothing
                            End If
                        End If

                        ' The last pair of columns gives product 6, using the same first-filled
                        ' rule as product 3.
                        If Convert.ToString(hoja.Cells(i, 19 - CantidadAgregada).Value) <> "" Or Convert.ToString(hoja.Cells(i, 20 - CantidadAgregada).Value) <> "" Then
                            Dim nuevaFilaPrecios As DataRow = dtPrecios.NewRow
                            nuevaFilaPrecios.Item(0) = hoja.Cells(i, 25).Value
                            'only if precio ha date but ramdon day of 1 of the month '2015-02-xx
                            If IsDate(hoja.Cells(i, 10 - CantidadAgregada).Value) Then
                                nuevaFilaPrecios.Item(1) = hoja.Cells(i, 10 - CantidadAgregada).Value
                            Else
                            End If

                            If Convert.ToString(hoja.Cells(i, 19 - CantidadAgregada).Value) <> "" Or Convert.ToString(hoja.Cells(i, 20 - CantidadAgregada).Value) <> "" Then
                                nuevaFilaPrecios.Item(2) = 6
                            End If
                            Dim columnaPrecioRegular As Integer = If(Convert.ToString(hoja.Cells(i, 19 - CantidadAgregada).Value) <> "", (19 - CantidadAgregada), (20 - CantidadAgregada))
                            If IsNumeric(hoja.Cells(i, columnaPrecioRegular).Value.ToString) Then
                                Dim precioDiesel As Integer = (hoja.Cells(i, columnaPrecioRegular).Value.ToString * 1000)
                                nuevaFilaPrecios.Item(3) = precioDiesel
                            Else
                                MsgBox("Error con precio Regular en fila " & i)
                                nuevaFilaPrecios.Item(3) = 0
                            End If
                            If Utilities.NZ(nuevaFilaPrecios.Item(2), 0) <> 0 Then
                                dtPrecios.Rows.Add(nuevaFilaPrecios)
                                nuevaFilaPrecios = Nothing
                            End If
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                i = i + 1
            Loop
            ' Read-only pass, so the workbook is closed without saving before the upload.
            libro.Close(SaveChanges:=False)
            ReleaseComObject(libro)
            libro = Nothing
            app.Quit()
            ReleaseComObject(app)
            app = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
            If Not (libro Is Nothing) Then
                libro.Save()
                libro.Close(SaveChanges:=False)
                ReleaseComObject(libro)
                libro = Nothing
                app.Quit()
                ReleaseComObject(app)
                app = Nothing
            End If
        End Try

        Try


            ' Same REPLACE INTO upload as the other price passes; rows collected before any read
            ' error are still sent.
            Dim connString As String = BD.getConnecionString()

            Using conn As New MySqlConnection(connString)
                Dim insertCommand As New MySqlDataAdapter()
                conn.Open()
                insertCommand.InsertCommand = New MySqlCommand("REPLACE INTO PRICE (OUTL_ID,DATE1,PRODUCT_ID,PRICE) VALUES (@OUTL_ID,@DATE1,@PRODUCT_ID,@PRICE)", conn)
                insertCommand.InsertCommand.Parameters.Add("@DATE1", MySqlDbType.DateTime, 11, "DATE1")
                insertCommand.InsertCommand.Parameters.Add("@PRODUCT_ID", MySqlDbType.Int32, 11, "PRODUCT_ID")
                insertCommand.InsertCommand.Parameters.Add("@PRICE", MySqlDbType.Int32, 11, "PRICE")
                insertCommand.InsertCommand.Parameters.Add("@OUTL_ID", MySqlDbType.Int32, 11, "OUTL_ID")
                insertCommand.InsertCommand.UpdatedRowSource = UpdateRowSource.None
                insertCommand.UpdateBatchSize = 0
                Dim insertCount As Integer = insertCommand.Update(dtPrecios)
                conn.Close()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        MsgBox("finish")
    End Sub

    ''' <summary>The Excel objects need not be COM objects (Marshal.ReleaseComObject throws for those under Mono).</summary>
    Private Shared Sub ReleaseComObject(ByVal o As Object)
        ' Every handler calls this for the workbook before quitting Excel and for the application
        ' after, so the workbook reference is dropped before the process exits.
        If Marshal.IsComObject(o) Then Marshal.ReleaseComObject(o)
    End Sub
End Class

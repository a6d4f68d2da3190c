Imports System
Imports System.Data
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports BraviVel

Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers

Partial Public Class frmTabletGAS
    Inherits System.Windows.Forms.Form

    ' Actual control 

#Region "Form Methods"

    ' Update record
    Public Function Save_Attributes_to_OUTL1(ByVal outl As Boolean, ByVal fecha As DateTime) As Boolean
        ' Builds and runs one UPDATE per tab page against OUTL when outl is True, matched on dr's
        ' ID, or against OUTL_HISTORIC when it is False, matched on ID and the Fecha text from
        ' fecha. Each control reaches the SET list through setData, which also copies the value
        ' into dr. The list is then closed with the brand and LAST_MODIFIED. The brand is
        ' uppercased, with backslashes doubled and double quotes doubled inside double quotes, so
        ' Ab"c\ is written as "AB""C\\".
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim query As String = ""
            ' Each page is a separate statement, so a form with three pages sends three UPDATEs,
            ' and each one rewrites P2_BR_NAME and LAST_MODIFIED. Pages already sent stay written
            ' if a later page fails.
            For i As Integer = 0 To TabControl1.TabPages.Count - 1
                If outl Then
                    query = "Update OUTL Set "
                Else
                    query = "Update OUTL_HISTORIC Set "
                End If

                For Each cntl In TabControl1.TabPages(i).Controls
                    If TypeName(cntl) = "GroupBox" Then
                        For Each c In cntl.Controls
                            ' A failed setData leaves through Exit Function, so the result is the
                            ' Boolean default False; setData has already shown its own message
                            ' naming the field's Tag.
                            If Not setData(query, c) Then Exit Function
                        Next
                    Else
                        If Not setData(query, cntl) Then Exit Function

                    End If
                Next
                ' Campos de control
                query &= " P2_BR_NAME=""" & UCase(cboGASBrand.Text).Replace("\", "\\").Replace("""", """""") & """ , LAST_MODIFIED=""" & AssembleDateTime(fecha) & """ "

                ' OUTL rows are found by the ID column of dr, not by OUTL_ID, so dr must already
                ' refer to the record being edited.
                If outl Then
                    query &= " Where ID=" & dr("ID")
                Else
                    ' A historic row is matched on both ID and the formatted fecha, so the caller
                    ' must pass exactly the DateTime used when that row was inserted. A different
                    ' fecha matches no row, and the UPDATE changes nothing.
                    query &= " Where ID=" & dr("ID") & " and Fecha='" & AssembleDateTime(fecha) & "'"
                End If
                BD.QueryUpdate(query)
            Next

            Me.Cursor = Cursors.Default

            Return True
        Catch ex As Exception
            ' Any exception, for example from BD.QueryUpdate or dr("ID"), is shown and turned into
            ' False, and Save_Click then shows no success message.
            MsgBox(ex.Message)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Validates the typed OUTL ID, then either creates the record (NEW_RECORD) or updates it. In
    ''' both cases it appends a snapshot to OUTL_HISTORIC when that table exists, and it ends by
    ''' refreshing the error grid. The user name is put into TXTpERSONA before any control values
    ''' are collected.
    ''' </summary>
    Private Sub Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save.Click
        TXTpERSONA.Text = ApplicationUsernAME
        Dim outlNumber As Integer
        Try
            ' CInt throws on blank or non-numeric text, so "" or "12a" shows the message and stops
            ' here.
            outlNumber = CInt(txtOUTL_ID.Text)
        Catch ex As Exception
            MsgBox("El OUTL ID debe ser un numero.")
            Return
        End Try
        If txtOUTL_ID.Text.Trim.Length = 0 Then
            MsgBox("El Numero de Tiendas no puede estar vacio")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        If NEW_RECORD Then
            ' Coordinates picked for a new record are copied into the coordinate boxes only when
            ' both are nonzero. A point with either value at 0 leaves the boxes as they are.
            If Not newLatitud = 0 And Not newLongitud = 0 Then
                LATY_NUM.Text = newLatitud
                LONX_NUM.Text = newLongitud
            End If

            ' A taken OUTL ID cancels the save before anything is inserted, and New_OUTL_ID is
            ' reset to 0.
            If BD.QueryView("select count(*) from OUTL where OUTL_ID=" & txtOUTL_ID.Text).Rows(0).Item(0) > 0 Then
                MsgBox("Esta OUTL ID ya se encuentra en uso.")
                New_OUTL_ID = 0
                Exit Sub
            End If

            ' A stub row is inserted first with ID and OUTL_ID both equal to the typed number, and
            ' the UPDATE loop below fills it; for example, 345 inserts ID 345 and OUTL_ID '345'.
            BD.QueryInsert("Insert into OUTL(ID,OUTL_ID) values(" & txtOUTL_ID.Text & ",'" & txtOUTL_ID.Text & "')")

            ' Reloading makes dr the new row: setData writes into it, the historic insert reads
            ' its ID, and Set_Error_Mesages checks it.
            dt = BD.QueryView("select * from OUTL where OUTL_ID=" & txtOUTL_ID.Text)
            dr = dt.Rows(0)
            myOutlID = dr("OUTL_ID")

            Me.Cursor = Cursors.WaitCursor

            Dim query As String = ""
            ' Unlike Save_Attributes_to_OUTL1, a failing control here does not stop the save.
            ' saved turns False, and the remaining controls and pages are still sent.
            Dim saved As Boolean = True
            Try
                For i As Integer = 0 To TabControl1.TabPages.Count - 1
                    query = "Update OUTL Set "

                    For Each cntl In TabControl1.TabPages(i).Controls
                        If TypeName(cntl) = "GroupBox" Then
                            For Each c In cntl.Controls
                                If Not setData(query, c) Then saved = False
                            Next
                        Else
                            If Not setData(query, cntl) Then saved = False
                        End If
                    Next


                    ' Strips the ", " that setData leaves after the last entry, so "Update OUTL
                    ' Set A=1, B=0, " becomes "Update OUTL Set A=1, B=0" before ", P2_BR_NAME=" is
                    ' added.
                    query = query.Substring(0, query.Length() - 2)

                    ' New records always get PMT_POST_PAY=1 and a LAST_MODIFIED taken from the
                    ' current time.
                    query &= ", P2_BR_NAME=""" & UCase(cboGASBrand.Text).Replace("\", "\\").Replace("""", """""") & """, PMT_POST_PAY=1, LAST_MODIFIED='" & AssembleDateTime(Now) & "' "

                    query &= " Where OUTL_ID=" & txtOUTL_ID.Text
                    BD.QueryUpdate(query)

                Next
            Catch ex As Exception
                MsgBox(ex.Message)
                saved = False
            End Try

            ' The new OUTL ID is recorded and NEW_RECORD is cleared even when saved is False, so a
            ' second Save goes through the update path.
            New_OUTL_ID = CInt(txtOUTL_ID.Text)

            NEW_RECORD = False
            If saved Then MsgBox("Store attributes have been saved")
        Else

            If Save_Attributes_to_OUTL1(True, Now) Then
                MsgBox("Store attributes have been saved")
            End If
        End If

        ' The historic copy is made only if SHOW TABLES finds OUTL_HISTORIC. A row with ID,
        ' OUTL_ID and the captured time is inserted first, then Save_Attributes_to_OUTL1 fills it
        ' using the same myDate, so its Fecha condition matches that row.
        If BD.QueryView("show tables like 'OUTL_HISTORIC'").Rows.Count > 0 Then
            Dim myDate As DateTime = Now
            BD.QueryInsert("Insert into OUTL_HISTORIC(ID,OUTL_ID,fecha) values(" & dr("ID") & ",'" & txtOUTL_ID.Text & "','" & AssembleDateTime(myDate) & "')")

            If Not Save_Attributes_to_OUTL1(False, myDate) Then
                MsgBox("Store historic attributes have not been saved")
            End If
        Else
            MsgBox("no existe tabla historica")
        End If
        ' The checks run on dr after the save, so the grid reflects the values setData just wrote
        ' into it.
        Set_Error_Mesages()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub OnePAGERgasLat_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If
    End Sub

    Private Sub ErrorCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ErrorCheck.Click
        Set_Error_Mesages()
    End Sub


    ''' <summary>
    ''' Runs QCONTROL.LogicChecks_Lat on dr and rebuilds the grid with Error_Index_Lat rows. Row i
    ''' shows Errorlist_Lat(i, 1) as the message and holds Errorlist_Lat(i, 2) in a hidden second
    ''' column, which the click handlers compare with control Tags. Zero errors leave an empty grid.
    ''' </summary>
    Private Sub Set_Error_Mesages()
        QCONTROL.LogicChecks_Lat(dr)
        ' Display Errors in DataGrid View
        With DataGridView1
            Dim row As DataGridViewRow
            .Columns.Clear()
            .RowCount = QCONTROL.Error_Index_Lat
            .ColumnCount = 2
            .Columns(0).Width = 450
            .Columns(1).Width = .Columns(1).MinimumWidth
            For Each row In .Rows
                row.Cells(0).Value = QCONTROL.Errorlist_Lat(row.Index, 1)
                row.Cells(1).Value = QCONTROL.Errorlist_Lat(row.Index, 2)
            Next
            .Columns(1).Visible = False
        End With

    End Sub


    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Dim NM As String = ""
        ' Only data rows of the message column act, since header clicks have RowIndex -1. A
        ' leading "#" is removed from each Tag before comparing, but a "%" is not. The search does
        ' not stop at a match, so if several controls share the name, the last one gets focus and
        ' its page is selected.
        If e.ColumnIndex = 0 AndAlso e.RowIndex > -1 Then
            For i As Integer = 0 To TabControl1.TabPages.Count - 1
                For Each cntl In TabControl1.TabPages(i).Controls
                    If TypeName(cntl) = "GroupBox" Then
                        For Each c In cntl.Controls
                            If Strings.Left(CType(c.Tag, String), 1) = "#" Then
                                NM = CStr(Strings.Right((c.Tag), Len(c.Tag) - 1)).ToString
                            Else
                                NM = CType(c.Tag, String)
                            End If
                            If NM = DataGridView1.Item(1, e.RowIndex).Value.ToString Then
                                TabControl1.SelectedIndex = i
                                c.Focus()
                            End If
                        Next
                    Else
                        If Strings.Left(CType(cntl.Tag, String), 1) = "#" Then
                            NM = CStr(Strings.Right((cntl.Tag), Len(cntl.Tag) - 1)).ToString
                        Else
                            NM = CType(cntl.Tag, String)
                        End If
                        If NM = DataGridView1.Item(1, e.RowIndex).Value.ToString Then
                            TabControl1.SelectedIndex = i
                            cntl.Focus()
                        End If
                    End If
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Performs the same search as CellContentClick, but on a double-click anywhere in the message
    ''' cell rather than only on its content.
    ''' </summary>
    Private Sub DataGridView1_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDoubleClick
        If e.ColumnIndex = 0 AndAlso e.RowIndex > -1 Then
            Dim nm As String
            For i As Integer = 0 To TabControl1.TabPages.Count - 1
                For Each cntl In TabControl1.TabPages(i).Controls
                    If TypeName(cntl) = "GroupBox" Then
                        For Each c In cntl.Controls
                            If Strings.Left(CStr(c.Tag), 1) = "#" Then
                                nm = CStr(Strings.Right((c.Tag), Len(c.Tag) - 1))
                            Else
                                nm = CStr(c.Tag)
                            End If
                            If nm = DataGridView1.Item(1, e.RowIndex).Value.ToString Then
                                TabControl1.SelectedIndex = i
                                c.Focus()
                            End If
                        Next
                    Else
                        If Strings.Left(CStr(cntl.Tag), 1) = "#" Then
                            nm = CStr(Strings.Right((cntl.Tag), Len(cntl.Tag) - 1))
                        Else
                            nm = CStr(cntl.Tag)
                        End If
                        If nm = DataGridView1.Item(1, e.RowIndex).Value.ToString Then
                            TabControl1.SelectedIndex = i
                            cntl.Focus()
                        End If
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Moves to the largest OUTL_ID below the current one, using ORDER BY OUTL_ID DESC LIMIT 1.
    ''' Pending new-record state and picked coordinates are discarded first, even when no earlier
    ''' record exists and the form stays unchanged.
    ''' </summary>
    Private Sub butDORVANEXPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDORVANEXPrevious.Click
        NEW_RECORD = False
        newLongitud = 0
        newLatitud = 0

        Dim dt1 As DataTable
        dt1 = BD.QueryView("SELECT * from OUTL Where OUTL_ID< " & myOutlID.ToString & " order by OUTL_ID desc limit 1 ;")
        If dt1.Rows.Count > 0 Then
            myOutlID = dt1.Rows(0).Item("OUTL_ID")
        Else
            Exit Sub
        End If

        Form_Header.Text = "Atributos de la Estación - " & myOutlID.ToString

        dt = dt1
        dr = dt.Rows(0)


        Fill_Form()
        Set_Error_Mesages()
        txtFindOUTL.Text = ""

    End Sub

    Private Sub butDORVANEXNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDORVANEXNext.Click
        NEW_RECORD = False
        newLongitud = 0
        newLatitud = 0

        Dim dt1 As DataTable
        dt1 = BD.QueryView("SELECT * from OUTL Where OUTL_ID> " & myOutlID.ToString & " order by OUTL_ID asc limit 1 ;")

        If dt1.Rows.Count > 0 Then
            myOutlID = dt1.Rows(0).Item("OUTL_ID")
        Else
            Exit Sub
        End If

        Form_Header.Text = "Atributos de la Estación - " & myOutlID.ToString

        dt = dt1
        dr = dt.Rows(0)

        Fill_Form()
        Set_Error_Mesages()
        txtFindOUTL.Text = ""

    End Sub


    Private Sub tsbPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPhoto.Click

    End Sub

    ''' <summary>
    ''' Centres the main map on the stored coordinates of myOutlID. The local dr hides the form's
    ''' dr, so the current record is untouched. Double.Parse uses the current culture, and a value
    ''' that fails to convert ends in the message box.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Centrarse en BCGMAP
        Dim rutap As String
        Dim dr As DataRow
        Dim dt1 As New DataTable

        rutap = "SELECT LONX_NUM, LATY_NUM from OUTL where OUTL_ID= " & myOutlID.ToString & ";"
        dt1 = BD.queryDataTable(rutap)
        If dt1.Rows.Count > 0 Then

            dr = dt1.Rows(0)
            Try
                frm_DORVANEXMain.DORVANEXMap.Position = New PointLatLng(Double.Parse(dr("LATY_NUM")), Double.Parse(dr("LONX_NUM")))
            Catch ex As Exception
                MsgBox(ex.Message)

            End Try
        End If
    End Sub


    Private Sub InfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TextBox1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtFindOUTL.MouseClick

        ' The numeric keypad opens empty. On OK its entry replaces the search text, and on cancel
        ' the text is kept.
        Dim FTec As New frmTecladoNumerico1
        FTec.txtCodigo.Text = ""
        If FTec.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFindOUTL.Text = FTec._Observaciones
        End If
        FTec.Dispose()
        txtFindOUTL.Focus()

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        NEW_RECORD = False
        newLongitud = 0
        newLatitud = 0

        Dim dt1 As DataTable
        ' Only numeric text above zero is searched, so "0", "-3" or "abc" does nothing. myOutlID
        ' takes the typed value before the lookup. On a miss the form keeps showing the previous
        ' record, but Previous and Next then move relative to the typed number.
        If IsNumeric(txtFindOUTL.Text) AndAlso CDbl(txtFindOUTL.Text) > 0 Then
            myOutlID = txtFindOUTL.Text
        Else
            Exit Sub
        End If
        dt1 = BD.QueryView("SELECT * from OUTL Where OUTL_ID= " & myOutlID.ToString & ";")
        If dt1.Rows.Count > 0 Then
            myOutlID = dt1.Rows(0).Item("OUTL_ID")
        Else
            Exit Sub
        End If

        Form_Header.Text = "Atributos de la Estación - " & myOutlID.ToString

        dt = dt1
        dr = dt.Rows(0)


        Fill_Form()
        Set_Error_Mesages()
        txtFindOUTL.Text = ""

    End Sub

    Private Sub cboCVSBrand_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboCVSBrand.MouseDoubleClick
        Dim FTec As New frmTeclado
        FTec.txtCodigo.Text = cboCVSBrand.Text
        If FTec.ShowDialog = Windows.Forms.DialogResult.OK Then
            cboCVSBrand.Text = FTec._Observaciones
        End If
        FTec.Dispose()
        cboCVSBrand.Focus()
    End Sub


#End Region


End Class

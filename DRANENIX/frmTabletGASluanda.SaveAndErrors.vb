Imports BraviVel

Partial Public Class frmTabletGASluanda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds and runs one UPDATE per tab page against OUTL (outl True) or OUTL_HISTORIC (outl
    ''' False), with each statement started fresh for its page. Returns False as soon as setData
    ''' rejects a control, or when any exception is caught and its message shown. Returns True only
    ''' after every page's statement has gone through BD.QueryUpdate.
    ''' </summary>
    Public Function Save_Attributes_to_OUTL1(ByVal outl As Boolean, ByVal fecha As Date) As Boolean
        Dim injection As String
        Try
            Me.Cursor = Cursors.WaitCursor
            injection = ""
            For it = 0 To TabControl1.TabPages.Count - 1
                If outl Then
                    injection = "Update OUTL Set "
                Else
                    injection = "Update OUTL_HISTORIC Set "
                End If
                With TabControl1.TabPages(it)
                    ' Only controls placed directly on the page, or one level inside a GroupBox,
                    ' reach setData. Controls nested deeper are not visited.
                    For Each cntl In .Controls
                        If TypeName(cntl) = "GroupBox" Then
                            For Each oControl In cntl.Controls
                                If Not setData(injection, oControl) Then Return False
                            Next
                        Else
                            If Not setData(injection, cntl) Then Return False
                        End If
                    Next
                End With
                ' Uppercases the brand, doubles backslashes, then doubles double quotes, so it
                ' fits inside the double-quoted literal. For example, ab"c\ becomes AB""C\\.
                injection = injection + " P2_BR_NAME=""" + UCase(cboGASBrand.Text).Replace("\", "\\").Replace("""", """""") + """ , LAST_MODIFIED=""" + AssembleDateTime(fecha) + """ "
                If outl Then
                    injection = injection & " Where ID=" & dr.Item("ID")
                Else
                    ' The historic row is matched on both ID and Fecha. The caller must pass the
                    ' same timestamp it used when inserting that row, or no row is updated.
                    injection = injection & " Where ID=" & dr.Item("ID") & " and Fecha='" & AssembleDateTime(fecha) & "'"
                End If

                BD.QueryUpdate(injection)
            Next
            Me.Cursor = Cursors.Default
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Validates the typed OUTL ID, then either creates a new OUTL record and fills it page by page
    ''' or updates the existing one. In both cases it then writes a timestamped snapshot to
    ''' OUTL_HISTORIC when that table exists, and refreshes the error list.
    ''' </summary>
    Private Sub Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Save.Click
        Dim ast_OUTL_ID As Integer
        Dim injection As String
        TXTpERSONA.Text = ApplicationUsernAME

        Try
            ' Any text that CInt cannot convert, an empty box included, stops the save here with a
            ' message, before the cursor changes.
            ast_OUTL_ID = CInt(txtOUTL_ID.Text)
        Catch ex As Exception
            MsgBox("El OUTL ID debe ser un numero.")
            Exit Sub
        End Try
        If txtOUTL_ID.Text.Trim.Length = 0 Then
            MsgBox("El Numero de Tiendas no puede estar vacio")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        If NEW_RECORD Then
            ' The pending coordinates are copied into the form only when both are non-zero. A
            ' point with exactly zero latitude or longitude is therefore never applied.
            If newLatitud <> 0 And newLongitud <> 0 Then
                LATY_NUM.Text = newLatitud
                LONX_NUM.Text = newLongitud
            End If
            ' A duplicate OUTL_ID aborts the save before anything is inserted and clears
            ' New_OUTL_ID.
            If BD.QueryView("select count(*) from OUTL where OUTL_ID=" + ast_OUTL_ID.ToString()).Rows(0).Item(0) > 0 Then
                MsgBox("Esta OUTL ID ya se encuentra en uso.")
                New_OUTL_ID = 0
                Exit Sub
            End If

            ' The new row gets ID equal to the entered OUTL_ID. It is then re-read so that dt, dr
            ' and myOutlID point at it for the page updates and the historic insert below.
            BD.QueryInsert("Insert into OUTL(ID,OUTL_ID) values(" + ast_OUTL_ID.ToString() + ",'" + ast_OUTL_ID.ToString() + "')")
            dt = BD.QueryView("select * from OUTL where OUTL_ID=" + ast_OUTL_ID.ToString())
            dr = dt.Rows(0)
            myOutlID = dr.Item("OUTL_ID")
            Me.Cursor = Cursors.WaitCursor

            injection = ""
            Dim saved As Boolean = True
            Try
                For it = 0 To TabControl1.TabPages.Count - 1
                    injection = "Update OUTL Set "
                    With TabControl1.TabPages(it)

                        For Each cntl In .Controls
                            If TypeName(cntl) = "GroupBox" Then
                                For Each oControl In cntl.Controls
                                    ' Unlike Save_Attributes_to_OUTL1, a rejected control does not
                                    ' stop the loop. It only marks saved False, so the remaining
                                    ' pages are still written.
                                    If Not setData(injection, oControl) Then saved = False
                                Next
                            Else
                                If Not setData(injection, cntl) Then saved = False
                            End If
                        Next
                    End With
                    ' Removes the last two characters of the accumulated page text before the
                    ' fixed brand, PMT_POST_PAY and LAST_MODIFIED assignments are appended.
                    injection = injection.Substring(0, injection.Length - 2)
                    injection = injection + ", P2_BR_NAME=""" + UCase(cboGASBrand.Text).Replace("\", "\\").Replace("""", """""") + """, PMT_POST_PAY=1, LAST_MODIFIED='" + AssembleDateTime(Now) + "' "
                    injection = injection + " Where OUTL_ID=" + ast_OUTL_ID.ToString()

                    BD.QueryUpdate(injection)
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
                saved = False
            End Try

            ' Runs whether or not every page saved, so the form leaves new-record mode even after
            ' a partial save.
            New_OUTL_ID = CInt(txtOUTL_ID.Text)
            NEW_RECORD = False
            If saved Then MsgBox("Store attributes have been saved")
        Else
            If Save_Attributes_to_OUTL1(True, Now) Then
                MsgBox("Store attributes have been saved")
            End If
        End If


        ' The historic snapshot is taken only if a table named OUTL_HISTORIC is found. Otherwise
        ' the user is told and nothing is written.
        If BD.QueryView("show tables like 'OUTL_HISTORIC'").Rows.Count > 0 Then
            Dim _fecha As Date
            ' One timestamp is captured and used for both the insert and the following update.
            ' This lets the update's Where ID and Fecha clause find the row just inserted.
            _fecha = Now
            BD.QueryInsert("Insert into OUTL_HISTORIC(ID,OUTL_ID,fecha) values(" & dr.Item("ID") & ",'" & ast_OUTL_ID.ToString() & "','" & AssembleDateTime(_fecha) & "')")
            If Save_Attributes_to_OUTL1(False, _fecha) = False Then
                MsgBox("Store historic attributes have not been saved")
            End If
        Else
            MsgBox("no existe tabla historica")
        End If


        Set_Error_Mesages()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub OnePAGERgasLat_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState <> FormWindowState.Minimized Then
        End If
    End Sub
    Private Sub ErrorCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ErrorCheck.Click
        Set_Error_Mesages()
    End Sub
    ''' <summary>
    ''' Runs LogicChecks_Lat on the current record, then rebuilds DataGridView1 with one row per
    ''' entry up to Error_Index_Lat. Column 0 shows the message from Errorlist_Lat index 1. Hidden
    ''' column 1 holds index 2, which the grid click handlers compare with control Tags.
    ''' </summary>
    Private Sub Set_Error_Mesages()
        LogicChecks_Lat(dr)
        Dim dv As DataGridView = DataGridView1
        With dv
            ' Columns are cleared first so that repeated calls do not stack extra columns onto the
            ' grid.
            .Columns.Clear()
            .RowCount = Error_Index_Lat
            .ColumnCount = 2
            .Columns(0).Width = 450
            .Columns(1).Width = .Columns(1).MinimumWidth
            Dim dgvr As DataGridViewRow
            For Each dgvr In .Rows
                dgvr.Cells(0).Value = Errorlist_Lat(dgvr.Index, 1)
                dgvr.Cells(1).Value = Errorlist_Lat(dgvr.Index, 2)
            Next
            .Columns(1).Visible = False
        End With
    End Sub
    ''' <summary>
    ''' Clicking a message in column 0 finds the control whose Tag matches the row's hidden key,
    ''' switches to its tab and focuses it. RowIndex -1, the header row, is ignored.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Dim rowID As String
        rowID = ""
        If e.ColumnIndex = 0 And e.RowIndex > -1 Then
            For i As Integer = 0 To TabControl1.TabPages.Count - 1
                For Each cntl In TabControl1.TabPages(i).Controls
                    If TypeName(cntl) = "GroupBox" Then
                        For Each oControl In cntl.Controls
                            ' A leading # is stripped before comparing. A Tag of #42 and a Tag of
                            ' 42 both match key 42, since Right takes Len minus one characters,
                            ' here 2 of 3.
                            If Strings.Left(oControl.Tag, 1) = "#" Then
                                rowID = Strings.Right(oControl.Tag, Len(oControl.Tag) - 1).ToString
                            Else
                                rowID = oControl.Tag
                            End If
                            ' The search does not stop at the first match. If several controls
                            ' carry the same key, the last one visited keeps the tab selection and
                            ' focus.
                            If rowID = DataGridView1(1, e.RowIndex).Value.ToString Then
                                TabControl1.SelectedIndex = i
                                oControl.Focus()
                            End If
                        Next
                    Else
                        If Strings.Left(cntl.Tag, 1) = "#" Then
                            rowID = Strings.Right(cntl.Tag, Len(cntl.Tag) - 1).ToString
                        Else
                            rowID = cntl.Tag
                        End If
                        If rowID = DataGridView1(1, e.RowIndex).Value.ToString Then
                            TabControl1.SelectedIndex = i
                            cntl.Focus()
                        End If
                    End If
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Does the same Tag matching as CellContentClick, so a double-click on a message also jumps to
    ''' its control.
    ''' </summary>
    Private Sub DataGridView1_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDoubleClick
        Dim rowID As String
        If e.ColumnIndex = 0 And e.RowIndex > -1 Then
            For i As Integer = 0 To TabControl1.TabPages.Count - 1
                For Each cntl In TabControl1.TabPages(i).Controls
                    If TypeName(cntl) = "GroupBox" Then
                        For Each oControl In cntl.Controls
                            If Strings.Left(oControl.Tag, 1) = "#" Then
                                rowID = Strings.Right(oControl.Tag, Len(oControl.Tag) - 1)
                            Else
                                rowID = oControl.Tag
                            End If
                            If rowID = DataGridView1(1, e.RowIndex).Value.ToString Then
                                TabControl1.SelectedIndex = i
                                oControl.Focus()
                            End If
                        Next
                    Else
                        If Strings.Left(cntl.Tag, 1) = "#" Then
                            rowID = Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)
                        Else
                            rowID = cntl.Tag
                        End If
                        If rowID = DataGridView1(1, e.RowIndex).Value.ToString Then
                            TabControl1.SelectedIndex = i
                            cntl.Focus()
                        End If
                    End If
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Moves to the nearest lower OUTL_ID by sorting descending and taking one row. For example,
    ''' from 105 with IDs 100 and 104 present, it loads 104. When nothing is lower, it exits and
    ''' leaves the form showing the current record.
    ''' </summary>
    Private Sub butDORVANEXPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDORVANEXPrevious.Click
        Dim dt1 As DataTable
        NEW_RECORD = False
        newLongitud = 0
        newLatitud = 0
        dt1 = BD.QueryView("SELECT * from OUTL Where OUTL_ID< " + myOutlID.ToString + " order by OUTL_ID desc limit 1 ;")
        If dt1.Rows.Count > 0 Then
            myOutlID = dt1.Rows(0).Item("OUTL_ID")
        Else
            Exit Sub
        End If
        Form_Header.Text = "Atributos de la Estación - " + myOutlID.ToString
        dt = dt1
        dr = dt.Rows(0)
        Fill_Form()
        Set_Error_Mesages()
        txtFindOUTL.Text = ""
    End Sub
    ''' <summary>
    ''' Mirrors the previous-record handler, taking the smallest OUTL_ID above the current one. Any
    ''' pending coordinates and new-record state are cleared first.
    ''' </summary>
    Private Sub butDORVANEXNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDORVANEXNext.Click
        Dim dt1 As DataTable
        NEW_RECORD = False
        newLongitud = 0
        newLatitud = 0
        dt1 = BD.QueryView("SELECT * from OUTL Where OUTL_ID> " + myOutlID.ToString + " order by OUTL_ID asc limit 1 ;")
        If dt1.Rows.Count > 0 Then
            myOutlID = dt1.Rows(0).Item("OUTL_ID")
        Else
            Exit Sub
        End If
        Form_Header.Text = "Atributos de la Estación - " + myOutlID.ToString
        dt = dt1
        dr = dt.Rows(0)
        Fill_Form()
        Set_Error_Mesages()
        txtFindOUTL.Text = ""
    End Sub
    Private Sub tsbPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Reads the stored coordinates of the current OUTL_ID and centres DORVANEXMap on them,
    ''' latitude first. The local dr declared here hides the form-level one. Parse failures are
    ''' shown in a message box.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dr As DataRow
        Dim Query As String
        Dim dtPosition As New DataTable
        Query = "SELECT LONX_NUM, LATY_NUM from OUTL where OUTL_ID= " + myOutlID.ToString + ";"
        dtPosition = BD.queryDataTable(Query)
        If dtPosition.Rows.Count > 0 Then
            dr = dtPosition.Rows(0)
            Try
                frm_DORVANEXMain.DORVANEXMap.Position = New GMap.NET.PointLatLng(Double.Parse(dr.Item("LATY_NUM")), Double.Parse(dr.Item("LONX_NUM")))
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
    Private Sub InfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Opens the numeric keypad dialog with an empty code. Only an OK result copies the dialog's
    ''' _Observaciones into the search box, and the dialog is disposed either way.
    ''' </summary>
    Private Sub TextBox1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtFindOUTL.MouseClick
        Dim objforma As New frmTecladoNumerico1
        objforma.txtCodigo.Text = ""
        If objforma.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFindOUTL.Text = objforma._Observaciones
        End If
        objforma.Dispose()
        txtFindOUTL.Focus()
    End Sub
    ''' <summary>
    ''' Loads the record whose OUTL_ID equals the number in the search box. AndAlso keeps CDbl from
    ''' running on non-numeric text, and zero or negative values exit without a query.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dt1 As DataTable
        NEW_RECORD = False
        newLongitud = 0
        newLatitud = 0
        If IsNumeric(txtFindOUTL.Text) AndAlso CDbl(txtFindOUTL.Text) > 0 Then
            myOutlID = txtFindOUTL.Text
        Else
            Exit Sub
        End If
        dt1 = BD.QueryView("SELECT * from OUTL Where OUTL_ID= " + myOutlID.ToString + ";")
        If dt1.Rows.Count > 0 Then
            ' The ID is taken back from the returned row, so myOutlID holds the stored value
            ' rather than the typed text.
            myOutlID = dt1.Rows(0).Item("OUTL_ID")
        Else
            Exit Sub
        End If
        Form_Header.Text = "Atributos de la Estación - " + myOutlID.ToString
        dt = dt1
        dr = dt.Rows(0)
        Fill_Form()
        Set_Error_Mesages()
        txtFindOUTL.Text = ""
    End Sub
    ''' <summary>
    ''' Opens the text keyboard prefilled with the current brand. The combo box text is replaced
    ''' only when the dialog returns OK.
    ''' </summary>
    Private Sub cboCVSBrand_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboCVSBrand.MouseDoubleClick
        Dim objforma1 As New frmTeclado
        objforma1.txtCodigo.Text = cboCVSBrand.Text
        If objforma1.ShowDialog = Windows.Forms.DialogResult.OK Then
            cboCVSBrand.Text = objforma1._Observaciones
        End If
        objforma1.Dispose()
        cboCVSBrand.Focus()
    End Sub

End Class

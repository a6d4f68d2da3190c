Imports BraviVel

Partial Public Class frmTabletJP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the form's controls back to one stored row, sending one UPDATE per tab page. With
    ''' outl True it targets the OUTL row matching dr's ID; otherwise it targets the OUTL_HISTORIC
    ''' row matching dr's ID and fecha. It returns True once every page has been sent, and False
    ''' when setData rejects a control or any step throws; pages already sent stay written.
    ''' </summary>
    Public Function Save_Attributes_to_OUTL1(ByVal outl As Boolean, ByVal fecha As DateTime) As Boolean


        Try

            ' Save_Click sets the default cursor again after this returns.
            Me.Cursor = Cursors.WaitCursor

            Dim qry As String = ""

            ' The statement is rebuilt from its start for each page, so every page produces its
            ' own UPDATE. Each of them sets P2_BR_NAME and LAST_MODIFIED even when the page adds
            ' no other column.
            For x As Integer = 0 To TabControl1.TabPages.Count - 1
                If outl = True Then
                    qry = "Update OUTL Set "
                Else
                    qry = "Update OUTL_HISTORIC Set "
                End If

                For Each cntl In TabControl1.TabPages.Item(x).Controls
                    ' Only one GroupBox level is opened here, so a GroupBox inside a GroupBox goes
                    ' to setData as a single control. The new-record path in Save_Click opens a
                    ' second level.
                    If TypeName(cntl) = "GroupBox" Then
                        For Each MyControl In cntl.Controls
                            ' A False from setData leaves the function with the Boolean default,
                            ' False, skipping the rest of this page and all later pages.
                            If setData(qry, MyControl) = False Then Exit Function
                        Next MyControl
                    Else
                        If setData(qry, cntl) = False Then Exit Function
                    End If
                Next cntl

                ' The brand is upper-cased, each backslash and double quote is doubled, and the
                ' result is wrapped in double quotes; for example ab"c becomes "AB""C".
                qry = qry + " P2_BR_NAME=" & """" & UCase(Me.cboGASBrand.Text).Replace("\", "\\").Replace("""", """""") & """" _
                       + " , LAST_MODIFIED=" & """" & _
                        Utilities.AssembleDateTime(fecha) & """" & " "

                If outl = True Then
                    ' dr must already hold the current OUTL row, as set by Save_Click for a new
                    ' record or by the Previous, Next and search handlers.
                    qry = qry + " Where ID=" & dr.Item("ID")
                Else
                    ' Historic rows are told apart by Fecha as well as ID, and the same
                    ' AssembleDateTime(fecha) text that is written to LAST_MODIFIED is used for
                    ' the match.
                    qry = qry + " Where ID=" & dr.Item("ID") & " and Fecha=" & "'" & _
                                 Utilities.AssembleDateTime(fecha) & "'"
                End If
                ' Each page is executed as soon as it is built, so an exception on a later page
                ' jumps to the Catch with earlier pages already updated.
                BD.QueryUpdate(qry)
            Next 'next TabPage

            Me.Cursor = Cursors.Default

            Return True
        Catch ex As Exception
            ' The exception text is the only report, since the caller shows its success message
            ' only when True comes back.
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Saves the store attributes. A new record is first inserted with ID and OUTL_ID both equal to
    ''' the typed number, reloaded into dt and dr, then filled from the tab controls page by page.
    ''' An existing record goes through Save_Attributes_to_OUTL1 against OUTL. Either way the error
    ''' grid is rebuilt afterwards.
    ''' </summary>
    Private Sub Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save.Click

        ' Filled before any of the save loops walk the tab controls.
        TXTpERSONA.Text = Utilities.ApplicationUsernAME

        Dim idx As Integer
        Try
            ' CInt rounds fractional text, so "12.7" becomes 13, and it throws on empty or
            ' non-numeric text; empty text therefore gets this message rather than the one below.
            idx = CInt(txtOUTL_ID.Text)
        Catch ex As Exception
            MsgBox("THE ID MUST BE A NUMBER")
            Exit Sub
        End Try

        If txtOUTL_ID.Text.Trim.Length = 0 Then
            MsgBox("THE DORVANEX ID CANNOT BE NULL")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        If NEW_RECORD = True Then
            'test for new coordinates for a new gas station 
            If newLatitud <> 0 And newLongitud <> 0 Then
                Me.LATY_NUM.Text = newLatitud
                Me.LONX_NUM.Text = newLongitud
            End If

            ' A taken OUTL_ID stops the save before anything is written and resets
            ' Utilities.New_OUTL_ID to 0.
            If BD.QueryView("select count(*) from OUTL where OUTL_ID=" & idx.ToString).Rows(0).Item(0) > 0 Then
                MsgBox("THIS ID IS ALREADY IN USE.")
                Utilities.New_OUTL_ID = 0
                Me.Cursor = Cursors.Default
                Return
            End If

            ' The new row gets the same number as ID and as OUTL_ID, so the UPDATE by OUTL_ID
            ' below and Save_Attributes_to_OUTL1's UPDATE by ID reach the same row.
            BD.QueryInsert("Insert into OUTL(ID,OUTL_ID) values(" & _
                           idx.ToString & ",'" & idx.ToString & _
                           "')")
            ' Reloading the inserted row points dt and dr at it, and Set_Error_Mesages reads dr at
            ' the end of this method.
            dt = BD.QueryView("select * from OUTL where OUTL_ID=" & idx.ToString)
            dr = dt.Rows(0)
            ' myOutlID is the position the Previous and Next buttons step from.
            myOutlID = dr.Item("OUTL_ID")

            Me.Cursor = Cursors.WaitCursor

            Dim qry As String = ""
            ' Unlike in Save_Attributes_to_OUTL1, a False from setData only clears this flag, and
            ' the remaining controls and pages are still processed.
            Dim saved As Boolean = True

            Try
                For x As Integer = 0 To TabControl1.TabPages.Count - 1
                    qry = "Update OUTL Set "

                    For Each cntl In TabControl1.TabPages.Item(x).Controls
                        If TypeName(cntl) = "GroupBox" Then
                            For Each MyControl In cntl.Controls
                                If Not setData(qry, MyControl) Then saved = False

                                ' A GroupBox nested in a GroupBox is opened one level further
                                ' here, after the nested box itself was already passed to setData
                                ' just above.
                                If TypeName(MyControl) = "GroupBox" Then
                                    For Each miControl2 In MyControl.Controls
                                        If Not setData(qry, miControl2) Then saved = False
                                    Next

                                End If
                            Next
                        Else
                            If Not setData(qry, cntl) Then saved = False
                        End If
                    Next cntl

                    ' A page whose controls added nothing to the statement is skipped, so no
                    ' UPDATE is sent for it.
                    If qry <> "Update OUTL Set " Then
                        ' The final two characters of the built SET list are removed before
                        ' LAST_MODIFIED is appended with its own leading comma.
                        qry = qry.Substring(0, qry.Length - 2)
                        qry = qry + ", LAST_MODIFIED='" + _
                            Utilities.AssembleDateTime(Now) + "' "
                        ' This path matches on OUTL_ID, while the update path matches on ID, which
                        ' was inserted with the same value.
                        qry = qry + " Where OUTL_ID=" & idx.ToString
                        BD.QueryUpdate(qry)
                    End If
                Next 'next TabPage

            Catch ex As Exception
                MsgBox(ex.Message)
                ' An exception stops the remaining pages. The inserted row stays in OUTL, and the
                ' success message is not shown.
                saved = False
            End Try

            ' Set from the text box even when saved is False, since the row was already inserted.
            Utilities.New_OUTL_ID = CInt(txtOUTL_ID.Text)

            ' Clearing the flag sends the next Save through the update path, now that the row
            ' exists.
            NEW_RECORD = False

            If saved Then MsgBox("Store attributes have been saved")
        Else

            ' Existing records are matched in OUTL by dr's ID and stamped with the current time as
            ' LAST_MODIFIED.
            If Save_Attributes_to_OUTL1(True, Now) = True Then
                MsgBox("Store attributes have been saved")
            End If

        End If

        ' The grid is rebuilt on both paths, including after a failed save, from the row dr points
        ' at.
        Call Set_Error_Mesages()


        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ErrorCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ErrorCheck.Click
        Call Set_Error_Mesages()
    End Sub

    ''' <summary>
    ''' Runs QCONTROL_JP.LogicChecks_Japan for the current store and lists its results. The rules
    ''' are the LOGIC_ERROR rows for product 0 or for a product with Modeled=1 in PRODS, and the
    ''' data is that store's OUTL row. The grid gets Error_Index_JP rows copied from Errorlist_JP.
    ''' </summary>
    Private Sub Set_Error_Mesages()

        Dim dterror As DataTable = BD.queryDataTable("select * from LOGIC_ERROR where(producto = 0) or Producto in (select REF_PROD from PRODS where Modeled=1)")
        ' Keyed by dr's outl_ID, so dr must hold the current store before this runs.
        Dim dtOUTL As DataTable = BD.queryDataTable("select * from OUTL WHERE OUTL_ID=" & dr.Item("outl_ID"))


        QCONTROL_JP.LogicChecks_Japan(dr.Item("outl_ID"), dterror, dtOUTL)


        With Me.DataGridView1

            ' Starting from no columns rebuilds the list from scratch for each store.
            .Columns.Clear()
            ' An Error_Index_JP of 0 leaves the grid with no rows.
            .RowCount = QCONTROL_JP.Error_Index_JP
            .ColumnCount = 2

            .Columns(0).Width = 450
            .Columns(1).Width = .Columns(1).MinimumWidth


            For Each row As DataGridViewRow In .Rows
                ' Errorlist_JP's rows start at 0 and its columns at 1. Column 1 is the message
                ' shown, and column 2 is the key the click handlers look up.
                row.Cells(0).Value = QCONTROL_JP.Errorlist_JP(row.Index, 1)
                row.Cells(1).Value = QCONTROL_JP.Errorlist_JP(row.Index, 2)
            Next

            ' The key column is hidden, but its cells keep their values, which both click handlers
            ' read.
            .Columns(1).Visible = False

        End With

    End Sub


    ''' <summary>
    ''' A click on a message finds each control whose Tag, with one leading "#" removed, equals the
    ''' row's hidden key, switches to its tab and focuses it; for example Tag "#P1_VOL" matches key
    ''' "P1_VOL". Controls are searched at the top of each page and one GroupBox level down. Every
    ''' match is acted on, so the last match decides the tab.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Dim temp As String = ""

        If e.ColumnIndex = 0 AndAlso e.RowIndex > -1 Then
            For i As Integer = 0 To Me.TabControl1.TabPages.Count - 1
                With Me.TabControl1
                    For Each cntl In .TabPages.Item(i).Controls
                        If TypeName(cntl) = "GroupBox" Then
                            For Each childControl In cntl.Controls
                                If Strings.Left(childControl.Tag, 1) = "#" Then
                                    temp = Strings.Right(childControl.Tag, Len(childControl.Tag) - 1).ToString
                                Else
                                    temp = childControl.Tag
                                End If
                                If temp = Me.DataGridView1.Item(1, e.RowIndex).Value.ToString Then
                                    .SelectedIndex = i
                                    childControl.Focus()
                                End If
                            Next
                        Else
                            If Strings.Left(cntl.Tag, 1) = "#" Then
                                temp = Strings.Right(cntl.Tag, Len(cntl.Tag) - 1).ToString
                            Else
                                temp = cntl.Tag
                            End If
                            If temp = Me.DataGridView1.Item(1, e.RowIndex).Value.ToString Then
                                .SelectedIndex = i
                                cntl.Focus()
                            End If
                        End If
                    Next
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same search as a single click, with two differences: GroupBoxes are searched two levels
    ''' deep, and a RadioButtonDORVANEX is matched on its BCGfield instead of its Tag. A matching
    ''' radio button only switches the tab, while any other matching control is also focused.
    ''' </summary>
    Private Sub DataGridView1_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDoubleClick
        If (e.RowIndex > -1) AndAlso (e.ColumnIndex = 0) Then

            For i As Integer = 0 To Me.TabControl1.TabPages.Count - 1
                With Me.TabControl1
                    For Each cntl In .TabPages.Item(i).Controls

                        Dim temp As String
                        If TypeName(cntl) = "GroupBox" Then
                            For Each childControl In cntl.Controls

                                If Strings.Left(childControl.Tag, 1) = "#" Then
                                    temp = Strings.Right(childControl.Tag, Len(childControl.Tag) - 1)
                                Else
                                    temp = childControl.Tag
                                End If

                                If TypeName(childControl) = "RadioButtonDORVANEX" Then

                                    myRadioButtonbcg = CType(childControl, RadioButtonDORVANEX)
                                    ' BCGfield replaces the Tag-based key for this control type.
                                    ' myRadioButtonbcg is a form field, so it keeps the last radio
                                    ' button seen.
                                    temp = myRadioButtonbcg.BCGfield
                                End If

                                If temp = Me.DataGridView1.Item(1, e.RowIndex).Value.ToString Then
                                    .SelectedIndex = i
                                    If TypeName(childControl) <> "RadioButtonDORVANEX" Then
                                        childControl.Focus()
                                    End If
                                End If

                                ' The GroupBox itself was already compared by its Tag above,
                                ' before its children are searched.
                                If TypeName(childControl) = "GroupBox" Then
                                    For Each innerControl In childControl.Controls
                                        If Strings.Left(innerControl.Tag, 1) = "#" Then
                                            temp = Strings.Right(innerControl.Tag, Len(innerControl.Tag) - 1)
                                        Else
                                            temp = innerControl.Tag
                                        End If

                                        If TypeName(innerControl) = "RadioButtonDORVANEX" Then

                                            myRadioButtonbcg = CType(innerControl, RadioButtonDORVANEX)
                                            temp = myRadioButtonbcg.BCGfield
                                        End If

                                        If temp = Me.DataGridView1.Item(1, e.RowIndex).Value.ToString Then
                                            .SelectedIndex = i
                                            If TypeName(innerControl) <> "RadioButtonDORVANEX" Then
                                                innerControl.Focus()
                                            End If
                                        End If
                                    Next
                                End If

                            Next

                        Else
                            If Strings.Left(cntl.Tag, 1) = "#" Then
                                temp = Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)
                            Else
                                temp = cntl.Tag
                            End If

                            If TypeName(cntl) = "RadioButtonDORVANEX" Then

                                myRadioButtonbcg = CType(cntl, RadioButtonDORVANEX)
                                temp = myRadioButtonbcg.BCGfield
                            End If

                            If temp = Me.DataGridView1.Item(1, e.RowIndex).Value.ToString Then
                                .SelectedIndex = i
                                If TypeName(cntl) <> "RadioButtonDORVANEX" Then
                                    cntl.Focus()
                                End If
                            End If

                        End If
                    Next
                End With

            Next

        End If
    End Sub

    ''' <summary>
    ''' Loads the store with the next lower OUTL_ID, dropping any pending new record and its
    ''' coordinates first. At the lowest ID the query returns nothing and the form stays as it was.
    ''' </summary>
    Private Sub butDORVANEXPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDORVANEXPrevious.Click
        NEW_RECORD = False
        newLongitud = 0
        newLatitud = 0
        Dim result As DataTable


        ' The descending sort with limit 1 picks the nearest lower ID; with current ID 130 and
        ' stored IDs 98, 120 and 130, the row for 120 is loaded.
        result = BD.QueryView("SELECT * from OUTL Where OUTL_ID< " & myOutlID.ToString & " order by OUTL_ID desc limit 1 ;")

        If result.Rows.Count > 0 Then
            myOutlID = CInt(result.Rows(0)("OUTL_ID"))

        Else
            Exit Sub
        End If

        Me.Form_Header.Text = "Atributos de la Estación - " & myOutlID.ToString
        ' dt and dr become the one loaded row, which Fill_Form and then Set_Error_Mesages read.
        dt = result

        dr = dt.Rows(0)
        Call Fill_Form()

        Call Set_Error_Mesages()
        Me.txtFindOUTL.Text = ""
    End Sub

    ''' <summary>
    ''' Mirror of the Previous handler: it loads the nearest higher OUTL_ID, and nothing changes at
    ''' the highest.
    ''' </summary>
    Private Sub butDORVANEXNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDORVANEXNext.Click
        NEW_RECORD = False
        newLongitud = 0
        newLatitud = 0

        Dim result As DataTable
        result = BD.QueryView("SELECT * from OUTL Where OUTL_ID> " & myOutlID.ToString & " order by OUTL_ID asc limit 1 ;")

        If result.Rows.Count > 0 Then
            myOutlID = CInt(result.Rows(0)("OUTL_ID"))

        Else
            Exit Sub
        End If


        Me.Form_Header.Text = "Atributos de la Estación - " & myOutlID.ToString
        dt = result

        dr = dt.Rows(0)

        Call Fill_Form()

        Call Set_Error_Mesages()
        Me.txtFindOUTL.Text = ""
    End Sub


    Private Sub tsbPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPhoto.Click

    End Sub

    ''' <summary>
    ''' Centres the main window's map on this store's stored coordinates. The local dr hides the
    ''' form's dr inside this method. Double.Parse uses the current culture, and any exception is
    ''' shown as a message.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim result As New DataTable
        Dim selectQuery As String = "SELECT LONX_NUM, LATY_NUM from OUTL where OUTL_ID= " & myOutlID.ToString & ";"

        result = BD.queryDataTable(selectQuery)

        Dim dr As DataRow

        If result.Rows.Count > 0 Then
            dr = result.Rows(0)
            'find outl 
            Try
                frm_DORVANEXMain.DORVANEXMap.Position = New GMap.NET.PointLatLng(Double.Parse(dr("LATY_NUM")), Double.Parse(dr("LONX_NUM")))
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub InfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' Opens the numeric keypad with an empty entry, and only an OK result replaces the search
    ''' text. The dialog is disposed explicitly, since a form shown with ShowDialog is not disposed
    ''' when it closes.
    ''' </summary>
    Private Sub TextBox1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtFindOUTL.MouseClick
        Dim frmx As New frmTecladoNumerico1
        frmx.txtCodigo.Text = ""
        If frmx.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFindOUTL.Text = frmx._Observaciones
        End If
        frmx.Dispose()

        txtFindOUTL.Focus()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        NEW_RECORD = False
        newLongitud = 0
        newLatitud = 0


        ' IsNumeric runs first, and AndAlso stops non-numeric text from reaching the numeric
        ' comparison, so "0" and negatives are refused.
        If IsNumeric(txtFindOUTL.Text) AndAlso txtFindOUTL.Text > 0 Then
            ' myOutlID takes the typed value before the lookup. If no store has that ID, it keeps
            ' that value, and Previous and Next then step from it.
            myOutlID = txtFindOUTL.Text
        Else
            Exit Sub
        End If

        Dim result As DataTable


        result = BD.QueryView("SELECT * from OUTL Where OUTL_ID= " & myOutlID.ToString & ";")

        If result.Rows.Count > 0 Then
            myOutlID = CInt(result.Rows(0)("OUTL_ID"))

        Else
            Exit Sub
        End If


        Me.Form_Header.Text = "Atributos de la Estación - " & myOutlID.ToString
        dt = result

        dr = dt.Rows(0)
        Call Fill_Form()

        Call Set_Error_Mesages()
        Me.txtFindOUTL.Text = ""
    End Sub

    Private Sub RadioButtonDORVANEX60_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonDORVANEX60.CheckedChanged

    End Sub

    Private Sub RadioButtonDORVANEX59_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonDORVANEX59.CheckedChanged

    End Sub

    Private Sub RadioButtonDORVANEX58_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonDORVANEX58.CheckedChanged

    End Sub

End Class

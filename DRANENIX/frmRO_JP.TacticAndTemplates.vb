' Builds MySQL statements from the tagged controls on every tab page of TabControl1, where each
' control's Tag names a column and a leading "#" marks a numeric field ("%" is also stripped when
' loading). Create_Alter_EDS walks each page and one level of group boxes to build a single insert
' into OUTL_TAC, then adds Tac_Type and TACTIC_ID from form state. The template button saves the
' current values as a named OUTL_TEMPLATE row: it inserts the name first, then sends one update
' per page built by setData. Choosing a template in cbo_Templates reads that row back and passes
' each matching column to getDataTemplate.
Imports QuabeRo.Funciones
Imports BraviVel
Imports BraviVel.bd
Imports BraviVel.dbgen
Imports MySql.Data.MySqlClient

Partial Public Class frmRO_JP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the column list and the value list as two parallel strings, and every handled control
    ''' appends to both, so a column and its value keep the same position. Any exception, including
    ''' a failed parse, is shown in a message box and no insert is sent.
    ''' </summary>
    Private Sub Create_Alter_EDS()
        ' Each appended field ends in a comma; the two fixed fields added after the loops close
        ' both lists, so no trailing comma is left.
        Dim sqlInsert As String = "insert into OUTL_TAC ("
        Dim sqlValues As String = " values ("
        Dim cboActivo As ComboDORVANEX
        Dim cboActivo_s As ComboBox

        Try
            For tab_index As Integer = 0 To TabControl1.TabPages.Count - 1
                For Each cntl In TabControl1.TabPages(tab_index).Controls
                    ' The match is on the exact type name, so only a plain GroupBox is descended
                    ' into, and only one level deep.
                    If TypeName(cntl) = "GroupBox" Then
                        For Each ctrls As Windows.Forms.Control In cntl.Controls
                            ' ComboDORVANEX is tested before the general ComboBox branch, so a
                            ' control that matches both stores its SelectedValue rather than its
                            ' text.
                            If TypeOf ctrls Is ComboDORVANEX Then
                                cboActivo = ctrls
                                sqlInsert += cboActivo.Tag & ","
                                ' Inside a group box the selected value is written unquoted, while
                                ' a combo placed directly on the page gets single quotes around
                                ' it.
                                sqlValues += Isnothing(cboActivo.SelectedValue, 0) & ","
                            ElseIf TypeOf ctrls Is ComboBox Then
                                cboActivo_s = ctrls
                                sqlInsert += cboActivo_s.Tag & ","
                                ' Free text is escaped and wrapped in double quotes, which MySQL
                                ' reads as a string literal under its default SQL mode.
                                sqlValues += """" & MySqlHelper.EscapeString(cboActivo_s.Text) & ""","
                            ElseIf TypeOf ctrls Is TextBox Then
                                ' Example: Tag "#LATY_NUM" with an empty box becomes column
                                ' LATY_NUM with value 0.
                                If Strings.Left(CStr(ctrls.Tag), 1) = "#" Then 'must be a number
                                    ' An empty numeric box is set to "0" on screen as well. Text
                                    ' that is not a number makes Double.Parse throw, and the
                                    ' handler below catches it.
                                    If ctrls.Text.Length = 0 Then ctrls.Text = 0
                                    sqlInsert += Strings.Right(CStr(ctrls.Tag), Len(ctrls.Tag) - 1) & ","
                                    sqlValues = sqlValues & "" & Double.Parse(ctrls.Text) & ","
                                Else
                                    sqlInsert += ctrls.Tag & ","
                                    sqlValues += """" & MySqlHelper.EscapeString(ctrls.Text) & ""","
                                End If
                            ElseIf TypeOf ctrls Is CheckBox Then
                                myCheckbox = ctrls
                                sqlInsert += myCheckbox.Tag & ","
                                ' Only Checked maps to 1; Unchecked and Indeterminate both map to
                                ' 0.
                                If myCheckbox.CheckState = CheckState.Checked Then
                                    sqlValues += 1 & ","
                                Else
                                    sqlValues += 0 & ","
                                End If
                            ElseIf TypeOf ctrls Is RadioButton Then
                                myRadioButton = ctrls
                                ' An untagged radio button adds neither a column nor a value. Each
                                ' tagged radio button gets its own 0/1 column.
                                If myRadioButton.Tag <> "" Then
                                    sqlInsert += myRadioButton.Tag & ","
                                    If myRadioButton.Checked = True Then
                                        sqlValues += 1 & ","
                                    Else
                                        sqlValues += 0 & ","
                                    End If
                                End If
                            End If
                        Next
                    ElseIf TypeOf cntl Is ComboDORVANEX Then
                        ' Controls placed directly on a tab page follow the same rules as those
                        ' inside group boxes.
                        cboActivo = cntl
                        sqlInsert += cboActivo.Tag & ","
                        sqlValues += "'" & Isnothing(cboActivo.SelectedValue, 0) & "',"
                    ElseIf TypeOf cntl Is ComboBox Then
                        cboActivo_s = cntl
                        sqlInsert += cboActivo_s.Tag & ","
                        sqlValues += """" & MySqlHelper.EscapeString(cboActivo_s.Text) & ""","
                    ElseIf TypeOf cntl Is TextBox Then
                        If Strings.Left(CStr(cntl.Tag), 1) = "#" Then 'must be a number
                            If cntl.Text.Length = 0 Then cntl.Text = 0
                            sqlInsert += Strings.Right(CStr(cntl.Tag), Len(cntl.Tag) - 1) & ","
                            sqlValues = sqlValues & "" & Double.Parse(cntl.Text) & ","
                        Else
                            sqlInsert += cntl.Tag & ","
                            sqlValues += """" & MySqlHelper.EscapeString(cntl.Text) & ""","
                        End If
                    ElseIf TypeOf cntl Is CheckBox Then
                        myCheckbox = cntl
                        sqlInsert += myCheckbox.Tag & ","
                        If myCheckbox.CheckState = CheckState.Checked Then
                            sqlValues += 1 & ","
                        Else
                            sqlValues += 0 & ","
                        End If
                    ElseIf TypeOf cntl Is RadioButton Then
                        myRadioButton = cntl
                        If myRadioButton.Tag <> "" Then
                            sqlInsert += myRadioButton.Tag & ","
                            If myRadioButton.Checked = True Then
                                sqlValues += 1 & ","
                            Else
                                sqlValues += 0 & ","
                            End If
                        End If
                    End If
                Next
            Next
            ' Tipo_de_Tactica and New_Tactic_id must already be set on the form before this runs,
            ' because they supply the last two values.
            sqlInsert += "Tac_Type,"
            sqlValues += Tipo_de_Tactica & ","
            sqlInsert += "TACTIC_ID)"
            sqlValues += New_Tactic_id & ")"


            Dim sql As String = sqlInsert & sqlValues
            BD.QueryInsert(sql)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Entor_Gen.Show()
    End Sub

    ''' <summary>
    ''' Asks for a template name and clears any existing row with that name after confirmation. It
    ''' then creates the row and fills it with one update per tab page, built from the page's
    ''' controls by setData.
    ''' </summary>
    Private Sub TSB_TEMPLATE_Click(sender As Object, e As EventArgs) Handles TSB_TEMPLATE.Click

        Dim msg, banner, def_name As String, res As Object

        If MessageBox.Show(Me, "Are you sure you want create a new Template?  ", "Creating...", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            msg = "Enter template Name"
            banner = "Create a New Template"
            def_name = "NewName"
            res = InputBox(msg, banner, def_name)
            ' If the user cancels the InputBox, an empty string comes back, so cancelling and
            ' entering an empty name both stop here.
            If CStr(res) = "" Then Exit Sub
            ' The escaped name is reused in the lookup, delete, insert and every update below.
            Dim safeName As String = MySqlHelper.EscapeString(CStr(res))


            'Check if tEmplate already exist!
            If BD.QueryView("Select * from OUTL_TEMPLATE Where Plantilla_NAME='" & safeName & "'").Rows.Count > 0 Then
                If MessageBox.Show(Me, "Template Exist.  Do you want to replace it?  ", "Creating...", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ' Deleting first means the following insert starts a fresh row, so no values
                    ' are left over from the old template.
                    BD.QueryDelete("Delete from OUTL_TEMPLATE Where Plantilla_NAME='" & safeName & "'")
                Else
                    MsgBox("Template creation was not completed.")
                    Exit Sub
                End If
            End If
            Me.Cursor = Cursors.WaitCursor
            ' Only the name is inserted here. The other columns hold their defaults until the
            ' per-page updates fill them.
            msg = "replace into OUTL_TEMPLATE (Plantilla_NAME) Values ('" & safeName & "');"
            BD.QueryInsert(msg)

            Dim sqlUpdate As String = ""
            For tab_index As Integer = 0 To TabControl1.TabPages.Count - 1
                ' Reset for each tab page, so each page sends its own statement against the same
                ' named row.
                sqlUpdate = "Update OUTL_TEMPLATE Set "
                For Each cntl In TabControl1.TabPages(tab_index).Controls
                    ' The filter checks only the control placed on the page. Controls inside a
                    ' group box go to setData without this check.
                    If cntl.Tag <> "#OUTL_ID" And cntl.Tag <> "#LATY_NUM" And cntl.Tag <> "#LONX_NUM" Then


                        If TypeName(cntl) = "GroupBox" Then
                            For Each ctrls In cntl.Controls
                                setData(sqlUpdate, ctrls)
                            Next
                        Else
                            setData(sqlUpdate, cntl)
                        End If
                    End If
                Next
                ' Drops the two-character separator that follows the last field appended for this
                ' page.
                sqlUpdate = sqlUpdate.Substring(0, sqlUpdate.Length - 2)
                ' Here the name is quoted with Chr(34), while the insert and delete use single
                ' quotes. MySQL treats both as string literals by default.
                sqlUpdate = sqlUpdate & " Where Plantilla_NAME=" & Chr(34) & safeName & Chr(34) & ";"
                BD.QueryUpdate(sqlUpdate)
            Next
            Me.Cursor = Cursors.Default
            MsgBox("Template has been created.")
        End If

    End Sub

    ''' <summary>
    ''' For each template column not in the excluded list, finds the controls whose Tag matches the
    ''' column name, ignoring case and any leading "#" or "%", and fills them from the row through
    ''' getDataTemplate. Excluded columns, such as ids, coordinates, the name and the address,
    ''' traffic and access fields, keep their current values.
    ''' </summary>
    Private Sub cbo_Templates_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_Templates.SelectedIndexChanged

        Dim strField As String, ctrls
        Dim dt As DataTable
        Dim dr As DataRow
        Dim col As DataColumn

        ' SelectedIndexChanged also fires when the index is changed from code, so this question
        ' appears then too.
        If MessageBox.Show(Me, "Are you sure you want to LOAD a new Template into this tactic?  ", "Creating...", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            Me.Cursor = Cursors.WaitCursor
            dt = New DataTable
            strField = ""
            dt = BD.queryDataTable("SELECT * from OUTL_TEMPLATE Where PLantilla_Name=" & Chr(34) & MySqlHelper.EscapeString(cbo_Templates.Text) & Chr(34) & ";")
            ' If no row matches, the cursor is restored and no control changes.
            If dt.Rows.Count = 0 Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' Only the first row is read. The create handler deletes a same-named row before
            ' inserting, which keeps names unique.
            dr = dt.Rows(0)

            For Each col In dt.Columns
                ' The first three names are compared case-sensitively, the rest in upper case, so
                ' a column "outl_id" would pass this filter.
                If col.ColumnName <> "OUTL_ID" And col.ColumnName <> "LONX_NUM" And col.ColumnName <> "LATY_NUM" _
                And col.ColumnName.ToUpper <> "PLANTILLA_NAME" And col.ColumnName.ToUpper <> "ADDRESS1_TRAFFIC" _
                 And col.ColumnName.ToUpper <> "ADDRESS2_TRAFFIC" And col.ColumnName.ToUpper <> "DSL_ADR1_AADT_TRAFF" _
                  And col.ColumnName.ToUpper <> "DSL_ADR2_AADT_TRAFF" And col.ColumnName.ToUpper <> "CNG_ADDR1_TRAFF" _
                   And col.ColumnName.ToUpper <> "CNG_ADDR2_TRAFF" And col.ColumnName.ToUpper <> "ADDRESS1_BARRIER" _
                    And col.ColumnName.ToUpper <> "ADDRESS2_BARRIER" And col.ColumnName.ToUpper <> "ADDRESS1_THRU_LANES" _
                     And col.ColumnName.ToUpper <> "ADDRESS2_THRU_LANES" And col.ColumnName.ToUpper <> "ACCESS_2_PRIMARY_ST" _
                      And col.ColumnName.ToUpper <> "ACCESS_TO_3RD_STREET" And col.ColumnName.ToUpper <> "ADDRESS" _
                      And col.ColumnName.ToUpper <> "TACTIC_ID" Then
                    For tab_index As Integer = 0 To TabControl1.TabPages.Count - 1
                        For Each ctrls In TabControl1.TabPages(tab_index).Controls
                            If TypeName(ctrls) = "GroupBox" Then
                                For Each cad In ctrls.Controls
                                    ' Labels are skipped, since their tags are not column names.
                                    If TypeName(cad) <> "Label" Then
                                        ' Example: Tag "%COST" gives strField "COST", and Tag
                                        ' "COST" gives the same.
                                        If Strings.Left(cad.Tag, 1) = "#" Or Strings.Left(cad.Tag, 1) = "%" Then
                                            strField = Strings.Right(cad.Tag, Len(cad.Tag) - 1)
                                        Else
                                            strField = cad.Tag
                                        End If

                                        ' Controls with no Tag or an empty Tag are passed over by
                                        ' these empty branches.
                                        If strField Is Nothing Then
                                        ElseIf strField = "" Then
                                        Else
                                            If col.ColumnName.ToString.ToUpper = strField.ToString.ToUpper Then
                                                getDataTemplate(cad, dr)
                                                ' Leaves only the loop over this group box. Later
                                                ' group boxes and other tab pages are still
                                                ' searched, so each matching control there is filled
                                                ' too.
                                                Exit For
                                            End If
                                        End If
                                    End If
                                Next
                            Else
                                If TypeName(ctrls) <> "Label" Then
                                    If Strings.Left(ctrls.Tag, 1) = "#" Or Strings.Left(ctrls.Tag, 1) = "%" Then
                                        strField = Strings.Right(ctrls.Tag, Len(ctrls.Tag) - 1)
                                    Else
                                        strField = ctrls.Tag
                                    End If
                                    If strField Is Nothing Then
                                    ElseIf strField = "" Then
                                    Else
                                        If col.ColumnName.ToString.ToUpper = strField.ToString.ToUpper Then
                                            getDataTemplate(ctrls, dr)
                                            ' Leaves the scan of this tab page only, so the next
                                            ' page is still searched for the same column.
                                            Exit For
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Next
                End If
            Next
            Me.Cursor = Cursors.Default
            MsgBox("Template has been loaded.")
        End If

    End Sub


End Class

' Saves the form's tagged controls back to the OUTL_TAC table and shows logic-check messages.
' Save_Attributes_to_EDS walks each tab page, including controls one GroupBox deep, and passes
' each control to setData. setData appends "column=value, " to that page's UPDATE text and writes
' the same value into dr_ROData, keeping the row and the database in step. After the updates,
' Set_Error_Mesages runs the checks against that row and lists the results in DataGridView1.
' Clicking a message focuses the control whose Tag matches it; other handlers open photos, centre
' the map and create a tactic.
Imports System.Data.OleDb
Imports system
Imports System.Data
Imports Microsoft.Office.Interop
Imports BraviVel
Imports BraviVel.bd
Imports QuabeRo.Honduras_Var
Imports MySql.Data.MySqlClient

Partial Public Class frmRO_JP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A control's Tag is the column name, and a leading "#" marks a numeric column whose prefix is
    ''' stripped. Controls of other types add nothing. Update_Str is ByRef so each call extends the
    ''' caller's statement.
    ''' </summary>
    Public Sub setData(ByRef Update_Str As String, ByVal cntl As System.Object)

        ' This is tested before the plain ComboBox branch, so these combos store SelectedValue,
        ' with 0 passed as the fallback to Utilities.Isnothing, instead of their text.
        If TypeOf cntl Is ComboDORVANEX Then
            combo = cntl
            Update_Str = Update_Str & combo.Tag & "=" & Utilities.Isnothing(combo.SelectedValue, 0) & ", "
            dr_ROData(combo.Tag) = Utilities.Isnothing(combo.SelectedValue, 0)
        ElseIf TypeOf cntl Is ComboBox Then
            RegCombo = cntl
            ' Text values are escaped with MySqlHelper.EscapeString and wrapped in double quotes.
            Update_Str = Update_Str & RegCombo.Tag & "=""" & MySqlHelper.EscapeString(RegCombo.Text) & """, "
            dr_ROData(RegCombo.Tag) = RegCombo.Text
        ElseIf TypeOf cntl Is TextBox Then
            If Strings.Left(cntl.Tag, 1) = "#" Then
                ' An empty numeric box is written back as "0", so the box on screen changes too.
                If cntl.Text.Length = 0 Then
                    cntl.Text = 0
                End If
                ' Str gives a period decimal separator and a leading space for non-negative
                ' numbers. For example, Tag "#PRICE" with text "12.5" appends "PRICE= 12.5, ".
                Update_Str = Update_Str & Strings.Right(cntl.Tag, -1 + Len(cntl.Tag)) & "=" & Str(If(IsDBNull(cntl.Text) Or cntl.Text.trim = "", 0, Double.Parse(cntl.Text))) & ", "
                dr_ROData(Strings.Right(cntl.Tag, -1 + Len(cntl.Tag))) = Str(If(IsDBNull(cntl.Text) Or cntl.Text.trim = "", 0, Double.Parse(cntl.Text)))
            Else
                Update_Str = Update_Str & cntl.Tag & "=""" & MySqlHelper.EscapeString(cntl.Text) & """, "
                ' If storing into dr_ROData fails, the error is ignored and the SQL text still
                ' carries the value.
                Try
                    dr_ROData(cntl.Tag) = cntl.Text.ToString
                Catch ex As Exception
                End Try
            End If
        ElseIf TypeOf cntl Is CheckBox Then
            myCheckbox = cntl
            If myCheckbox.CheckState = CheckState.Checked Then
                Update_Str = Update_Str & myCheckbox.Tag & "=1" & ", "
                dr_ROData(myCheckbox.Tag) = 1
            Else
                dr_ROData(myCheckbox.Tag) = 0
                Update_Str = Update_Str & myCheckbox.Tag & "=0" & ", "

            End If
        ElseIf TypeOf cntl Is RadioButton Then
            myRadioButton = cntl
            ' Radio buttons with an empty Tag are skipped entirely.
            If myRadioButton.Tag <> "" Then
                If myRadioButton.Checked = True Then
                    Update_Str = Update_Str & myRadioButton.Tag & "=1" & ", "
                    dr_ROData(myRadioButton.Tag) = 1
                Else
                    dr_ROData(myRadioButton.Tag) = 0
                    Update_Str = Update_Str & myRadioButton.Tag & "=0" & ", "
                End If
            End If
        End If

    End Sub

    Sub Save_Attributes_to_EDS()
        Me.Cursor = Cursors.WaitCursor

        Dim myStr As String = ""
        For i = 0 To TabControl1.TabPages.Count - 1
            ' Each tab page gets its own UPDATE statement, built from scratch for that page.
            myStr = "Update OUTL_TAC Set "
            For Each cntl In TabControl1.TabPages(i).Controls
                If TypeName(cntl) = "GroupBox" Then
                    For Each ctrl As Control In cntl.Controls
                        setData(myStr, ctrl)
                    Next
                Else
                    setData(myStr, cntl)
                End If
            Next

            'Tipo_Tactica
            If Tipo_Tactica.Visible Then
                ' When visible, the tactic type takes the place of the trailing ", " left by the
                ' last setData call. Otherwise those two characters are cut off.
                myStr = myStr & "Tac_Type= " & Tipo_Tactica.SelectedIndex
            Else
                myStr = myStr.Substring(0, myStr.Length - 2)
            End If

            ' The WHERE clause limits the update to the current outlet and tactic, so the OUTL_ID
            ' column must be present in dr_ROData.
            myStr = myStr & " Where OUTL_ID=" & dr_ROData("OUTL_ID").ToString & " And TACTIC_ID=" & myTacticID.ToString
            QueryUpdate(myStr)
        Next

        Me.Cursor = Cursors.Default

        ' The checks run after every page is saved, so they see the values just written into
        ' dr_ROData.
        Set_Error_Mesages()

    End Sub

    Private Sub Set_Error_Mesages()
        ' Error definitions are loaded for product 0 or for any product in PRODS marked Modeled=1.
        Dim LogError As DataTable = BD.queryDataTable("select * from LOGIC_ERROR where(producto = 0) or Producto in (select REF_PROD from PRODS where Modeled=1)")
        LogicChecks_Japan(dr_ROData("OUTL_ID"), LogError, dt_ROData)
        With DataGridView1
            .Columns.Clear()
            ' The row count comes from Error_Index_JP, set by LogicChecks_Japan. Row r then shows
            ' Errorlist_JP(r, 1) as the message and Errorlist_JP(r, 2) as the field name.
            .RowCount = Error_Index_JP
            .ColumnCount = 2
            .Columns(0).Width = 450
            ' The narrowest second column holds the field name that the click handlers use to
            ' find the control.
            .Columns(1).Width = .Columns(1).MinimumWidth
            For Each r As DataGridViewRow In .Rows

                r.Cells(0).Value = Errorlist_JP(r.Index, 1)
                r.Cells(1).Value = Errorlist_JP(r.Index, 2)
            Next
        End With
    End Sub

    Private Sub DataGridView1_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDoubleClick
        ' Only message cells respond, and RowIndex -1, the header, is excluded. The search does
        ' not stop at a match, so if several controls share a field name, the last one found
        ' selects its page and gets focus.
        If e.ColumnIndex = 0 And e.RowIndex > -1 Then
            For i = 0 To TabControl1.TabPages.Count - 1
                Dim cntl_name As String
                For Each cntl In TabControl1.TabPages(i).Controls
                    If TypeName(cntl) = "GroupBox" Then
                        For Each ctrl As Control In cntl.Controls

                            If Strings.Left(ctrl.Tag, 1) = "#" Then
                                cntl_name = Strings.Right(ctrl.Tag, Len(ctrl.Tag) - 1)
                            Else
                                cntl_name = ctrl.Tag
                            End If
                            If cntl_name = DataGridView1(1, e.RowIndex).Value.ToString Then
                                TabControl1.SelectedIndex = i
                                ctrl.Focus()
                            End If
                        Next
                    Else
                        If Strings.Left(cntl.Tag, 1) = "#" Then
                            ' Prints the row's current value for the field to the debug output. It
                            ' does not affect the search.
                            Debug.Print(NZ(dr_ROData(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1).ToString), 0))
                            cntl_name = Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)
                        Else
                            cntl_name = cntl.Tag
                        End If
                        If cntl_name = DataGridView1(1, e.RowIndex).Value.ToString Then
                            TabControl1.SelectedIndex = i
                            cntl.Focus()
                        End If
                    End If
                Next

            Next
        End If
    End Sub

    ''' <summary>
    ''' Does the same lookup as the double-click handler, so a single click on a message also moves
    ''' to its control.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Dim cntl_name As String = ""
        If e.ColumnIndex = 0 And e.RowIndex > -1 Then
            For i = 0 To TabControl1.TabPages.Count - 1
                For Each cntl In TabControl1.TabPages(i).Controls
                    If TypeName(cntl) = "GroupBox" Then
                        For Each ctrl As Control In cntl.Controls
                            If Strings.Left(ctrl.Tag, 1) = "#" Then
                                cntl_name = Strings.Right(ctrl.Tag, Len(ctrl.Tag) - 1).ToString
                            Else
                                cntl_name = ctrl.Tag
                            End If
                            If cntl_name = DataGridView1(1, e.RowIndex).Value.ToString Then
                                TabControl1.SelectedIndex = i
                                ctrl.Focus()
                            End If
                        Next
                    Else
                        If Strings.Left(cntl.Tag, 1) = "#" Then
                            cntl_name = Strings.Right(cntl.Tag, Len(cntl.Tag) - 1).ToString
                        Else
                            cntl_name = cntl.Tag
                        End If
                        If cntl_name = DataGridView1(1, e.RowIndex).Value.ToString Then
                            TabControl1.SelectedIndex = i
                            cntl.Focus()
                        End If
                    End If
                Next

            Next
        End If

    End Sub

    Private Sub ErrorCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ErrorCheck.Click

        Set_Error_Mesages()

    End Sub

    Private Sub Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save.Click

        ' is_Dirty is cleared only after the save routine returns.
        Save_Attributes_to_EDS()
        is_Dirty = False

    End Sub

    ''' <summary>
    ''' Clears the form and flags NEW_RECORD so the next save is treated as a new record.
    ''' </summary>
    Private Sub Insert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Clear_Form()
        Me.Text = "Attributes: New"
        NEW_RECORD = True
    End Sub

    Private Sub Picture_Click(sender As System.Object, e As System.EventArgs) Handles Picture.Click
        ' Val reads the leading number of the combo text, giving 0 when none is there. For
        ' example, outlet 1234 looks for Photos_Dir & "1234A.JPG", then "1234A.jpg".
        myOutlID = Val(mycomboicon.Text)
        If ExistWebPic(Photos_Dir & myOutlID & "A.JPG") Then
            Dim myPhoto As New MyPhotos1
            myPhoto.iniID(myOutlID)
            myPhoto.Show()
        ElseIf ExistWebPic(Photos_Dir & myOutlID & "A.jpg") Then
            Dim myPhoto As New MyPhotos1
            myPhoto.iniID(myOutlID)
            myPhoto.Show()
        Else
            MsgBox("No Picture available for outlet " & myOutlID)
        End If
    End Sub

    Private Sub CenterMap_Click(sender As System.Object, e As System.EventArgs) Handles CENTERMAP.Click

        Dim data As New DataTable
        ' If no row is found, the map is left where it is.
        Dim sqlstr As String = "SELECT LONX_NUM, LATY_NUM from OUTL where OUTL_ID= " & myOutlID.ToString & ";"
        data = BD.queryDataTable(sqlstr)
        If data.Rows.Count > 0 Then
            Dim dr As DataRow = data.Rows(0)
            Try
                ' PointLatLng takes latitude first. A value that cannot convert to Double, such as
                ' DBNull, is shown as a message box instead.
                _myBCGmap.Position = New GMap.NET.PointLatLng(Convert.ToDouble(dr("LATY_NUM")), Convert.ToDouble(dr("LONX_NUM")))
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

    End Sub

    Private Sub CreateTactic_Click(sender As System.Object, e As System.EventArgs) Handles CreateTactic.Click
        IS_THIS_A_TACTIC = True
        ' Index 0 counts as no tactic type chosen.
        If Tipo_Tactica.SelectedIndex > 0 Then
            Tipo_de_Tactica = Tipo_Tactica.SelectedIndex
            Dim frm As New Save_Tac_Frm
            frm.setOutl(myOutlID)
            frm.ShowDialog(Me)
            ' This is checked after the modal save dialog closes; when set, nothing is created.
            If NB_Cancel_Early Then Exit Sub
            If Not Tactic_File_Name = "" Then
                ' The tactic is created, and the tree refreshed, before is_Dirty is cleared and
                ' the form closes.
                Create_Alter_EDS()
                New_Tactic_File = False
                REFRES_TACTIC_TREE()
                is_Dirty = False
                Me.Close()
            Else
                MsgBox("tactic name cannot be empty")
            End If
        Else
            MsgBox("Did not indicate tactic type.")
        End If
    End Sub


End Class

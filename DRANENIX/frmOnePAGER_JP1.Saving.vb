' Saves the one-page store form back to the OUTL table and refreshes its error grid. Each
' control's Tag names an OUTL column. setData turns a control into a "column=value, " fragment for
' an UPDATE string and writes the same value into the shared DataRow dr. Save_Click either inserts
' a new OUTL row, reloads dr from it and runs one UPDATE per tab page, or, for an existing record,
' hands off to Save_Attributes_to_OUTL, which runs the per-page UPDATEs keyed by ID. After either
' path the logic checks run again and their results are shown in DataGridView1.
Imports System.Data.SqlClient
Imports System.Data.DataTable

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports DRANENIX.Utilities
Imports Gehtsoft.Measurements


Imports System.DateTime

Imports WindowsFormsApplication1
Imports BraviVel
Imports MySql.Data.MySqlClient

Partial Public Class frmOnePAGER_JP1
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents txtOUTL_ID As System.Windows.Forms.TextBox

    Dim comboBox_ As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Coordinates are added to the first-save UPDATEs only when both of them are non-zero.
    ''' </summary>
    Dim newLatitud As Single
    Dim newLongitud As Single

    ''' <summary>
    ''' Walks every tab page and one level into its group boxes, handing each control to clear. Any
    ''' exception is shown in a message box instead of being propagated.
    ''' </summary>
    Private Sub Clear_Form()
        Try
            For cont = 0 To TabControl1.TabPages.Count - 1
                For Each ctl In TabControl1.TabPages(cont).Controls
                    Select Case TypeName(ctl)
                        Case "GroupBox"
                            For Each obj2 In ctl.Controls
                                clear(obj2)
                            Next obj2
                        Case Else
                            clear(ctl)
                    End Select
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Escapes a value for use inside a MySQL string literal. Nothing becomes an empty string
    ''' first.
    ''' </summary>
    Private Function SqlText(value As Object) As String
        Return MySqlHelper.EscapeString(If(CStr(value), ""))
    End Function

    ''' <summary>
    ''' Tag prefixes choose the format. "#" writes a number under the column name without its
    ''' prefix, "%" writes a combo's text quoted, and "*" on a radio button skips it. Controls of
    ''' other types add nothing. Update_Str is ByRef, so callers build one clause across many
    ''' controls.
    ''' </summary>
    Public Sub setData(ByRef Update_Str As String, cntl As Object)

        ' ComboDORVANEX is tested before the plain ComboBox branch, and each branch exits, so a control
        ' adds at most one assignment.
        If TypeOf cntl Is ComboDORVANEX Then
            combo = CType(cntl, ComboDORVANEX)
            Update_Str = Update_Str & combo.Tag & "=" & Utilities.Isnothing(combo.SelectedValue, 0) & ", "
            dr.Item(combo.Tag) = Utilities.Isnothing(combo.SelectedValue, 0)
            Exit Sub
        End If

        If TypeOf cntl Is System.Windows.Forms.ComboBox Then
            comboBox_ = CType(cntl, System.Windows.Forms.ComboBox)
            If Strings.Left(cntl.tag, 1) = "#" Then
                ' For a "#" combo the stored value is the zero-based SelectedIndex, so a combo
                ' with nothing selected writes -1.
                Update_Str += Strings.Right(cntl.Tag, Len(cntl.Tag) - 1) + "=" + comboBox_.SelectedIndex.ToString() + ", "
                dr.Item(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)) = comboBox_.SelectedIndex
            ElseIf Strings.Left(cntl.tag, 1) = "%" Then
                Update_Str += Strings.Right(cntl.Tag, Len(cntl.Tag) - 1) + "=""" + SqlText(comboBox_.Text) + """, "
                dr.Item(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)) = comboBox_.Text
            Else
                Update_Str = Update_Str & cntl.Tag & "=""" & SqlText(cntl.Text) & """, "
                dr.Item(cntl.Tag) = comboBox_.Text
            End If
            Exit Sub
        End If

        If TypeOf cntl Is TextBox Then

            If Strings.Left(cntl.tag, 1) = "#" Then
                ' Blank or whitespace text becomes 0. Str prints non-negative numbers with a
                ' leading space, so Tag "#QTY" with empty text appends "QTY= 0, ".
                Update_Str += Strings.Right(cntl.Tag, Len(cntl.Tag) - 1) + "=" + Str(IIf(IsDBNull(cntl.Text) Or cntl.text.trim = "", 0, cntl.Text)) + ", "
                dr.Item(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)) = Str(IIf(IsDBNull(cntl.Text) Or cntl.text.trim = "", 0, cntl.Text))
            Else
                Update_Str = Update_Str & cntl.Tag & "=""" & SqlText(cntl.Text) & """, "
                dr.Item(cntl.Tag) = cntl.Text
            End If

            Exit Sub
        End If

        If TypeOf cntl Is CheckBox Then
            myCheckbox = CType(cntl, CheckBox)
            If myCheckbox.CheckState = CheckState.Checked Then
                Update_Str = Update_Str & myCheckbox.Tag & "=1" & ", "
                dr.Item(myCheckbox.Tag) = 1
            Else
                dr.Item(myCheckbox.Tag) = 0
                Update_Str = Update_Str & myCheckbox.Tag & "=0" & ", "
            End If
            Exit Sub
        End If


        If TypeOf cntl Is RadioButton Then
            myRadioButton = CType(cntl, RadioButton)
            ' Only Set the hidden text column of the radios
            If myRadioButton.Tag <> "" Then
                If myRadioButton.Tag.ToString.Substring(0, 1) = "*" Then
                    Exit Sub
                End If

                If myRadioButton.Checked Then
                    Update_Str = Update_Str & myRadioButton.Tag & "=1" & ", "
                    dr.Item(myRadioButton.Tag) = 1
                Else
                    dr.Item(myRadioButton.Tag) = 0
                    Update_Str = Update_Str & myRadioButton.Tag & "=0" & ", "
                End If

            End If
        End If

    End Sub

    Public Sub Save_Attributes_to_OUTL()

        Cursor = Cursors.WaitCursor

        Dim Update_Str As String = ""

        For cont = 0 To TabControl1.TabPages.Count - 1

            Update_Str = "Update OUTL Set "

            For Each cntl In TabControl1.TabPages(cont).Controls
                Select Case TypeName(cntl)
                    Case "GroupBox"
                        For Each obj2 In cntl.Controls
                            setData(Update_Str, obj2)
                        Next obj2
                    Case Else
                        setData(Update_Str, cntl)
                End Select
            Next

            ' Drops the final ", " left by the last fragment, so each page is expected to have
            ' produced at least one fragment.
            Update_Str = Update_Str.Substring(0, Update_Str.Length - 2)
            ' Existing records are matched on the ID column of the loaded row dr.
            Update_Str = Update_Str & " Where ID=" & dr.Item("ID")
            BD.QueryUpdate(Update_Str)

        Next

        Cursor = Cursors.Default
        MsgBox("Store attributes have been saved")

    End Sub
    Private Sub Save_Click(sender As Object, e As EventArgs) Handles Save.Click
        Dim Outl_id As Integer
        Try
            ' Implicit conversion of the text to Integer throws for non-numeric input, and the
            ' catch reports it and stops the save.
            Outl_id = txtOUTL_ID.Text
        Catch ex As Exception
            MsgBox("El OUTL ID debe ser un numero.")
            Exit Sub
        End Try

        If txtOUTL_ID.text.Trim.length = 0 Then
            MsgBox("El Numero de Tiendas no puede estar vacio")
            Exit Sub
        End If


        Cursor = Cursors.WaitCursor


        If NEW_RECORD Then

            ' OUTL_ID must be unique. The cursor is reset here because leaving early skips the
            ' reset at the end of the method.
            If BD.QueryView("select count(*) from OUTL where OUTL_ID=" & Outl_id.ToString()).Rows(0)(0) > 0 Then
                Cursor = Cursors.Default
                MsgBox("Esta OUTL ID ya se encuentra en uso.")
                Exit Sub
            End If

            ' The new primary key is the current maximum plus one. NZ turns the NULL from an empty
            ' table into 0, giving 1, and a maximum of 41 gives 42.
            Dim pid As Integer = NZ(BD.QueryView("select max(ID) from OUTL ").Rows(0)(0), 0) + 1
            BD.QueryInsert("Insert into OUTL(ID,OUTL_ID) values(" & pid & ",'" & Outl_id.ToString() & "')")

            ' Reloads the inserted row into dt and dr so that setData writes into the record just
            ' created.
            dt = BD.QueryView("select * from OUTL where OUTL_ID=" & Outl_id.ToString())

            dr = dt.Rows(0)

            myOutlID = dr.Item("OUTL_ID")


            Cursor = Cursors.WaitCursor


            Dim Update_Str As String = ""

            For cont = 0 To TabControl1.TabPages.Count - 1

                Update_Str = "Update OUTL Set "

                For Each cntl In TabControl1.TabPages(cont).Controls
                    Select Case TypeName(cntl)
                        Case "GroupBox"
                            For Each obj2 In cntl.Controls
                                setData(Update_Str, obj2)
                            Next obj2
                        Case Else
                            setData(Update_Str, cntl)
                    End Select
                Next

                Update_Str = Update_Str.Substring(0, Update_Str.Length - 2)

                ' A zero in either coordinate counts as unset, and then neither coordinate is
                ' written.
                If newLatitud <> 0 And newLongitud <> 0 Then
                    Update_Str += ", LATY_NUM=""" & newLatitud & """, LONX_NUM=""" & newLongitud & """"
                End If

                ' First-save UPDATEs match on OUTL_ID, while Save_Attributes_to_OUTL matches on
                ' ID.
                Update_Str = Update_Str & " Where OUTL_ID=" & Outl_id.ToString()
                BD.QueryUpdate(Update_Str)

            Next
            'set the new OUTLID
            New_OUTL_ID = txtOUTL_ID.Text
            ' Cleared so that the next save goes through Save_Attributes_to_OUTL.
            NEW_RECORD = False
            MsgBox("Store attributes have been saved")

        Else
            Save_Attributes_to_OUTL()
        End If

        ' The error grid is rebuilt from the saved values before the form is marked clean.
        Set_Error_Mesages()

        is_Dirty = False
        Cursor = Cursors.Default

    End Sub
    Private Sub OnePAGERgasLat_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If
    End Sub
    Private Sub ErrorCheck_Click(sender As System.Object, e As System.EventArgs) Handles ErrorCheck.Click
        Set_Error_Mesages()
    End Sub


    Private Sub Set_Error_Mesages()
        ' Rules apply when producto is 0 or when the product is marked Modeled in PRODS.
        Dim dt2 = BD.queryDataTable("select * from LOGIC_ERROR where(producto = 0) or Producto in (select REF_PROD from PRODS where Modeled=1)")
        Dim dt3 = BD.queryDataTable("select * from OUTL WHERE OUTL_ID=" & dr("outl_ID"))
        ' LogicChecks_Japan receives the outlet id, the rules and the outlet row. The grid below
        ' is sized from Error_Index_JP and filled from Errorlist_JP.
        LogicChecks_Japan(dr("outl_ID"), dt2, dt3)

        ' Local dt refers to the grid and hides the form's dt data table inside this method.
        Dim dt As DataGridView = DataGridView1
        dt.Columns.Clear()
        dt.RowCount = Error_Index_JP
        dt.ColumnCount = 2
        dt.Columns(0).Width = 450
        dt.Columns(1).Width = dt.Columns(1).MinimumWidth

        For Each r As DataGridViewRow In dt.Rows
            ' Columns 1 and 2 of Errorlist_JP go into the visible message column and into a second
            ' column that is hidden afterwards.
            r.Cells(0).Value = Errorlist_JP(r.Index, 1)
            r.Cells(1).Value = Errorlist_JP(r.Index, 2)
        Next

        dt.Columns(1).Visible = False

    End Sub

End Class

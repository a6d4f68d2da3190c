' Loads outlet records into the form and shows one of them at a time. On load it reads the lookup,
' template and tactic-type lists, fills dt_ROData from OUTL_TAC for one tactic or from OUTL for
' all outlets, and points the shared dr_ROData at the current row. Fill_Form walks the tab pages
' and getData copies the dr_ROData column named by each control's Tag into that control. A combo
' hosted in the tool strip lists the loaded rows, and picking one moves dr_ROData and refills the
' form. Create_New_EDS builds a new OUTL_TAC row from a template, reads it back and shows it.
Imports Catfood.Shapefile
Imports System.Data.OleDb
Imports System.Globalization
Imports System
Imports System.Reflection.Emit
Imports System.Type
Imports System.Math
Imports BraviVel

Partial Public Class frmRO_JP
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Current record shared by every frmRO_JP instance; getData, Clear_Form and the title lines
    ''' read from it, so it must point at a row of dt_ROData before any of them run.
    ''' </summary>
    Private Shared dr_ROData As DataRow

    Private Sub RO_Entry_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' When Version1 is above 6 the rice licence checkbox and its label are hidden; otherwise
        ' they keep their designer visibility.
        Dim IsFrance As Boolean = Version1 > 6
        If IsFrance Then
            chbLicenseRice.Visible = False
            lblLicenseRice.Visible = False
        Else
        End If
        ' Every LK row, with the Language column as its display name, falling back to CODE_NAME
        ' when that column is empty; getData later narrows this table by LK_GRP_NAME for each
        ' ComboDORVANEX.
        tabComboDORVANEX = queryView("select BASE_CODE, if(" & Language & " = '',CODE_NAME," & Language & "),LK_GRP_NAME from LK order by LK_GRP_NAME,BASE_CODE")
        Dim Dt As DataTable
        Dim i, p, n As Integer
        Dim ooo() As String
        Dim CustomBox As ToolStripComboBox
        Dim CustomBox2 As ToolStripComboBox
        Dim myICONCombo As ComboIcon
        Dim myControlHost As ToolStripControlHost

        dt_ROData.Rows.Clear()
        dt_ROData.Columns.Clear()

        Dt = queryDataTable("Select Plantilla_NAME From OUTL_TEMPLATE;")

        CustomBox = cbo_Templates
        CustomBox.Items.Clear()
        For p = 0 To Dt.Rows.Count - 1 Step 1
            CustomBox.Items.Add(Dt.Rows(p)(0))
        Next p
        CustomBox.Visible = True
        CustomBox = Nothing

        ' Tactic types are added in BASE_CODE order, and TAC_TYPE is later used directly as
        ' Tipo_Tactica.SelectedIndex, so a stored type is read as a position in this order.
        ooo = {"select  if(", Language, " = '',CODE_NAME,", Language, "),LK_GRP_NAME from LK where LK_GRP_NAME like 'TACTIC_TYPE' order by BASE_CODE"}
        Dt = queryDataTable(String.Concat(ooo))

        CustomBox2 = Tipo_Tactica
        CustomBox2.Items.Clear()
        For n = 0 To Dt.Rows.Count - 1 Step 1
            CustomBox2.Items.Add(Dt.Rows(n)(0))
        Next n
        CustomBox2.Visible = True
        CustomBox2 = Nothing

        ' Needs at least one TACTIC_TYPE row, because index 0 on an empty list throws.
        Tipo_Tactica.SelectedIndex = 0

        ' The flag is used once: it is reset below, so the next load reads plain OUTL unless the
        ' flag is set again.
        If IS_THIS_A_TACTIC Then
            dt_ROData = QueryView("SELECT * from OUTL_TAC WHERE TACTIC_ID=" & myTacticID & " Order by OUTL_ID;")
            Me.Save.Visible = True
            If New_EDS = False Then
                ' Rows(0) requires the tactic to have at least one outlet when no new record is
                ' being created.
                Me.Tipo_Tactica.SelectedIndex = dt_ROData.Rows(0).Item("TAC_TYPE")
            Else

            End If

            Me.Tipo_Tactica.Visible = True
            Me.CreateTactic.Visible = False
            IS_THIS_A_TACTIC = False
        Else

            dt_ROData = QueryView("SELECT * from OUTL Order by OUTL_ID;")
            Me.Save.Visible = False
            Me.CreateTactic.Visible = True
        End If

        ' Both selected columns are the same field, so each item's value equals its text, and a
        ' blank first row allows no selection.
        FillComboBox(cboCVSBrand, QueryView("select Distinct P1_BR_NAME,P1_BR_NAME from OUTL Order by P1_BR_NAME;"), True)
        FillComboBox(cboEX_KANJI_BRAND, QueryView("select Distinct EX_KANJI_BRAND,EX_KANJI_BRAND from OUTL Order by EX_KANJI_BRAND;"), True)
        ' A new record is built and shown straight away, and New_EDS is cleared so later loads
        ' show existing rows.
        If New_EDS Then
            mycomboicon.Visible = False
            Me.Tipo_Tactica.Visible = False
            Create_New_EDS()
            New_EDS = False
        Else
            mycomboicon.Visible = True
            Me.Tipo_Tactica.Visible = True
            Find_Site_Fill_Form()
        End If
        mycomboicon.Width = 200
        myControlHost = New ToolStripControlHost(mycomboicon)

        ToolStrip1.SuspendLayout()
        ' Inserting at position 4 requires the tool strip to hold at least four items already.
        ToolStrip1.Items.Insert(4, myControlHost)
        ToolStrip1.ResumeLayout()
        myICONCombo = mycomboicon
        myICONCombo.ImageList = Me.ImageList1
        myICONCombo.Items.Clear()
        ' One icon item per loaded row, labelled "OUTL_ID / OUTL_NAME" with an image index from
        ' Key_Num of the brand. The row whose OUTL_ID equals myOutlID is selected. With IDs 5, 9,
        ' 12 and myOutlID 9, i ends at 1. With no match, i stays 0 and the first row is used.
        For k As Integer = 0 To dt_ROData.Rows.Count - 1
            dr_ROData = dt_ROData.Rows(k)
            myICONCombo.Items.Add(New ComboBoxIconItem(CStr(dr_ROData("OUTL_ID") & " / " & dr_ROData("OUTL_NAME")), Key_Num(dr_ROData("P1_BR_Name"))))
            If dr_ROData("OUTL_ID") = myOutlID Then
                myICONCombo.SelectedIndex = k
                i = k
            End If
        Next
        ' The loop leaves dr_ROData on the last row, so it is moved back to the matched row. This
        ' needs dt_ROData to be non-empty.
        dr_ROData = dt_ROData.Rows(i)
        myICONCombo.DropDownWidth = 62
        myICONCombo = Nothing

        ' The handler is attached only after the items are filled and selected, so building the
        ' list does not trigger a refill for every row.
        AddHandler mycomboicon.SelectedValueChanged, AddressOf COMBOICON_CHANGED_INDEX
        mycomboicon.SelectedIndex = i

        Set_Error_Mesages()


        'Add DirtyChanged Event for all Controls
        AddDirtyEvent(Me)

    End Sub

    ''' <summary>
    ''' Walks the control tree recursively, so inputs inside group boxes and tab pages at any depth
    ''' also mark the form dirty when changed.
    ''' </summary>
    Private Sub AddDirtyEvent(ctrl As Control)
        For Each o As Control In ctrl.Controls
            If TypeOf o Is TextBox Then
                Dim t As TextBox = DirectCast(o, TextBox)
                AddHandler t.TextChanged, AddressOf SetIsDirty
            End If
            If TypeOf o Is ComboBox Then
                Dim t As ComboBox = DirectCast(o, ComboBox)
                AddHandler t.SelectedIndexChanged, AddressOf SetIsDirty
            End If
            If TypeOf o Is ComboDORVANEX Then
                Dim t As ComboDORVANEX = DirectCast(o, ComboDORVANEX)
                AddHandler t.SelectedIndexChanged, AddressOf SetIsDirty
            End If
            If TypeOf o Is CheckBox Then
                Dim t As CheckBox = DirectCast(o, CheckBox)
                AddHandler t.CheckedChanged, AddressOf SetIsDirty
            End If
            If TypeOf o Is RadioButton Then
                Dim t As RadioButton = DirectCast(o, RadioButton)
                AddHandler t.CheckedChanged, AddressOf SetIsDirty
            End If
            If o.Controls.Count > 0 Then
                AddDirtyEvent(o)
            End If
        Next
    End Sub

    Private Sub SetIsDirty(sender As Object, e As EventArgs)
        is_Dirty = True

    End Sub

    ''' <summary>
    ''' Lets through only the digits 0 to 9 and backspace (character 8). A minus sign, a decimal
    ''' separator or any other control character is swallowed, so '7' is accepted and '.' is not.
    ''' </summary>
    Private Sub EventKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Asc(e.KeyChar) < Asc("0") Or Asc(e.KeyChar) > Asc("9") Then
            e.Handled = True
        End If

        If Asc(e.KeyChar) = Asc(Chr(8)) Then
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Takes the text before the first "/" of the selected item as myOutlID, or the whole text when
    ''' it has no "/". It then scans dt_ROData for that ID and, on a match, sets Current_Row and
    ''' dr_ROData and refills the form and its error messages. When nothing matches, the form is
    ''' left as it is.
    ''' </summary>
    Private Sub COMBOICON_CHANGED_INDEX(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i, n, t As Integer
        For i = 0 To dt_ROData.Rows.Count - 1
            dr_ROData = dt_ROData.Rows(i)
            If IsDBNull(mycomboicon.Text) Then Exit Sub
            t = 0
            n = Len(NZ(Val(mycomboicon.Text), 1))
            t = InStr(1, mycomboicon.Text, "/")
            If t = 0 Then
                myOutlID = mycomboicon.Text
            Else
                myOutlID = Mid(mycomboicon.Text, 1, (t - 1))
            End If
            If dr_ROData("OUTL_ID").ToString = myOutlID.ToString Then
                Current_Row = i
                NEW_RECORD = False
                Fill_Form()
                Set_Error_Mesages()
                Exit For
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Resets only the direct children of each tab page. Combos lose their items, text boxes whose
    ''' Tag starts with "#" get 0 and the rest get an empty string, and checkboxes are unchecked.
    ''' The title still reads from dr_ROData, so a current row is required.
    ''' </summary>
    Private Sub Clear_Form()
        Dim i As Integer

        For i = 0 To TabControl1.TabPages.Count - 1
            For Each cntl In TabControl1.TabPages(i).Controls
                If TypeOf cntl Is ComboDORVANEX Then
                    combo = DirectCast(cntl, ComboDORVANEX)
                    combo.Items.Clear()
                    combo.SelectedIndex = -1

                ElseIf TypeOf cntl Is TextBox Then
                    If Strings.Left(cntl.Tag, 1) = "#" Then
                        cntl.Text = 0
                    Else
                        cntl.Text = ""
                    End If
                ElseIf TypeOf cntl Is CheckBox Then
                    myCheckbox = DirectCast(cntl, CheckBox)
                    myCheckbox.CheckState = CheckState.Unchecked
                End If
            Next
        Next

        Me.Text = "EDS Attributes: " & dr_ROData("OUTL_ID") & " / " & dr_ROData("Outl_Name")
    End Sub

    ''' <summary>
    ''' Builds a two-string-column table (ID, Display) from the first two columns of tb and binds it
    ''' to Combo. With FirstEmpty, a leading row with ID "0" and Text as its display comes first.
    ''' Example: tb row ("A","Alpha") gives items "" (value "0") and "Alpha" (value "A"). Any
    ''' failure is reported in a message box, and the combo's current binding is left in place.
    ''' </summary>
    Public Sub FillComboBox(ByVal Combo As ComboBox, ByVal tb As DataTable, ByVal FirstEmpty As Boolean, Optional ByVal Text As String = "")
        Dim NewColumn As DataColumn
        Dim NewRow As DataRow
        Dim CurrentDT As New DataTable

        'Create ID Column
        NewColumn = New DataColumn()
        NewColumn.DataType = System.Type.GetType("System.String")
        NewColumn.ColumnName = "ID"
        CurrentDT.Columns.Add(NewColumn)

        'Create Display Column
        NewColumn = New DataColumn()
        NewColumn.DataType = System.Type.GetType("System.String")
        NewColumn.ColumnName = "Display"
        CurrentDT.Columns.Add(NewColumn)

        If FirstEmpty = True Then
            'Add empty rows
            NewRow = CurrentDT.NewRow()
            NewRow.Item(0) = 0
            If Text = "" Then
                NewRow.Item(1) = ""
            Else
                NewRow.Item(1) = Text
            End If
            CurrentDT.Rows.Add(NewRow)
            NewRow = Nothing
        End If

        Dim i As Integer = 0
        Try
            While i < tb.Rows.Count
                NewRow = CurrentDT.NewRow()
                NewRow.Item(0) = tb.Rows(i).Item(0)
                NewRow.Item(1) = tb.Rows(i).Item(1)
                CurrentDT.Rows.Add(NewRow)
                NewRow = Nothing
                i += 1
            End While

            ' DataSource is set before ValueMember and DisplayMember, so both names refer to
            ' columns of the new table.
            Combo.DataSource = CurrentDT
            Combo.ValueMember = "ID"
            Combo.DisplayMember = "Display"

        Catch ex As Exception
            MsgBox("Failure to insert ComboBox")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the field named by cntl.Tag from dr_ROData into one control, choosing the branch by
    ''' control type. ComboDORVANEX is tested first, so the plain ComboBox branch only sees controls
    ''' that fail that test. Any error, such as a Tag naming a missing column, is shown in a message
    ''' box and the caller goes on with the next control.
    ''' </summary>
    Public Sub getData(cntl As Control)
        Dim tmpDataView As DataView
        Dim numVal As Double

        Try

            If TypeOf cntl Is ComboDORVANEX Then
                combo = DirectCast(cntl, ComboDORVANEX)
                If combo.DataSource Is Nothing Then
                Else
                    combo.DataSource.Clear()
                End If

                ' The filter is set on the lookup table's shared default view. ToTable then copies
                ' only that group's rows, in the order BASE_CODE, name, group, so FillComboBox
                ' uses BASE_CODE as the value and the localized name as the display text.
                tmpDataView = tabComboDORVANEX.DefaultView.Table.DefaultView
                tmpDataView.RowFilter = "[LK_GRP_NAME] = '" & combo.LookUp & "'"
                If tmpDataView.Count > 0 Then
                    FillComboBox(combo, tmpDataView.ToTable(), False)
                    If combo.Tag <> "" Then
                        ' A null field selects value 0.
                        combo.SelectedValue = QuabeRo.Honduras_Var.IIf(IsDBNull(dr_ROData.Item(combo.Tag)) = True, 0, dr_ROData.Item(combo.Tag))
                    End If
                End If
            ElseIf TypeOf cntl Is ComboBox Then
                cntl.Text = NZ(dr_ROData.Item(cntl.Tag), "")
            ElseIf TypeOf cntl Is TextBox Then
                ' An empty Tag or a bare "#" is skipped. A Tag "#FIELD" reads FIELD. Latitude and
                ' longitude are shown unformatted, and other numbers are rounded with thousands
                ' separators in the current culture, so 12345.6 shows as "12,346" under en-US.
                If cntl.Tag <> "" And cntl.Tag <> "#" Then
                    If Strings.Left(cntl.Tag, 1) = "#" Then
                        If cntl.Tag.ToString.ToUpper = "#LATY_NUM" Or cntl.Tag.ToString.ToUpper = "#LONX_NUM" Then
                            cntl.Text = NZ(dr_ROData.Item(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)), 0)
                        Else
                            numVal = Double.Parse(NZ(dr_ROData.Item(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)), 0))
                            cntl.Text = numVal.ToString("N0", CultureInfo.CurrentCulture.NumberFormat)
                        End If
                    Else
                        cntl.Text = NZ(dr_ROData.Item(cntl.Tag), "")
                    End If
                End If
            ElseIf TypeOf cntl Is CheckBox Then
                myCheckbox = DirectCast(cntl, CheckBox)
                ' A checkbox is ticked only when the field equals 1, and null counts as 0. Radio
                ' buttons below follow the same rule but skip an empty Tag.
                If NZ(dr_ROData.Item(myCheckbox.Tag), 0) = 1 Then
                    myCheckbox.CheckState = CheckState.Checked
                Else
                    myCheckbox.CheckState = CheckState.Unchecked
                End If
            ElseIf TypeOf cntl Is RadioButton Then
                myRadioButton = DirectCast(cntl, RadioButton)
                If myRadioButton.Tag = "" Then
                Else
                    If NZ(dr_ROData.Item(myRadioButton.Tag), 0) = 1 Then
                        myRadioButton.Checked = True
                    Else
                        myRadioButton.Checked = False
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the tactic type from TAC_TYPE and then loads every control on every tab page, going one
    ''' level into controls whose type name is exactly "GroupBox". An exception stops the remaining
    ''' controls, but the title is still set from dr_ROData.
    ''' </summary>
    Private Sub Fill_Form()
        Dim i As Integer
        Dim cntl As Control
        Try
            Tipo_Tactica.SelectedIndex = dr_ROData("TAC_TYPE")
            For i = 0 To TabControl1.TabPages.Count - 1
                For Each cntl In TabControl1.TabPages(i).Controls
                    If TypeName(cntl) = "GroupBox" Then    ' Determine whether the control is a GroupBox.
                        'Do something with the contents of the GroupBox
                        For Each c1 As Control In cntl.Controls
                            getData(c1)
                        Next
                    Else
                        getData(cntl)
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.Text = "Store Attributes: " & dr_ROData("OUTL_ID") & " / " & dr_ROData("Outl_Name")
    End Sub

    ''' <summary>
    ''' Locates myOutlID in dt_ROData by comparing text and fills the form from that row. When no
    ''' row matches, nothing is filled and Current_Row keeps its value. When myOutlID is DBNull,
    ''' Current_Row becomes 0 and the form is filled from whatever dr_ROData already holds.
    ''' </summary>
    Private Sub Find_Site_Fill_Form()
        Dim i As Integer
        If Not IsDBNull(myOutlID) Then
            For i = 0 To dt_ROData.Rows.Count - 1
                dr_ROData = dt_ROData.Rows(i)

                If dr_ROData("OUTL_ID").ToString = myOutlID Then
                    Current_Row = i
                    Fill_Form()
                    Exit For
                End If
            Next
        Else
            Current_Row = 0
            Fill_Form()
        End If

    End Sub

    Private Sub Error_Checks()
        Dim dr_write As DataRow
        Dim i As Integer
        Dim dt_Errores As DataTable
        dt_Errores = QueryView("SELECT * from Errores;")

        If dt_Errores.Rows.Count > 0 Then
            For i = 0 To dt_Errores.Rows.Count - 1
                dr_write = dt_Errores.Rows(0)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Needs an OUTL_TEMPLATE row named NEW STORE. Its columns from index 2 on, except the ID,
    ''' tactic and coordinate columns, are copied as quoted text into a new OUTL_TAC row, with nulls
    ''' written as 0. OUTL_ID and TACTIC_ID are appended last.
    ''' </summary>
    Private Sub Create_New_EDS()
        Dim dtTemplate As New DataTable
        Dim ndr_ROData As DataRow
        Dim NEW_OUTL_ID, i As Integer
        Dim insert_SQL, valuesSql, InsertSq As String
        'Template
        dtTemplate = queryDataTable("SELECT * from OUTL_TEMPLATE Where PLantilla_Name=" & """NEW STORE" & """;")
        ndr_ROData = dtTemplate.Rows(0)
        ' New IDs continue past the highest OUTL_ID found in either OUTL or OUTL_TAC, with 0 when
        ' both are empty. Given a maximum of 120, the new row is written and read back with OUTL_ID
        ' 121.
        NEW_OUTL_ID = NZ(queryView("select max(OUTL_ID) from( Select OUTL_ID from OUTL UNION select OUTL_ID from OUTL_TAC) as tab1;").Rows(0).Item(0), 0)
        NEW_OUTL_ID = NEW_OUTL_ID + 1

        insert_SQL = " insert into OUTL_TAC ("
        valuesSql = " values ("
        For i = 2 To dtTemplate.Columns.Count - 1
            If dtTemplate.Columns(i).ColumnName <> "ID" And
               dtTemplate.Columns(i).ColumnName <> "OUTL_ID" And
               dtTemplate.Columns(i).ColumnName <> "TACTIC_ID" And
               dtTemplate.Columns(i).ColumnName <> "LONX_NUM" And
               dtTemplate.Columns(i).ColumnName <> "LATY_NUM" Then

                insert_SQL = insert_SQL & dtTemplate.Columns(i).ColumnName & ","
                ' Single quotes are doubled so a value such as O'Hara is written as 'O''Hara' and
                ' stays one SQL literal.
                valuesSql = valuesSql & "'" & Replace(CStr(NZ(ndr_ROData(i), 0)), "'", "''") & "',"
            End If
        Next i
        insert_SQL = insert_SQL & "OUTL_ID,"
        valuesSql = valuesSql & NEW_OUTL_ID & ","
        insert_SQL = insert_SQL & "TACTIC_ID)"
        valuesSql = valuesSql & myTacticID & ")"
        InsertSq = insert_SQL & valuesSql
        queryInsert(InsertSq)

        ' After the insert, the new row gets tactic type 2, zeroed volumes and sales, and the
        ' coordinates in fY_coord and fX_coord. It is matched on both OUTL_ID and TACTIC_ID.
        insert_SQL = "UPDATE OUTL_TAC set "
        insert_SQL = insert_SQL & "Tac_Type =2,"
        insert_SQL = insert_SQL & "P1_VOL=0,"
        insert_SQL = insert_SQL & "P3_VOL=0 ,"
        insert_SQL = insert_SQL & "P4_VOL=0 ,"
        insert_SQL = insert_SQL & "P2_VOL=0 ,"
        insert_SQL = insert_SQL & "SALES_LAST_YEAR=0 ,"
        insert_SQL = insert_SQL & "SALES_TWO_YEARS_AGO=0 ,"
        insert_SQL = insert_SQL & "LATY_NUM=" & fY_coord & ","
        insert_SQL = insert_SQL & "LONX_NUM=" & fX_coord & ""
        insert_SQL = insert_SQL & " where OUTL_ID=" & NEW_OUTL_ID & " and TACTIC_ID= " & myTacticID
        queryUpdate(insert_SQL)

        ' dt_ROData is replaced by just the new row, so Current_Row and the icon combo's positions
        ' now refer to this one-row table.
        dt_ROData = QueryView("SELECT * from OUTL_TAC WHERE OUTL_ID=" & NEW_OUTL_ID & " AND TACTIC_ID=" & myTacticID & ";")
        dr_ROData = dt_ROData.Rows(0)
        Fill_Form()

        ' Index 2 matches the Tac_Type of 2 written above, under the BASE_CODE ordering of
        ' Tipo_Tactica.
        Me.Tipo_Tactica.SelectedIndex = 2

        Me.Text = "Store Attributes: " & dr_ROData("OUTL_ID") & " / " & dr_ROData("Outl_Name")
        If dt_ROData.Rows.Count > 0 Then
            ' With the one-row table, the new ID is inserted at position 0 of the icon combo.
            mycomboicon.Items.Insert(dt_ROData.Rows.Count - 1, dr_ROData.Item("OUTL_ID"))
        End If

        REFRES_TACTIC_TREE()
        Me.Cursor = Cursors.Default
    End Sub


End Class

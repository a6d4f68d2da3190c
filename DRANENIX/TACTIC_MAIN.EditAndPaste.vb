' Handles the main tactic form's menu and tree actions. They open the right editor for the active
' tactic based on the study model, rename, copy and delete tactic rows in the database, copy and
' paste a single outlet between tactics, and build OR-joined SQL filters from checked tree nodes.
' Local_Active_TACTIC_ID and Local_Estacion identify the current selection. OUTL_source,
' TAC_ID_SOURCE and StoreCopiedtoClipboard act as a clipboard that TSM_COPY_OUTL_Click fills and
' Paste_TSM_Click reads, so a copy must come before a paste. Most database edits end with
' Load_TREE("TACTIC_DATE") to rebuild the tree, and the node walkers append to the shared
' Utilities.gTacticCheckNodeWhere string, which callers seed with " (".
Imports Syncfusion.Windows.Forms.Tools.MultiColumnTreeView

Partial Public Class TACTIC_MAIN
    Inherits Syncfusion.Windows.Forms.MetroForm

    ''' <summary>
    ''' Opens an editor chosen by Model: JPCST gets frmRO_JP, and LAGAS or NAGAS get the planner
    ''' form when Version1 is 11 or more, otherwise frmGasLat. Every other model only shows a
    ''' message. In each branch the tactic id is handed to the form before iniID and Show.
    ''' </summary>
    Private Sub TSM_EDIT_TAC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_EDIT_TAC.Click
        If Model = "JPCST" Then
            Dim FrmNew2 As New frmRO_JP
            FrmNew2.set_is_a_Tactic(Local_Active_TACTIC_ID)
            FrmNew2.INI(_myBCGmap, _mymainForm)

            FrmNew2.iniID(Local_Estacion)
            FrmNew2.Show()
        ElseIf Model = "CLSUPER" Then
            MsgBox("not yet")
        ElseIf Model = "HOCST" Then
            MsgBox("not yet")
        ElseIf (Model = "LAGAS") Or (Model = "NAGAS") Then
            If Version1 >= 11 Then
                Dim frmTAC As New frmGasLatNew2planner
                frmTAC.is_a_Tactic = Local_Active_TACTIC_ID
                frmTAC.iniID(Local_Estacion, _myBCGmap)
                frmTAC.Show()
            Else
                Dim frmTAC As New frmGasLat
                frmTAC.is_a_Tactic = Local_Active_TACTIC_ID
                frmTAC.iniID(Local_Estacion, _myBCGmap)
                frmTAC.Show()
            End If
        Else
            MsgBox("No form for study:" & Country_name)
        End If
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the folder dialog closes, so the tree reload that follows sees
    ''' whatever the dialog changed.
    ''' </summary>
    Private Sub ChangeFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeFolderToolStripMenuItem.Click
        Dim FrmT As New frmTacticChangeFolder
        FrmT.ini_(Tactic_Name_Exe, Local_Active_TACTIC_ID)
        FrmT.ShowDialog()
        Load_TREE("TACTIC_DATE")
    End Sub

    ''' <summary>
    ''' Renames the active tactic after a Yes confirmation. Cancelling the InputBox returns an empty
    ''' string, which is rejected like a blank name. Any TACTIC row already carrying the new
    ''' description blocks the rename, including the tactic itself when the name is left unchanged.
    ''' </summary>
    Private Sub CambiarNombreToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CambiarNombreToolStripMenuItem1.Click
        Dim SQL2 As String
        Dim sameNameTactics As New DataTable
        Dim NewName As String

        If MessageBox.Show(Me, "Are you sure you want to Rename this Tactic?  This action cannot be undone... ", "Deleting Tactic...", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            NewName = InputBox("Enter new name", "Copying tactic file", Tactic_Name_Exe)
            If NewName = "" Then
                MsgBox("Invalid file name")
                Exit Sub
            End If
            Try
                ' The name is escaped before it is embedded inside the double-quoted string
                ' literal of both the lookup and the update.
                Dim SafeName As String = MySql.Data.MySqlClient.MySqlHelper.EscapeString(NewName)
                sameNameTactics = queryDataTable("Select * From TACTIC Where TACTIC_DESC=""" & SafeName & """;")
                If sameNameTactics.Rows.Count > 0 Then
                    MsgBox("Chosen File Name already exist. Please choose a different name")
                    Exit Sub
                End If

                SQL2 = "Update TACTIC SET TACTIC_DESC=""" & SafeName & """ WHERE TACTIC_ID=" & Local_Active_TACTIC_ID & ";"
                QueryUpdate(SQL2)
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End If
        ' This also runs when the user answers No. The Exit Sub paths inside the Try skip both
        ' this Dispose and the tree reload.
        sameNameTactics.Dispose()

        Load_TREE("TACTIC_DATE")
    End Sub

    ''' <summary>
    ''' Copies the active tactic under a new name: it adds a TACTIC row, copies level1 and level2
    ''' from the source row, then duplicates every OUTL_TAC row of the source under the new id. An
    ''' empty name, including Cancel, does nothing.
    ''' </summary>
    Private Sub CopiarToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopiarToolStripMenuItem1.Click
        Dim SQL As String = ""
        Dim dttact As New DataTable
        Dim dtMax As New DataTable

        Dim NewName As String
        Dim reader2 As DataTable
        Dim c As DataColumn

        NewName = InputBox("Enter new name", "Copying tactic file", Tactic_Name_Exe)
        If NewName = "" Then
            Exit Sub
        End If

        Try
            Dim SafeName As String = MySql.Data.MySqlClient.MySqlHelper.EscapeString(NewName)
            dttact = queryDataTable("Select * From TACTIC Where TACTIC_DESC=""" & SafeName & """;")
            If dttact.Rows.Count > 0 Then
                MsgBox("Chosen File Name Already exist. Please choose a different name")
                Exit Sub
            End If

            ' The new id is the largest positive TACTIC_ID plus one, and NZ turns an empty table
            ' into 0, so the first tactic gets 1. For example, a maximum of 41 gives the copy id
            ' 42.
            dtMax = queryDataTable("SELECT Max(TACTIC_ID) AS MaxOfOUTL_ID FROM TACTIC WHERE TACTIC_ID>0;")

            QueryInsert("Insert into TACTIC (UserID,TACTIC_ID, TACTIC_DESC) Values (" & ApplicationUserID & "," & NZ(dtMax.Rows(0).Item(0), 0) + 1 & ", """ & SafeName & """)")
            ' Multi-table update that pairs the new row with the source row (alias t2) to copy the
            ' two level columns.
            QueryUpdate("update TACTIC, TACTIC as t2 set TACTIC.level1= t2.level1, TACTIC.level2=t2.level2 where TACTIC.tactic_id=" & NZ(dtMax.Rows(0).Item(0), 0) + 1 & " and t2.tactic_id=" & Local_Active_TACTIC_ID)

            'Select the columns name to populate.
            reader2 = QueryView("Select * from OUTL_TAC limit 0")
            SQL = "Insert Into OUTL_TAC ( "

            For Each c In reader2.Columns()
                If Not (c.ColumnName = "ID") Then
                    SQL = SQL & "`" & c.ColumnName & "`,"
                End If
            Next

            ' Drops the trailing comma left by the loop.
            SQL = Microsoft.VisualBasic.Left(SQL, Len(SQL) - 1)
            SQL = SQL & " ) Select "

            ' Builds the select list: TACTIC_ID becomes the literal new id and every other column
            ' is copied as is. With columns ID, TACTIC_ID, OUTL_ID, a source id of 7 and a new id
            ' of 42, the result is "Insert Into OUTL_TAC ( `TACTIC_ID`,`OUTL_ID` ) Select
            ' 42,`OUTL_ID` From OUTL_TAC Where TACTIC_ID=7;".
            For Each c In reader2.Columns()
                If c.ColumnName = "TACTIC_ID" Then ' TACTIC_ID
                    SQL = SQL & dtMax.Rows(0).Item(0) + 1 & ","
                ElseIf c.ColumnName = "ID" Then
                    GoTo Continue1
                Else
                    SQL = SQL & "`" & c.ColumnName & "`,"
                End If
Continue1:
            Next

            SQL = Microsoft.VisualBasic.Left(SQL, Len(SQL) - 1) & " From OUTL_TAC Where TACTIC_ID=" & Local_Active_TACTIC_ID & ";"
            QueryInsert(SQL)

            Load_TREE("TACTIC_DATE")

            MsgBox("Tactic successfully copied...")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        dttact.Dispose()
        dtMax.Dispose()
    End Sub

    ''' <summary>
    ''' Child rows in OUTL_TAC and VVSR_TAC are deleted before the TACTIC row itself. The tree is
    ''' then updated by removing Nodetodelete from its parent instead of calling Load_TREE.
    ''' </summary>
    Private Sub EliminarToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarToolStripMenuItem1.Click
        Dim dta As New DataTable

        If MessageBox.Show(Me, "Are you sure you want to delete this Tactic?  This action cannot be undone... ", "Deleting Tactic...", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try

                QueryDelete("Delete From OUTL_TAC Where TACTIC_ID=" & Local_Active_TACTIC_ID)
                QueryDelete("Delete From VVSR_TAC Where TACTIC_ID=" & Local_Active_TACTIC_ID)
                QueryDelete("Delete From TACTIC Where TACTIC_ID=" & Local_Active_TACTIC_ID)

                Nodetodelete.Parent.Nodes.Remove(Nodetodelete)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Pastes the outlet held in the clipboard fields into the active tactic. It refuses when the
    ''' source row is gone or when the destination already has an outlet at the same coordinates.
    ''' The destination OUTL_ID starts as the source id and may be renumbered below.
    ''' </summary>
    Private Sub Paste_TSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Paste_TSM.Click
        Dim dataToinsert As DataTable
        Dim c As DataColumn

        Dim dp As DataTable
        Dim dttact As New DataTable
        Dim OUTL_Dest As Integer = OUTL_source

        dp = queryDataTable("Select TACTIC_ID, outl_id, laty_num, lonx_num, Tac_Type From OUTL_TAC Where OUTL_ID=" & OUTL_source & " And TACTIC_ID=" & TAC_ID_SOURCE)

        If dp.Rows.Count = 0 Then
            MsgBox("Error: No outlet copied or outlet " & OUTL_source & " not found...Outlet was not pasted.")
            Exit Sub
        End If

        ' The count query always returns one row, so Rows(0) exists even when there is no match.
        Dim dp_ex As DataTable = queryDataTable("Select count(*) From OUTL_TAC Where laty_num=" & dp.Rows(0).Item("laty_num") & " and lonx_num =" & dp.Rows(0).Item("lonx_num") & " And TACTIC_ID=" & Local_Active_TACTIC_ID)

        If dp_ex.Rows(0).Item(0) > 0 Then
            MsgBox("Error: You are trying to add an outlet with duplicate coordinates...Outlet " & OUTL_source & " was not pasted.")
            Exit Sub
        End If

        If dp.Rows.Count > 0 Then
            ' For Tac_Type 2, an id clash in the destination is resolved by renumbering only when
            ' the id is at or above a threshold: 90000 for JPCST and 10000 for every other model.
            ' Lower ids are rejected. For example, JPCST outlet 90005 clashing in a tactic whose
            ' maximum OUTL_ID is 90012 is pasted as 90013.
            If dp.Rows(0).Item("Tac_Type") = 2 Then
                Dim dtt As DataTable

                dtt = queryDataTable("SELECT OUTL_ID FROM OUTL_TAC Where outl_id=" & OUTL_Dest & " and TACTIC_ID=" & Local_Active_TACTIC_ID)

                If (Model = "LAGAS") Or (Model = "NAGAS") Then
                    If dtt.Rows.Count > 0 Then
                        If OUTL_Dest >= 10000 Then
                            dttact = queryDataTable("SELECT Max(OUTL_TAC.OUTL_ID) AS MaxOfOUTL_ID FROM OUTL_TAC Where TACTIC_ID=" & Local_Active_TACTIC_ID)
                            OUTL_Dest = dttact.Rows(0).Item("MaxOfOUTL_ID") + 1
                        Else
                            MsgBox("Error: You are trying to add an outlet that alredy exist in the tactic...Outlet was not pasted.")
                            Exit Sub
                        End If
                    Else

                    End If
                ElseIf Model = "JPCST" Then
                    If dtt.Rows.Count > 0 Then
                        If OUTL_Dest >= 90000 Then
                            dttact = queryDataTable("SELECT Max(OUTL_TAC.OUTL_ID) AS MaxOfOUTL_ID FROM OUTL_TAC Where TACTIC_ID=" & Local_Active_TACTIC_ID)
                            OUTL_Dest = dttact.Rows(0).Item("MaxOfOUTL_ID") + 1
                        Else
                            MsgBox("Error: You are trying to add an outlet that alredy exist in the tactic...Outlet was not pasted.")
                            Exit Sub
                        End If
                    Else

                    End If
                Else
                    If dtt.Rows.Count > 0 Then
                        If OUTL_Dest >= 10000 Then
                            dttact = queryDataTable("SELECT Max(OUTL_TAC.OUTL_ID) AS MaxOfOUTL_ID FROM OUTL_TAC Where TACTIC_ID=" & Local_Active_TACTIC_ID)
                            OUTL_Dest = dttact.Rows(0).Item("MaxOfOUTL_ID") + 1
                        Else
                            MsgBox("Error: You are trying to add an outlet that alredy exist in the tactic...Outlet was not pasted.")
                            Exit Sub
                        End If
                    Else

                    End If
                End If

            Else
                'STORE
                Dim dtt As DataTable
                dtt = queryDataTable("SELECT OUTL_ID FROM OUTL_TAC Where outl_id=" & OUTL_Dest & " and TACTIC_ID=" & Local_Active_TACTIC_ID)
                If dtt.Rows.Count > 0 Then
                    MsgBox("Store cannot be added since it already exist in Tactic...")
                    Exit Sub

                End If

            End If

        Else

        End If

        Try

            ' The column list is built with a leading space before each name and then uppercased,
            ' so " TACTIC_ID," and " OUTL_ID," can be matched exactly and swapped for literals in
            ' the select list. The swap needs the trailing comma, so it only applies to a column
            ' that is not last. For example, " TACTIC_ID, OUTL_ID, LATY_NUM" with destination
            ' tactic 12 and id 90013 becomes "12,90013, LATY_NUM".
            dataToinsert = QueryView("select * from OUTL_TAC limit 0")

            Dim SQL_Columns As String = ""
            For Each c In dataToinsert.Columns()
                If Not (c.ColumnName = "ID") Then
                    SQL_Columns = SQL_Columns + " " + c.ColumnName + ","
                End If
            Next

            SQL_Columns = SQL_Columns.Substring(0, SQL_Columns.Length - 1)
            SQL_Columns = SQL_Columns.ToUpper


            QueryInsert("Insert Into OUTL_TAC" & " " & " (" & SQL_Columns & ") " & _
                        " Select " & SQL_Columns.Replace(" TACTIC_ID," & "", Local_Active_TACTIC_ID & ",").Replace(" OUTL_ID," & "", OUTL_Dest & "," & "") & " " & _
                        " From OUTL_TAC where TACTIC_ID=" & TAC_ID_SOURCE & " And OUTL_ID=" & OUTL_source & ";")
            ' After a paste into a positive tactic id, that tactic's CR rows are deleted.
            If Local_Active_TACTIC_ID > 0 Then
                QueryDelete("delete from CR where tactic_id=" & Local_Active_TACTIC_ID)
            End If

            ' Clearing the clipboard means a second paste finds no source row until the next copy.
            ' An exception exits before this point and also skips the tree reload.
            OUTL_source = 0
            StoreCopiedtoClipboard = False

            MsgBox("STORE was added")

        Catch ex As Exception
            MsgBox("error encountered. No able to insert OUTL: " & ex.ToString)
            Exit Sub

        End Try

        Load_TREE("TACTIC_DATE")
    End Sub

    ''' <summary>
    ''' Only records the current outlet and tactic as the paste source. Nothing is read from the
    ''' database until the paste.
    ''' </summary>
    Private Sub TSM_COPY_OUTL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_COPY_OUTL.Click
        OUTL_source = Local_Estacion
        TAC_ID_SOURCE = Local_Active_TACTIC_ID
        StoreCopiedtoClipboard = True

    End Sub

    Private Sub TacticReviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TacticReviewToolStripMenuItem.Click
        Try


            Dim frmT As New MARKET_REVIEW
            frmT.ini_(0, _myBCGmap, Local_Active_TACTIC_ID)
            frmT.Show()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TSM_TAC_CHANGES_RPT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_TAC_CHANGES_RPT.Click
        If Model = "LAGAS" Or Model = "NAGAS" Then
            Dim FrmPager As frmOnePAGER = New frmOnePAGER

            FrmPager.is_a_Tactic = Local_Active_TACTIC_ID
            FrmPager.iniID(Local_Estacion)
            FrmPager.Show()

        ElseIf Model = "JPCST" Then

            MsgBox("Needs to be developed")
        End If
    End Sub

    ''' <summary>
    ''' Builds an OUTL_ID filter from checked level-4 nodes. Walking starts at the children of each
    ''' root node. Two appended ids give " ( OUTL_ID = 5 Or OUTL_ID = 9 Or"; cutting the last two
    ''' characters and adding ")" yields " ( OUTL_ID = 5 Or OUTL_ID = 9 )".
    ''' </summary>
    Private Sub AutomaticTacticSelectedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Utilities.gTacticCheckNodeWhere = " ("
        For Each SelectedNode As TreeNodeAdv In MultiColumnTreeView1.Nodes

            GetSelectedNodesOUTL(SelectedNode.Nodes)

        Next
        ' If nothing was appended, the string is still its " (" seed, so no node was checked.
        If Utilities.gTacticCheckNodeWhere = " (" Then
            MsgBox("No nodes selected")
            Exit Sub
        End If

        Utilities.gTacticCheckNodeWhere = Utilities.gTacticCheckNodeWhere.Substring(0, Utilities.gTacticCheckNodeWhere.Length - 2)
        Utilities.gTacticCheckNodeWhere = Utilities.gTacticCheckNodeWhere + ")"

        Dim FrmTACTIC As New frmAutoTactics2
        FrmTACTIC.Ini_(Utilities.gTacticCheckNodeWhere)
        FrmTACTIC.Show()
    End Sub

    ''' <summary>
    ''' Depth-first walk that appends one "OUTL_ID = tag Or" term per checked level-4 node. It keeps
    ''' descending below matching nodes as well.
    ''' </summary>
    Private Sub GetSelectedNodesOUTL(ByVal nodes As TreeNodeAdvCollection)

        For Each n As TreeNodeAdv In nodes
            If n.Checked And n.Level = 4 Then
                Utilities.gTacticCheckNodeWhere = Utilities.gTacticCheckNodeWhere & " OUTL_ID = " & n.Tag & " Or"
            End If
            GetSelectedNodesOUTL(n.Nodes)
        Next
    End Sub

    Private Sub NodosCheckRecursive(ByVal n As TreeNodeAdv, ByVal check As Boolean)
        n.Checked = check
        For Each ni As TreeNodeAdv In n.Nodes
            NodosCheckRecursive(ni, check)
        Next
    End Sub

    ''' <summary>
    ''' Setting Checked on child nodes raises AfterCheck again. flagCheckNode makes those nested
    ''' events skip the cascade so only the user's click propagates. Level-4 nodes never cascade to
    ''' their children.
    ''' </summary>
    Private Sub MultiColumnTreeView1_AfterCheck(ByVal sender As System.Object, ByVal e As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvEventArgs) Handles MultiColumnTreeView1.AfterCheck
        If flagCheckNode = False Then
            flagCheckNode = True
            If e.Node.Level <> 4 Then
                NodosCheckRecursive(e.Node, e.Node.Checked)
            End If
            flagCheckNode = False
        End If

        ' Rebuilds the filter only to decide whether the run menu item should be visible, then
        ' clears the shared string.
        Utilities.gTacticCheckNodeWhere = " ("
        For Each SelectedNode As TreeNodeAdv In MultiColumnTreeView1.Nodes

            GetSelectedNodesOUTL(SelectedNode.Nodes)

        Next
        If Utilities.gTacticCheckNodeWhere = " (" Then
            RunSelectedToolStripMenuItem1.Visible = False
        Else
            RunSelectedToolStripMenuItem1.Visible = True
        End If

        Utilities.gTacticCheckNodeWhere = "" 'Reset Global Variables

    End Sub

    ''' <summary>
    ''' Works on standard TreeNode rather than TreeNodeAdv. It adds each descendant's Tag in
    ''' pre-order into the caller's list, and the parent's own Tag is not included.
    ''' </summary>
    Public Sub GetAllChildren(ByVal parentNode As TreeNode, ByVal nodes As List(Of String))
        For Each childNode As TreeNode In parentNode.Nodes()
            nodes.Add(childNode.Tag)
            GetAllChildren(childNode, nodes)
        Next
    End Sub

    Private Sub RunSelectedToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunSelectedToolStripMenuItem1.Click
        'Verifica si la tactica ya esta procesando
        messageError = ""

        ' Runs only after a Yes answer and when verifyRunningTactic returns True. The count is
        ' reset before the walk so countSelectedTactics and the filter string both reflect this
        ' selection when runManyTactis is called.
        If MessageBox.Show(Me, "Do you want to run these tactics?  ", "Running...", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If verifyRunningTactic() Then
                countSelectedTactics = 0

                Utilities.gTacticCheckNodeWhere = " ("
                For Each SelectedNode As TreeNodeAdv In MultiColumnTreeView1.Nodes

                    GetSelectedNodesTactic(SelectedNode.Nodes)

                Next

                runManyTactis()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Same walk as GetSelectedNodesOUTL but emits TACTIC_ID terms and increments
    ''' countSelectedTactics for each checked level-4 node.
    ''' </summary>
    Private Sub GetSelectedNodesTactic(ByVal nodes As TreeNodeAdvCollection)

        For Each n As TreeNodeAdv In nodes
            If n.Checked And n.Level = 4 Then
                Utilities.gTacticCheckNodeWhere = Utilities.gTacticCheckNodeWhere & " TACTIC_ID = " & n.Tag & " Or"
                countSelectedTactics += 1
            End If
            GetSelectedNodesTactic(n.Nodes)
        Next

    End Sub

    Private Sub LocVolToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LocVolToolStripMenuItem.Click

        ' Passes only the active tactic id; the rest of the work happens inside LocationSelected.
        LocationSelected(Local_Active_TACTIC_ID)


    End Sub


End Class

' Merges two or more tactics chosen in the tree into one new tactic. The click handler has
' GetSelectedNodesTactic walk the children of each top-level node, which fills the shared
' countSelectedTactics counter and the gTacticCheckNodeWhere clause. That clause then filters
' every later query on OUTL_TAC. After the user names the tactic, the handler checks that the name
' is unused and that the selected rows share no OUTL_ID or position. It then inserts a TACTIC row,
' copies the selected OUTL_TAC rows under the new id, and reloads the tree. The other handlers
' pass menu clicks on to routines of the form.
Imports System.IO
Imports Syncfusion.Windows.Forms.Tools
Imports MySql.Data.MySqlClient

Partial Public Class TACTIC_MAIN
    Inherits Syncfusion.Windows.Forms.MetroForm



    Private Sub MergeSelectedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MergeSelectedToolStripMenuItem.Click


        messageError = ""


        If MessageBox.Show(Me, "Do you want to merge these tactics?  ", "Running...", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            ' Both the counter and the clause are shared with GetSelectedNodesTactic, so they are
            ' reset before the walk; otherwise a second merge would add to the previous selection.
            countSelectedTactics = 0
            gTacticCheckNodeWhere = " ("
            For Each nodeHomeTree As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv In MultiColumnTreeView1.Nodes
                GetSelectedNodesTactic(nodeHomeTree.Nodes)

            Next
            ' The clause is left unclosed on this path; the next run rebuilds it from scratch.
            If countSelectedTactics < 2 Then
                MsgBox("Please select at least 2 tactics")
                Exit Sub
            End If


            ' Cuts the last two characters from the clause built during the walk, then closes the
            ' parenthesis opened above.
            gTacticCheckNodeWhere = gTacticCheckNodeWhere.Substring(0, gTacticCheckNodeWhere.Length - 2)

            gTacticCheckNodeWhere &= ")"

            Dim dt, dt1 As New DataTable
            Dim new_id As Integer
            Dim NewFileName As String = InputBox("Enter new name", "Merging tactic file", "")
            ' An empty name, including the one InputBox returns on Cancel, ends the merge with no
            ' change.
            If NewFileName = "" Then

            Else
                Try
                    dt = BD.queryDataTable("Select * From TACTIC Where TACTIC_DESC=""" & MySqlHelper.EscapeString(NewFileName) & """;")
                    If dt.Rows.Count > 0 Then
                        MsgBox("Chosen File Name already exist. Please choose a different name")
                        Exit Sub
                    Else

                        dt1 = BD.queryDataTable("SELECT Max(TACTIC_ID) AS MaxOfOUTL_ID FROM TACTIC WHERE TACTIC_ID>0;")
                        ' NZ turns the NULL from a TACTIC table with no positive ids into 0, so
                        ' the first tactic gets id 1; with a highest id of 7 the new tactic gets
                        ' 8.
                        new_id = NZ(dt1.Rows(0).Item(0), 0) + 1


                        '  check that there is not the same outl id
                        Dim sqlview As String
                        Dim dt2 As DataTable
                        ' Counts each OUTL_ID over the rows of all selected tactics; a count above
                        ' 1 means the merged tactic would hold that id twice. Only the first such
                        ' id is shown.
                        sqlview = "Select OUTL_ID, COUNT(*) AS COUNT1 From OUTL_TAC Where (" & gTacticCheckNodeWhere & " ) GROUP BY OUTL_ID having COUNT(*)>1;"
                        dt2 = BD.QueryView(sqlview)
                        If dt2.Rows.Count > 0 Then
                            ' there are some outl with the same id
                            MsgBox("There are OUTL with the same OUTL ID ( " & dt2.Rows(0).Item(0) & " ). Please check before merging")

                            Exit Sub

                        End If

                        '  check that there is not the same position
                        sqlview = "Select laty_num, lonx_num , COUNT(*) AS COUNT1 From OUTL_TAC Where (" & gTacticCheckNodeWhere & " ) GROUP BY laty_num, lonx_num  having COUNT(*)>1;"
                        ' The same check by latitude and longitude pair, reporting only the first
                        ' shared position.
                        dt2 = BD.QueryView(sqlview)
                        If dt2.Rows.Count > 0 Then
                            ' there are some outl with the same lat - long
                            MsgBox("There are OUTL in the same position ( " & dt2.Rows(0).Item(0) & "," & dt2.Rows(0).Item(1) & " ). Please check before merging")

                            Exit Sub

                        End If
                        'create the new tactic
                        BD.QueryInsert("Insert into TACTIC (UserID,TACTIC_ID, TACTIC_DESC) Values (" & ApplicationUserID & "," & new_id & ", """ & MySqlHelper.EscapeString(NewFileName) & """)")
                        'create the new OUTL_TAC
                        Dim sql As String
                        sql = ""
                        Dim dt6 As DataTable
                        ' LIMIT 0 returns no rows but still gives the column list of OUTL_TAC, so
                        ' the copy follows the table's current columns.
                        dt6 = BD.QueryView("Select * from OUTL_TAC limit 0")
                        sql = "Insert Into OUTL_TAC ( "
                        For Each column As DataColumn In dt6.Columns

                            ' ID is left out of both the target list and the SELECT list, so
                            ' copied rows don't carry their source IDs.
                            If column.ColumnName <> "ID" Then
                                sql &= "`" & column.ColumnName & "`,"
                            End If
                        Next

                        ' Strings.Left drops the trailing comma. Both loops walk the same columns
                        ' in the same order, so each selected value lands in its matching target
                        ' column.
                        sql = Strings.Left(sql, Len(sql) - 1) & " ) Select "
                        For Each column As DataColumn In dt6.Columns
                            If column.ColumnName = "TACTIC_ID" Then
                                ' Each copied row gets new_id in place of its TACTIC_ID, which
                                ' moves it under the new tactic.
                                sql &= new_id & ","
                            ElseIf column.ColumnName = "ID" Then
                            Else
                                sql &= "`" & column.ColumnName & "`,"
                            End If

                        Next

                        ' The same WHERE clause used by the duplicate checks picks the rows to
                        ' copy.
                        sql = Strings.Left(sql, Len(sql) - 1) & " From OUTL_TAC Where  " & gTacticCheckNodeWhere & ";"
                        BD.QueryInsert(sql)

                        'now change the directory
                        Dim frm = New frmTacticChangeFolder()
                        ' The new name and id go to the folder dialog before it is shown modally;
                        ' the tree is reloaded only after the dialog closes.
                        frm.ini_(NewFileName, new_id)
                        frm.ShowDialog()


                        Call Load_TREE("TACTIC_DATE")


                        MsgBox("Tactic successfully merged...")


                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
            End If
            ' dt and dt1 were created as empty tables where they were declared, so these calls
            ' still work when the name step was skipped.
            dt.Dispose()
            dt1.Dispose()
        End If

    End Sub

    Private Sub TacticSummaryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TacticSummaryToolStripMenuItem.Click


        Call SummarySelected()


    End Sub

    ''' <summary>
    ''' These handlers only forward the click; the 0 passed to RealSelected and LocationSelected is
    ''' interpreted by those routines.
    ''' </summary>
    Private Sub RealToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RealToolStripMenuItem.Click


        Call RealSelected(0)


    End Sub

    Private Sub LocationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LocationToolStripMenuItem.Click

        Call LocationSelected(0)
    End Sub

End Class

' Handles the tactic tree on the main tactic form: running one tactic or every checked tactic
' node, building trade areas, opening graph, summary, result, outlet and share windows, searching
' the tree and deleting an outlet from a tactic. Multi-node commands walk the tree and collect
' checked nodes into the shared filter text gTacticCheckNodeWhere, or count them down through
' countSelectedTactics. Before each run, the shared progress bar and status label fields are
' pointed at this form's strip controls, and afterwards they are set back to Nothing. After a run,
' the RUNNNG_TACTIC column in SETTINGS is set back to 0. Local_Active_TACTIC_ID holds the tactic
' that the single-tactic commands act on.
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.ToolTips
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET
Imports System.Data.OleDb
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.XlsIO
Imports System.IO.StringReader
Imports System.IO.StringWriter
Imports Syncfusion.Grid
Imports Syncfusion.GridConverter
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Imports GoogleDirections
Imports DRANENIX.Geodesic
Imports GoogleStreetView
Partial Public Class TACTIC_MAIN
    Inherits Syncfusion.Windows.Forms.MetroForm


    ''' <summary>
    ''' A tacticID of 0 builds a filter from the checked tree nodes, and any other value filters on
    ''' that one tactic; both open the graph window in LOC_VOL mode.
    ''' </summary>
    Public Sub LocationSelected(ByVal tacticID As Integer)
        If tacticID = 0 Then
            gTacticCheckNodeWhere = " ("
            For Each MCtreeNode As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv In MultiColumnTreeView1.Nodes
                GetSelectedNodesTactic(MCtreeNode.Nodes)
            Next
            ' The empty-selection check must come before the trim below, because trimming two
            ' characters from " (" would leave an empty string, and the filter would become just
            ' ")".
            If (gTacticCheckNodeWhere = " (") Then
                MsgBox("No nodes selected")
                Exit Sub
            End If
            ' Drops the last two characters of the collected text and then closes the parenthesis,
            ' so the filter reads " (" plus the collected conditions plus ")".
            gTacticCheckNodeWhere = gTacticCheckNodeWhere.Substring(0, gTacticCheckNodeWhere.Length - 2)
            gTacticCheckNodeWhere += ")"
            Try
                Dim f2 As New frmGraphicStrategia
                f2.setWhere(gTacticCheckNodeWhere, "LOC_VOL")
                f2.Show()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            Dim f2 As New frmGraphicStrategia
            f2.setWhere("tactic_id=" & tacticID, "LOC_VOL")
            f2.Show()
        End If

    End Sub
    ''' <summary>
    ''' Runs for the stored active tactic, so an active ID of 0 or less falls through to the
    ''' checked-node filter.
    ''' </summary>
    Private Sub RealVolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RealVolToolStripMenuItem.Click
        RealSelected(Local_Active_TACTIC_ID)
    End Sub
    ''' <summary>
    ''' Works like LocationSelected with CALC_VOL mode, but only a positive ID takes the
    ''' single-tactic path; 0 or a negative ID uses the checked nodes.
    ''' </summary>
    Public Sub RealSelected(tactic_id As Integer)
        If tactic_id > 0 Then
            Dim f2 As New frmGraphicStrategia
            f2.setWhere("tactic_id=" & tactic_id, "CALC_VOL")
            f2.Show()
            Exit Sub
        End If
        gTacticCheckNodeWhere = " ("
        For Each MCtreeNode As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv In MultiColumnTreeView1.Nodes
            GetSelectedNodesTactic(MCtreeNode.Nodes)
        Next
        If (gTacticCheckNodeWhere = " (") Then
            MsgBox("No nodes selected")
            Exit Sub
        End If
        gTacticCheckNodeWhere = gTacticCheckNodeWhere.Substring(0, gTacticCheckNodeWhere.Length - 2)
        gTacticCheckNodeWhere += ")"
        Try
            Dim f2 As New frmGraphicStrategia
            f2.setWhere(gTacticCheckNodeWhere, "CALC_VOL")
            f2.Show()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub SummaryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SummaryToolStripMenuItem.Click
        Try
            Dim frm As New FRM_NB_SUMMARY
            ' The filter is qualified with the VVSR_TAC table, unlike the plain tactic_id filters
            ' passed to the graph window.
            frm.ini_("(VVSR_TAC.TACTIC_ID = " & Local_Active_TACTIC_ID & ")")
            frm.Show()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' With no checked nodes, an empty filter is passed to the summary window instead of an error
    ''' being shown.
    ''' </summary>
    Public Sub SummarySelected()
        gTacticCheckNodeWhere = " ("
        For Each MCtreeNode As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv In MultiColumnTreeView1.Nodes
            GetSelectedNodesTactic(MCtreeNode.Nodes)
        Next
        If (gTacticCheckNodeWhere = " (") Then

            Dim frm As New FRM_NB_SUMMARY
            frm.ini_("")
            frm.Show()
        Else
            gTacticCheckNodeWhere = gTacticCheckNodeWhere.Substring(0, gTacticCheckNodeWhere.Length - 2)
            gTacticCheckNodeWhere += ")"

            Dim frm As New FRM_NB_SUMMARY
            frm.ini_(gTacticCheckNodeWhere)
            frm.Show()

        End If
        ' The shared filter is cleared here, unlike in LocationSelected and RealSelected, which
        ' leave their last filter in place.
        gTacticCheckNodeWhere = ""

    End Sub
    ''' <summary>
    ''' Walks the whole subtree depth first. Every checked level-4 node is unchecked and counted
    ''' down before its trade area is built, so a later walk does not process it again. Children of
    ''' every node are still visited.
    ''' </summary>
    Public Sub GetSelectedNodesTradeAreaDefinition(nodes As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvCollection, ByVal percent As Single)
        For Each MCtreeNode As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv In nodes
            If (MCtreeNode.Checked And MCtreeNode.Level = 4) Then
                MCtreeNode.Checked = False
                MyProgessBarTactic = ToolStripProgressBar1
                mystatusStripTactic = TS_LBL_TACTC
                countSelectedTactics -= 1
                MyProgessBarTactic = ToolStripProgressBar1
                mystatusStripTactic = TS_LBL_TACTC
                ' The True flag marks a batch call; the single-tactic button passes False.
                createAreaTopPercent(MCtreeNode.Tag, percent, True)
            End If
            GetSelectedNodesTradeAreaDefinition(MCtreeNode.Nodes, percent)
        Next
    End Sub
    ''' <summary>
    ''' Same walk as the trade-area version, but it runs the tactic for each checked level-4 node. A
    ''' failed run only shows a message, and the walk goes on to the remaining nodes.
    ''' </summary>
    Public Sub GetSelectedNodesRun(nodes As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvCollection)
        For Each MCtreeNode As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv In nodes
            If (MCtreeNode.Checked And MCtreeNode.Level = 4) Then
                MCtreeNode.Checked = False
                MyProgessBarTactic = ToolStripProgressBar1
                mystatusStripTactic = TS_LBL_TACTC
                countSelectedTactics -= 1
                MyProgessBarTactic = ToolStripProgressBar1
                mystatusStripTactic = TS_LBL_TACTC
                If Modelo.Run_INI_Convenience_ratings(Me, MyProgessBarTactic, mystatusStripTactic, MCtreeNode.Tag, True, My.Settings.ATCF, Language) Then
                Else
                    MsgBox("Tactic did not execute properly...  Please review inputs and run it again.")
                End If
            End If
            GetSelectedNodesRun(MCtreeNode.Nodes)
        Next
    End Sub
    ''' <summary>
    ''' With no checked tactics, it only clears the running flag and the shared controls. Otherwise
    ''' it walks the children of each top-level node, so top-level nodes are never themselves run.
    ''' </summary>
    Public Sub runManyTactis()
        Me.Cursor = Cursors.WaitCursor
        If (countSelectedTactics = 0) Then
            BD.QueryUpdate("update SETTINGS set RUNNNG_TACTIC=0")
            Cursor.Current = Cursors.Default
            MyProgessBarTactic = Nothing
            mystatusStripTactic = Nothing
            MsgBox("Finished")
        Else
            For Each MCtreeNode As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv In MultiColumnTreeView1.Nodes
                GetSelectedNodesRun(MCtreeNode.Nodes)
            Next
            ' The running flag is cleared once after the whole batch, whether or not the single
            ' runs succeeded.
            BD.QueryUpdate("update SETTINGS set RUNNNG_TACTIC=0")
            MyProgessBarTactic = Nothing
            mystatusStripTactic = Nothing
            MsgBox("Finished")

        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Same structure as runManyTactis, but it builds trade areas with the given percent and does
    ''' not touch SETTINGS.
    ''' </summary>
    Public Sub runManyTradeAreaDefinition(ByVal percent As Single)
        Me.Cursor = Cursors.WaitCursor
        If (countSelectedTactics = 0) Then

            Cursor.Current = Cursors.Default
            MyProgessBarTactic = Nothing
            mystatusStripTactic = Nothing
            MsgBox("Finished")
        Else
            For Each MCtreeNode As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv In MultiColumnTreeView1.Nodes
                GetSelectedNodesTradeAreaDefinition(MCtreeNode.Nodes, percent)
            Next

            MyProgessBarTactic = Nothing
            mystatusStripTactic = Nothing
            MsgBox("Finished")

        End If

        Me.Cursor = Cursors.Default
    End Sub
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ejecutar_Tactic_TSB.Click
        ' OrElse short-circuits, so Tag is read only when a node is selected, and ToString only
        ' when Tag is not Nothing.
        If MultiColumnTreeView1.SelectedNode Is Nothing OrElse MultiColumnTreeView1.SelectedNode.Tag Is Nothing OrElse (MultiColumnTreeView1.SelectedNode.Tag).ToString.Length = 0 Then
            MsgBox("Must select a tactic node")
            Exit Sub
        End If
        If (Not (MultiColumnTreeView1.SelectedNode.Level = 4)) Then
            MsgBox("Must select a tactic node")
            Exit Sub
        End If
        start_run()
    End Sub
    ''' <summary>
    ''' Swaps the run button for the running indicator for the length of the run, and swaps them
    ''' back on both the normal and the exception path.
    ''' </summary>
    Public Sub start_run()
        Me.Cursor = Cursors.WaitCursor
        Try
            Ejecutar_Tactic_TSB.Visible = False
            TS_BTN_Running.Visible = True

            If (MultiColumnTreeView1.SelectedNode Is Nothing) Then
                MsgBox("A tactic folder must be selected for this option...")
            ElseIf (MultiColumnTreeView1.SelectedNode.Level = 4) Then
                Tactic_Name_Exe = MultiColumnTreeView1.SelectedNode.Text
                ' The active tactic ID is stored before the confirmation prompt, so it changes
                ' even when the user answers No.
                Local_Active_TACTIC_ID = MultiColumnTreeView1.SelectedNode.Tag
                If (MessageBox.Show(Me, "Do you want to run " & Tactic_Name_Exe, "Running...", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then

                    ' The run and the flag reset below happen only when verifyRunningTactic
                    ' returns True.
                    If verifyRunningTactic() = True Then
                        MyProgessBarTactic = ToolStripProgressBar1
                        mystatusStripTactic = TS_LBL_TACTC
                        TS_LBL_TACTC.Visible = True
                        TS_LBL_TACTC.Text = "Execution starts..."
                        ' Lets the form repaint so the "Execution starts..." label shows before
                        ' the long run blocks the UI thread.
                        Application.DoEvents()

                        ' False marks a single run, in contrast to the True passed by the batch
                        ' walk.
                        If Modelo.Run_INI_Convenience_ratings(Me, MyProgessBarTactic, mystatusStripTactic, Local_Active_TACTIC_ID, False, My.Settings.ATCF, Language) Then
                        Else
                            ToolStripProgressBar1.Visible = False
                            ToolStripProgressBar1.Enabled = False
                            ToolStripProgressBar1.Value = 0
                            MsgBox("Tactic did not execute properly...  Please review inputs and run it again.")
                        End If
                        ' The running flag is cleared after both a successful and a failed run.
                        BD.QueryUpdate("update SETTINGS set RUNNNG_TACTIC=0")
                    End If
                End If

            Else
                MsgBox("You must select a tactic folder to execute a simulation...")
            End If
            MyProgessBarTactic = Nothing
            mystatusStripTactic = Nothing

            Ejecutar_Tactic_TSB.Visible = True
            TS_BTN_Running.Visible = False

        Catch ex As Exception
            MyProgessBarTactic = Nothing
            mystatusStripTactic = Nothing
            Ejecutar_Tactic_TSB.Visible = True
            TS_BTN_Running.Visible = False
            MsgBox(ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' With no node selected, SelectedNode.Tag throws; the Catch below turns that into a message
    ''' box.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtn_View_results.Click
        Try
            If (MultiColumnTreeView1.SelectedNode.Tag).ToString.Length = 0 Then
                MsgBox("Must select a tactic node")
                Exit Sub
            End If
            If (Not (MultiColumnTreeView1.SelectedNode.Level = 4)) Then
                MsgBox("Must select a tactic node")
                Exit Sub
            End If

            With New frmViewTactic
                ._INI(_myBCGmap, MultiColumnTreeView1.SelectedNode.Tag, 255)
                .Show()
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub EjecutarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EjecutarToolStripMenuItem.Click
        ' Goes straight to start_run without the Tag checks done by the toolbar button; start_run
        ' still checks for a missing node and for level 4.
        start_run()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtn_Refresh.Click
        ' Uses the same argument as the Date sort menu item.
        Load_TREE("TACTIC_DATE")
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtn_Visualize.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' There is no level check here, so any node's Tag is converted to the tactic ID; a Tag
            ' that does not convert throws and is reported by the Catch.
            Local_Active_TACTIC_ID = MultiColumnTreeView1.SelectedNode.Tag
            ' Rows(0) throws when no TACTIC row matches, and that error is also shown by the
            ' Catch.
            _mymainForm.TS_TXT_ACTIVE_CASE.Text = BD.QueryView("Select TACTIC.TACTIC_DESC From(TACTIC) Where TACTIC.TACTIC_ID=" & Local_Active_TACTIC_ID.ToString).Rows(0).Item(0).ToString
            Visualize_Markers(Active_Product, _tbAutoComplete, _combEds, _imagelist, "", Local_Active_TACTIC_ID)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub TSM_Delete_OUTL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_Delete_OUTL.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If (MessageBox.Show(Me, "Are you sure you want to delete this outlet?  This action cannot be undone... ", "Deleting Tactic...", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
                Try
                    ' The RAN reset happens only when QueryUpdate returns exactly 1 for the
                    ' delete.
                    If BD.QueryUpdate("Delete from OUTL_TAC Where (OUTL_ID=" & Local_Estacion & ") AND (TACTIC_ID=" & Local_Active_TACTIC_ID & ");") = 1 Then
                        ' Sets RAN to 0 for the tactic once the outlet is deleted.
                        BD.QueryUpdate("Update TACTIC set RAN=0 where Tactic_ID=" & Local_Active_TACTIC_ID)
                    End If
                Catch ex As Exception
                    ' The inner Catch shows the full exception text, not just the message, and the
                    ' tree still reloads afterwards.
                    MsgBox(ex.ToString)
                End Try
            End If
            ' Reloads the tree so the change shows.
            Load_TREE("TACTIC_DATE")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Try
            With New frm_Quad_Rank_List
                ' Uses the stored active tactic, not the currently selected node.
                .ini(Local_Active_TACTIC_ID, "", _myBCGmap)
                .Show()
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ToolStripButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ''Tactic Outlet
        Try
            If (MultiColumnTreeView1.SelectedNode.Tag).ToString.Length = 0 Then
                MsgBox("Must select a tactic node")
                Exit Sub
            End If
            If (Not (MultiColumnTreeView1.SelectedNode.Level = 4)) Then
                MsgBox("Must select a tactic node")
                Exit Sub
            End If
            With New frm_TACTIC_SYNFUSION
                ' The Tag is converted to Integer explicitly here, whereas the shares window gets
                ' the raw Tag.
                Dim tactic_id As Integer = MultiColumnTreeView1.SelectedNode.Tag
                ._INI(_myBCGmap, tactic_id, 255, _imagelist)
                .Show()
            End With

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub ToolStripButton2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        'Tactic Shares
        Try
            If (MultiColumnTreeView1.SelectedNode.Tag).ToString.Length = 0 Then
                MsgBox("Must select a tactic node")
                Exit Sub
            End If
            If (Not (MultiColumnTreeView1.SelectedNode.Level = 4)) Then
                MsgBox("Must select a tactic node")
                Exit Sub
            End If
            With New frm_TACTIC_SHARES
                ._INI(_myBCGmap, MultiColumnTreeView1.SelectedNode.Tag, 255, _imagelist)
                .Show()
            End With

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub DateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateToolStripMenuItem.Click
        Load_TREE("TACTIC_DATE")
    End Sub

    Private Sub NameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameToolStripMenuItem.Click
        Load_TREE("TACTIC_DESC")
    End Sub
    ''' <summary>
    ''' Collapses depth first, so every descendant is collapsed before the node itself.
    ''' </summary>
    Private Sub CollapseNode(ByVal node As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv)
        For Each child As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv In node.Nodes
            CollapseNode(child)
        Next
        node.Expanded = False
    End Sub
    Private Sub SearchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchToolStripMenuItem.Click
        SearchTextBox1.Text = ""
        SearchTextBox1.Visible = True
        StatusStripPanelItem1.Visible = True
        SearchTextBox1.BackColor = Color.LightBlue
        ' Repaints so the search box shows at once.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Although named TextChanged, this handler runs on the search button click. It searches only
    ''' nodes exactly four steps down from the tree's root collection.
    ''' </summary>
    Private Sub SearchTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Search_TS_BTN.Click
        Try
            ' Searches of fewer than two characters are ignored, which also covers the empty case.
            If SearchTextBox1.Text = "" Or SearchTextBox1.Text.Length < 2 Then Exit Sub
            ' BeginUpdate stops repainting while styles and expansion change; EndUpdate is called
            ' on both paths so the tree is never left frozen.
            MultiColumnTreeView1.BeginUpdate()

            MultiColumnTreeView1.CollapseAll()
            Dim j As Integer
            Dim childnode As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv

            For i = 0 To MultiColumnTreeView1.Nodes.Count - 1

                For j = 0 To MultiColumnTreeView1.Nodes(i).Nodes.Count - 1
                    For K = 0 To MultiColumnTreeView1.Nodes(i).Nodes(j).Nodes.Count - 1
                        For L = 0 To MultiColumnTreeView1.Nodes(i).Nodes(j).Nodes(K).Nodes.Count - 1
                            Dim strfind As String
                            ' The text is wrapped in wildcards and both sides are uppercased, so
                            ' the match is a case-insensitive contains check; typing "ab" gives
                            ' "*AB*", which matches "Tab 1". Characters such as ?, # and [ in the
                            ' typed text act as Like pattern characters.
                            strfind = "*" + SearchTextBox1.Text + "*"
                            childnode = MultiColumnTreeView1.Nodes(i).Nodes(j).Nodes(K).Nodes(L)
                            If MultiColumnTreeView1.Nodes(i).Nodes(j).Nodes(K).Nodes(L).Text.ToString.ToUpper Like strfind.ToUpper Then
                                ' Each match becomes the selected node in turn, so the last match
                                ' found stays selected.
                                MultiColumnTreeView1.SelectedNode = childnode
                                MultiColumnTreeView1.SelectedNode.NodeStyle.Background = New Syncfusion.Drawing.BrushInfo(Color.Orange)
                                ' Expands the parent, the grandparent and the top-level ancestor
                                ' so the match is visible after CollapseAll.
                                childnode.Parent.Expand()
                                childnode.Parent.Parent.Expand()
                                MultiColumnTreeView1.Nodes(i).Expand()
                            Else
                                ' Non-matches lose any orange from an earlier search and are
                                ' collapsed if expanded.
                                childnode.NodeStyle.Background = New Syncfusion.Drawing.BrushInfo(Color.AliceBlue)
                                If childnode.Expanded = True Then
                                    CollapseNode(childnode)
                                End If
                            End If
                        Next
                    Next
                Next
            Next
            MultiColumnTreeView1.EndUpdate()
            MultiColumnTreeView1.Refresh()
        Catch ex As Exception
            MultiColumnTreeView1.EndUpdate()
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ToolStripButton3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Clears the running flag by hand, with no other checks.
        BD.QueryUpdate("Update SETTINGS set RUNNNG_TACTIC=0;")
    End Sub

    Private Sub TS_btn_Compare_Tacticss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_btn_Compare_Tacticss.Click
        With New frmCompare2tactics
            .Show()
        End With
    End Sub

    Private Sub ToolStripButton4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ''Trade area Defintion
        If MultiColumnTreeView1.SelectedNode Is Nothing OrElse MultiColumnTreeView1.SelectedNode.Tag Is Nothing OrElse (MultiColumnTreeView1.SelectedNode.Tag).ToString.Length = 0 Then
            MsgBox("Must select a tactic node")
            Exit Sub
        End If
        If (Not (MultiColumnTreeView1.SelectedNode.Level = 4)) Then
            MsgBox("Must select a tactic node")
            Exit Sub
        End If
        Try
            Dim tacticID As Integer = MultiColumnTreeView1.SelectedNode.Tag
            ' Cancelling the input box returns an empty string, which fails IsNumeric and shows
            ' the message.
            Dim percent As String = InputBox("Select the % to represent outlet's trade area", "", "")
            If Not IsNumeric(percent) Then
                MsgBox("Please enter a number between 50 and 100...")
                Exit Sub
            End If
            ' False marks a single call, in contrast to the True used by the batch trade-area
            ' walk.
            createAreaTopPercent(tacticID, percent, False)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class

' Shows tactics in a multi-column tree built from the TACTIC and OUTL_TAC tables: a root named
' after the market, Level1 folders, Level2 subfolders, one node per tactic and, under each tactic,
' its outlets. Load_tree rebuilds the whole tree. Before clearing it, GetSelectedNodesToStayOpen
' walks the old nodes and records which ones were expanded in the nodeNivel arrays. After
' rebuilding, ExpandSelectedNodes walks the new nodes and reopens the matching ones. The arrays
' and their counters are shared form state, used only between those two walks inside one Load_tree
' call.
Imports TreeViewColumnsProject
Imports BraviVel
Public Class frm_Tactic_Main_Ctl
    Dim TreeViewColumns1 As New DORVANEX_TREEVIEW
    ''' <summary>
    ''' Expansion snapshot: nodeNivel1 holds texts of expanded Level1 folders, nodeNivel2 holds the
    ''' parent text in row 0 and the subfolder text in row 1, and nodeNivel3 holds tactic node tags;
    ''' each count field is the number of filled slots.
    ''' </summary>
    Dim nodeNivel1() As String 'First Children Level
    Dim nodeNivel2(,) As String
    Dim nodeNivel3() As Integer

    Dim nodeNivel1count, nodeNivel2count, nodeNivel3count As Integer
    ''' <summary>
    ''' Labels are indexed by TAC_TYPE, so order matters: 0 Base, 1 Alter/Cambio, 2 NB/Nueva
    ''' Estación, 3 Closure/Cierre. The language is picked once, when the form is created.
    ''' </summary>
    Dim Tac_Des() As String = If(Language = "SPANISH", {"Base", "Cambio", "Nueva Estación", "Cierre"}, {"Base", "Alter", "NB", "Closure"})


    Private Sub frm_Tactic_Main_Ctl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With TreeViewColumns1
            .Dock = DockStyle.Fill
            .Location = New System.Drawing.Point(0, 0)
            .Name = "TreeViewColumns1"
            .Padding = New Padding(1)
            .Size = New Size(462, 205)
            .TabIndex = 0
        End With
        Me.Controls.Add(TreeViewColumns1)

        ' The first load sorts tactics by date; the tree is still empty here, so no expansion
        ' state gets recorded.
        Load_tree("TACTIC_DATE")
    End Sub
    Private Sub Load_tree(orderby As String)
        ' Counters are reset and arrays resized before the snapshot, which has to run before
        ' Nodes.Clear below or there would be nothing left to record.
        nodeNivel1count = 0
        nodeNivel2count = 0
        nodeNivel3count = 0
        ReDim nodeNivel1(TreeViewColumns1.TreeView.Nodes.Count + 1)
        ReDim nodeNivel2(2, TreeViewColumns1.TreeView.Nodes.Count + 1)
        ReDim nodeNivel3(TreeViewColumns1.TreeView.Nodes.Count + 1)

        For Each nodo As Windows.Forms.TreeNode In TreeViewColumns1.TreeView.Nodes
            GetSelectedNodesToStayOpen(nodo.Nodes)
        Next
        Dim i As Integer = 0
        Dim exq As String = ""
        ' Users of other companies never see the 'DORVANEX PROD' group. The same filter goes into
        ' all three TACTIC queries so that folders and tactics match.
        If ApplicationEmpresaUser <> "DORVANEX" Then exq = " and level1 <> 'DORVANEX PROD'"
        ' The orderby argument is placed directly into the ORDER BY clause.
        Dim ds_data As DataTable = BD.queryDataTable("Select * FROM TACTIC WHERE TACTIC_ID>0 " & exq & " order by " & orderby)

        Dim imageIndex As String = ""
        With TreeViewColumns1
            .Columns(0).Width = .TreeView.Width
            ' Each header pairs a tactic meaning with an outlet meaning, in the same order as the
            ' Tag arrays given to tactic and outlet nodes below.
            .Columns(1).Text = "Tactic ID / OUTL ID"
            .Columns(1).TextAlign = HorizontalAlignment.Center
            .Columns(2).Text = " Tactic Date / OUTL Name"
            .Columns(2).TextAlign = HorizontalAlignment.Left
            .Columns(3).Text = "Tactic User / Neighborhood"
            .Columns(3).TextAlign = HorizontalAlignment.Left
            .Columns.Add("Tactic Type", -2, HorizontalAlignment.Left)
            .Columns.Add("Tactic Description", -2, HorizontalAlignment.Left)
            With .TreeView
                .ImageList = photoList
                .Nodes.Clear()
                .CheckBoxes = False
                .ForeColor = Color.Black
                ' Repainting is held back while nodes are added; EndUpdate after the Try block is
                ' still reached on error because the Catch only shows a message.
                .BeginUpdate()
            End With
        End With

        ' The root is Level 0, so folders are Level 1, subfolders Level 2, tactics Level 3 and
        ' outlets Level 4, which is what the level checks in the two snapshot methods rely on.
        Dim sdb As Windows.Forms.TreeNode = TreeViewColumns1.TreeView.Nodes.Add(Market_Name)
        With sdb
            .SelectedImageKey = "DORVANEX1.png"
            .ImageKey = "DORVANEX1.png"
            .TreeView.ShowPlusMinus = True
            .Tag = {"", "", ""}
        End With
        Dim datos_t As New DataTable
        ' All outlet rows are read once and filtered in memory per tactic instead of querying once
        ' per tactic.
        datos_t = BD.queryDataTable("Select TACTIC_ID, OUTL_ID, Outl_name, P1_BR_NAME, Suburb, TAC_TYPE, TACTIC_DESC FROM OUTL_TAC WHERE TACTIC_ID>0 ;")
        Dim Logo = ""
        Dim dtpri As DataTable = BD.queryDataTable("Select distinct Level1 FROM TACTIC WHERE TACTIC_ID>0 " & exq & " order by Level1;")
        Dim dtsec As DataTable = BD.queryDataTable("Select distinct Level1, Level2 FROM TACTIC WHERE TACTIC_ID>0 " & exq & " order by Level1,Level2;")

        Try

            For Each drpri As DataRow In dtpri.Rows
                Dim nodonivel1 As Windows.Forms.TreeNode = sdb.Nodes.Add(drpri("Level1"))
                With nodonivel1
                    .Tag = New String() {drpri("Level1"), "", ""}
                    .SelectedImageKey = "FOLDER_OPEN.png"
                    .ImageKey = "FOLDER.png"
                End With

                ' Single quotes are doubled so a folder name such as O'Hare does not break the
                ' DataTable.Select filter expression.
                Dim datasecarray() As DataRow = dtsec.Select("level1='" & drpri("Level1").ToString.Replace("'", "''") & "'", "Level2")
                For Each drseq As DataRow In datasecarray
                    Dim nodonivel2 As Windows.Forms.TreeNode = nodonivel1.Nodes.Add(drseq("Level2"))
                    With nodonivel2
                        .Tag = New String() {drseq("Level2"), "", ""}
                        .SelectedImageKey = "SUBFOLDER_OPEN.png"
                        .ImageKey = "SUBFOLDER.png"
                    End With

                    ' A tactic goes under a subfolder only when both Level1 and Level2 match,
                    ' since the same Level2 name can appear under several Level1 folders.
                    Dim dtaray() As DataRow = ds_data.Select("level1='" & drseq("Level1").ToString.Replace("'", "''") & "' and level2='" & drseq("Level2").ToString.Replace("'", "''") & "'")
                    For Each dtarrow As DataRow In dtaray
                        TreeViewColumns1.TreeView.ForeColor = Color.RoyalBlue
                        Dim nodotac As Windows.Forms.TreeNode = nodonivel2.Nodes.Add(dtarrow("TACTIC_DESC"))
                        With nodotac
                            ' The tactic tag holds ID, date and user in the order of columns 1 to
                            ' 3; ExpandSelectedNodes compares tags at this level to restore
                            ' expansion.
                            .Tag = New String() {dtarrow("TACTIC_ID"), dtarrow("TACTIC_DATE"), dtarrow("UserID")}
                            .SelectedImageKey = "TAC_EDIT.png"
                            TreeViewColumns1.TreeView.ForeColor = Color.Black
                            ' RAN picks the image: tactics that ran get the globe icon, the rest
                            ' the unran icon.
                            If dtarrow("RAN") Then .ImageKey = "WORLD.png" Else .ImageKey = "UNRAN_TATIC.png"

                        End With

                        For Each outlc As DataRow In datos_t.Select("TACTIC_ID=" & dtarrow("TACTIC_ID") & "")
                            Dim nodooutl As Windows.Forms.TreeNode = nodotac.Nodes.Add(outlc("Outl_name") & " / " & outlc("OUTL_ID"))
                            nodooutl.Tag = outlc("OUTL_ID").ToString
                            ' A logo file named after P1_BR_NAME wins, e.g. brand X with X.png in
                            ' Logos_Dir uses key X.png; otherwise Model chooses CVS.png for JPCST,
                            ' CLSUPER or HOCST and PUMPICON.png for anything else.
                            If IO.File.Exists(Logos_Dir & outlc("P1_BR_NAME") & ".png") Then
                                Logo = outlc("P1_BR_NAME") & ".png"
                            Else
                                Logo = If(Model = "JPCST" Or Model = "CLSUPER" Or Model = "HOCST", "CVS.png",
                                          If(Model = "LAGAS" Or Model = "NAGAS", "PUMPICON.png", "PUMPICON.png"))
                            End If
                            With nodooutl
                                .ImageKey = Logo
                                .SelectedImageKey = Logo
                                ' This five-value tag replaces the ID string set above and lines
                                ' up with columns 1 to 5; TAC_TYPE, passed through NZ, indexes
                                ' Tac_Des, so type 3 shows Closure in English.
                                .Tag = New String() {outlc("OUTL_ID"), outlc("OUTL_NAME").ToString, outlc("SUBURB").ToString, Tac_Des(NZ(outlc("TAC_TYPE"), 0)), NZ(outlc("TACTIC_DESC"), "")}
                            End With
                        Next

                        i += 1
                    Next
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        TreeViewColumns1.TreeView.EndUpdate()
        ' The root is always opened; the recorded folders, subfolders and tactics below it are
        ' reopened next.
        TreeViewColumns1.TreeView.Nodes(0).Expand()
        For Each nodo As Windows.Forms.TreeNode In TreeViewColumns1.TreeView.Nodes
            ExpandSelectedNodes(nodo.Nodes)
        Next

        ' The snapshot is dropped here; the next Load_tree resizes the arrays again before filling
        ' them.
        nodeNivel1 = Nothing
        nodeNivel2 = Nothing
        nodeNivel3 = Nothing


    End Sub
    '==============================================================================

    Public Sub ExpandSelectedNodes(ByVal nodes As TreeNodeCollection)
        ' Recursively visits every descendant and expands a node when its key was recorded: text
        ' for Level 1, parent plus own text for Level 2, tag for Level 3. Outlet nodes at Level 4
        ' are never expanded.
        Try
            For Each nodo As Windows.Forms.TreeNode In nodes
                If nodo.Level = 1 Then
                    For i = 0 To nodeNivel1count - 1 'Permite expandir los nodos que estaban expandidos
                        If nodeNivel1(i) = nodo.Text Then
                            nodo.Expand()
                            Exit For
                        End If
                    Next
                ElseIf nodo.Level = 2 Then
                    For i = 0 To nodeNivel2count - 1 'Permite expandir los nodos que estaban expandidos
                        ' The parent text is compared too, so a subfolder reopens only under the
                        ' folder it was open in.
                        If nodeNivel2(0, i) = nodo.Parent.Text And nodeNivel2(1, i) = nodo.Text Then
                            nodo.Expand()
                            Exit For
                        End If
                    Next
                ElseIf nodo.Level = 3 Then
                    For i = 0 To nodeNivel3count - 1 'Permite expandir los nodos que estaban expandidos
                        If nodeNivel3(i) = nodo.Tag Then
                            nodo.Expand()
                            Exit For
                        End If
                    Next
                End If
                'en nodeNivel3(i) estan guardados los IdObjetos de los nodos origen que quedaron expandidos
                ExpandSelectedNodes(nodo.Nodes)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Depth-first walk that stores each expanded node's key in the array for its level and bumps
    ''' that level's counter; collapsed nodes are not stored but their children are still visited.
    ''' </summary>
    Public Sub GetSelectedNodesToStayOpen(ByVal nodes As TreeNodeCollection)
        Try
            For Each nodo As Windows.Forms.TreeNode In nodes
                If nodo.IsExpanded Then
                    If nodo.Level = 1 Then
                        nodeNivel1(nodeNivel1count) = nodo.Text
                        nodeNivel1count += 1
                    ElseIf nodo.Level = 2 Then
                        nodeNivel2(0, nodeNivel2count) = nodo.Parent.Text
                        nodeNivel2(1, nodeNivel2count) = nodo.Text
                        nodeNivel2count += 1
                    ElseIf nodo.Level = 3 Then
                        nodeNivel3(nodeNivel3count) = nodo.Tag
                        nodeNivel3count += 1
                    End If
                End If
                GetSelectedNodesToStayOpen(nodo.Nodes)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class

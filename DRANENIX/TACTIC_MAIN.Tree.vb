' Shows a market's tactics in a multi-column tree grouped by Level1 and Level2, with each tactic's
' outlets beneath it, and handles the right-click menus that act on a chosen tactic or outlet.
' Form load styles the tree, creates the six columns and calls Load_TREE. Load_TREE queries the
' tactic list into dt_TacList, re-adds the shared root node and sets loadingTree before toggling
' root's expansion. That expansion runs BeforeExpand, which builds every group, tactic and outlet
' node in one pass from dt_TacList and a single outlet query. A right click stores the chosen
' tactic and outlet in shared fields such as Local_Active_TACTIC_ID and Local_Estacion, and the
' map, override, analysis and flush handlers read those fields.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports MySql.Data.Types
Imports GMap.NET
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.WindowsForms.ToolTips

Partial Public Class TACTIC_MAIN
    Inherits Syncfusion.Windows.Forms.MetroForm

    ''' <summary>
    ''' imageList1 is pointed at photoList when the form loads and supplies the left, open and
    ''' closed node images through Key_Num lookups. The three menu fields are the strips that the
    ''' right-click handler assigns to the tree.
    ''' </summary>
    Private WithEvents imageList1 As System.Windows.Forms.ImageList
    Private WithEvents OUTLET_MENU As System.Windows.Forms.ContextMenuStrip
    Private WithEvents TACTIC_MENU As System.Windows.Forms.ContextMenuStrip
    Private WithEvents menuOrderBy As System.Windows.Forms.ContextMenuStrip

    Private Sub TEST_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This must run before Load_TREE, which reads imageList1.Images for the root and, through
        ' BeforeExpand, for every group, tactic and outlet node.
        imageList1 = photoList

        Dim dtemp As DataTable
        ' Reads the first column of the PRODS row with ref_PRod=1; Rows(0) needs that row to
        ' exist.
        dtemp = BD.queryDataTable("Select CLIENT_NAME  From PRODS Where ref_PRod=1 ")

        Client_Name1 = NZ(dtemp.Rows(0).Item(0), "")

        With MultiColumnTreeView1
            .LeftImageList = photoList

            .Size = New Size(20, 20)


            ' A 40-pixel header leaves room for the two-line "Tac Type" header built below with a
            ' carriage return and line feed.
            .HeaderHeight = 40
            .BackgroundColor = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.LightSteelBlue)
            .ShowOptionButtons = False
            .ShowLines = True

            .ShowRootLines = False
            .BackColor = Color.LightSteelBlue
        End With

        ' The six column objects are created before Load_TREE because it adds these same instances
        ' to the tree's Columns. The With blocks that follow then style columns that are already
        ' attached; creating them after Load_TREE would hand AddRange Nothing entries.
        treeColumnAdv1 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv
        treeColumnAdv2 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv
        treeColumnAdv3 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv
        treeColumnAdv4 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv
        treeColumnAdv5 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv
        treeColumnAdv6 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv

        ' The initial ordering is by TACTIC_DATE, and the string goes directly into the ORDER BY
        ' clause of the tactic query.
        Load_TREE("TACTIC_DATE")

        ' Column 1 shows each node's own text, and columns 2 to 6 show the node's SubItems in
        ' order. Tactic rows fill ID, two blanks and Tac Description, while outlet rows fill all
        ' five.
        With treeColumnAdv1
            .Highlighted = False
            .Text = "Tactics"
            .Width = 300
            .HelpText = "Tactics"
            .Background = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.LightSteelBlue, System.Drawing.Color.LightSteelBlue)
            .AreaBackground = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.LightSteelBlue, System.Drawing.Color.Snow)
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle


        End With

        With treeColumnAdv2
            .HelpText = "DORVANEX or TACTIC ID"
            .Highlighted = False
            .Text = "ID"
            .Width = 60
            .Background = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.LightSteelBlue, System.Drawing.Color.LightSteelBlue)
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            .Border3DStyle = Windows.Forms.Border3DStyle.Etched
            .HorizontalAlignment = StringAlignment.Center

        End With

        With treeColumnAdv3
            .HelpText = "Name"
            .Highlighted = False
            .Text = "Name"
            .Width = 180
            .Background = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.LightSteelBlue, System.Drawing.Color.LightSteelBlue)
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            .HorizontalAlignment = StringAlignment.Center

        End With

        With treeColumnAdv4
            .HelpText = "Tac Type"
            .Highlighted = False
            .Text = "Tac" + Chr(13) + Chr(10) + "Type"
            .HorizontalAlignment = StringAlignment.Center
            .Width = 40
            .Background = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.LightSteelBlue, System.Drawing.Color.LightSteelBlue)
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End With

        With treeColumnAdv5
            .HelpText = "Tac Description"
            .Highlighted = False
            .Text = "Tac Description"
            .Width = 250
            .Background = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.LightSteelBlue, System.Drawing.Color.LightSteelBlue)
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End With

        With treeColumnAdv6
            .HelpText = "Tactic Status"
            .Highlighted = False
            .Text = "Tactic Status"
            .Width = 250
            .Background = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.LightSteelBlue, System.Drawing.Color.LightSteelBlue)
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End With

        Try
            ' Any failure while reading SETTINGS is swallowed, which leaves the migrate menu item
            ' at its designer visibility. Only a value that comes back as an empty string hides
            ' it.
            Dim t As String = NZ(BD.QueryView("select MIGRATE_TACTIC_FROM from SETTINGS").Rows(0).Item(0), "")

            If t = "" Then MigrateSelectedToolStripMenuItem.Visible = False

        Catch ex As exception
        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds only the root level and the tactic list; the group, tactic and outlet nodes are
    ''' left to BeforeExpand, which Load_TREE triggers at its end.
    ''' </summary>
    Private Sub Load_TREE(orderby As String)
        Try
            ' root is a field that is reused across reloads, so its old children are cleared
            ' before the tree's node list is emptied. Without this, re-adding root would bring
            ' back the previous groups, and BeforeExpand would append a second copy beneath them.
            If MultiColumnTreeView1.Nodes.Count > 0 Then
                MultiColumnTreeView1.Nodes(0).Nodes.Clear()
            End If
            MultiColumnTreeView1.Nodes.Clear()
            MultiColumnTreeView1.Columns.Clear()

            ' For any user other than DORVANEX, BCGuser adds a filter that drops two Level1
            ' values. The same fragment is reused by both group queries in BeforeExpand, so the
            ' groups and the tactics stay consistent.
            If ApplicationEmpresaUser <> "DORVANEX" Then BCGuser = " and level1 <> 'DORVANEX PROD' and level1 <> 'DORVANEX_PROD'"

            ' dt_TacList is kept in a shared field because BeforeExpand filters it in memory by
            ' Level1 and Level2. Rows inside each Level2 group keep the order given by orderby,
            ' for example TACTIC_DATE.
            dt_TacList = BD.queryDataTable("Select * FROM TACTIC WHERE TACTIC_ID>0 " & BCGuser & " order by " & orderby)

            With root
                .LeftImage = imageList1.Images(Key_Num("DORVANEXLogo", 0))
                .Text = Market_Name

                .Height = 40
                .Tag = ""
            End With

            MultiColumnTreeView1.Nodes.AddRange(New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv() {root})

            With MultiColumnTreeView1
                .SelectedNode = MultiColumnTreeView1.Nodes(0)
                ' Columns were cleared above, so the same six instances are re-added on every
                ' reload.
                .Columns.AddRange(New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeColumnAdv() {treeColumnAdv1, treeColumnAdv2, treeColumnAdv3, treeColumnAdv4, treeColumnAdv5, treeColumnAdv6})
                .ShowCheckBoxes = True
                .Nodes(0).Expanded = False

            End With

            ' Clears ExpandedOnce so that BeforeExpand's early exit does not skip the rebuild.
            ' Because root's children were just cleared, normally only root's own flag is reached
            ' here.
            For ii As Integer = 0 To MultiColumnTreeView1.Nodes.Count - 1
                MultiColumnTreeView1.Nodes(ii).ExpandedOnce = False
                For j As Integer = 0 To MultiColumnTreeView1.Nodes(ii).Nodes.Count - 1
                    MultiColumnTreeView1.Nodes(ii).Nodes(j).ExpandedOnce = False
                    For m As Integer = 0 To MultiColumnTreeView1.Nodes(ii).Nodes(j).Nodes.Count - 1
                        MultiColumnTreeView1.Nodes(ii).Nodes(j).Nodes(m).ExpandedOnce = False
                        For n As Integer = 0 To MultiColumnTreeView1.Nodes(ii).Nodes(j).Nodes(m).Nodes.Count - 1
                            MultiColumnTreeView1.Nodes(ii).Nodes(j).Nodes(m).Nodes(n).ExpandedOnce = False
                        Next
                    Next
                Next
            Next

            ' loadingTree tells BeforeExpand to build the whole subtree on the next expansion. The
            ' collapse-then-expand below forces that expansion to fire even if root was already
            ' open.
            loadingTree = True

            MultiColumnTreeView1.Nodes(0).Expanded = False

            MultiColumnTreeView1.Nodes(0).Expanded = True
            Me.root.ShowPlusMinus = True

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds all group, tactic and outlet nodes in one pass under root, whichever node is
    ''' expanding, and only when Load_TREE has armed loadingTree.
    ''' </summary>
    Private Sub MultiColumnTreeView1_BeforeExpand(sender As System.Object, e As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeViewAdvCancelableNodeEventArgs) Handles MultiColumnTreeView1.BeforeExpand

        Try
            If e.Node.ExpandedOnce = True Then Exit Sub


            If loadingTree Then
                ' The flag is cleared first so that a later expansion of a Level1 or Level2 group
                ' finds it off and adds nothing.
                loadingTree = False

                Dim ll As New DataTable
                ' All outlet rows are fetched once and then filtered in memory for each tactic
                ' below, instead of running one query per tactic.
                ll = BD.queryDataTable("Select TACTIC_ID, OUTL_ID, Outl_name, P1_BR_NAME, Suburb, TAC_TYPE, TACTIC_DESC, QC_ERRORS FROM OUTL_TAC WHERE TACTIC_ID>0 ;")

                Dim sUserT As String = ""

                ' dt1 gives the distinct Level1 groups and dt2 the distinct Level1/Level2 pairs.
                ' Both apply the same BCGuser filter as dt_TacList.
                Dim dt1 As DataTable = BD.queryDataTable("Select distinct Level1 FROM TACTIC WHERE TACTIC_ID>0 " & BCGuser & " order by Level1;")
                'first level SUPER REGIONS

                Dim dt2 As DataTable = BD.queryDataTable("Select distinct Level1, Level2 FROM TACTIC WHERE TACTIC_ID>0 " & BCGuser & " order by Level1,Level2;")

                ' Outlet nodes with QC errors point RightImageIndices {0} into ImageList2, so
                ' ImageList2 has to be attached before those nodes are built.
                MultiColumnTreeView1.RightImageList = ImageList2

                Try

                    For Each ITEM1 As DataRow In dt1.Rows

                        '********************************************************first level Super Region***********************************************
                        Dim tvChild1 As New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv(ITEM1("Level1").ToString())
                        With tvChild1
                            .Tag = ITEM1("Level1").ToString()
                            .OpenImage = imageList1.Images(Key_Num("FOLDER_OPEN", 0))
                            .Height = 30
                            .ClosedImage = imageList1.Images(Key_Num("FOLDER", 0))
                        End With
                        ' The Level2 and tactic filters below put values inside single quotes,
                        ' with any apostrophe in Level1 or Level2 doubled.
                        root.Nodes.Add(tvChild1)

                        'second  level Regions********************************************************************************************************************

                        For Each ITEM2 As DataRow In dt2.Select("level1='" & ITEM1("Level1").ToString().Replace("'", "''") & "'", "Level2")

                            ' Level2 nodes keep the raw field value as Tag, while Level1 nodes
                            ' store its string form.
                            Dim tvChild2 As New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv(ITEM2("Level2").ToString())
                            With tvChild2
                                .Tag = ITEM2("Level2")
                                .ClosedImage = imageList1.Images(Key_Num("SUBFOLDER", 0))
                                .OpenImage = imageList1.Images(Key_Num("SUBFOLDER_OPEN", 0))
                                .Height = 30
                            End With
                            tvChild1.Nodes.Add(tvChild2)


                            'Third Level Tactics*************************************************************************
                            For Each ITEM3 As DataRow In dt_TacList.Select("level1='" & ITEM2("Level1").ToString().Replace("'", "''") & "' and level2='" & ITEM2("Level2").ToString().Replace("'", "''") & "'")

                                ' Tactic nodes show TACTIC_DESC as their text and keep TACTIC_ID
                                ' in Tag; the right-click handler reads that Tag with CInt.
                                Dim tvChild3 As New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv(ITEM3("TACTIC_DESC").ToString())
                                With tvChild3
                                    .Tag = ITEM3("TACTIC_ID")
                                    .Height = 30


                                    ' RAN is read as a Boolean to choose the icon: WORLD for a
                                    ' tactic marked as run, and UNRAN_TATIC otherwise.
                                    If ITEM3("RAN") Then
                                        .LeftImage = imageList1.Images(Key_Num("WORLD", 0))
                                    Else
                                        .LeftImage = imageList1.Images(Key_Num("UNRAN_TATIC", 0))
                                    End If
                                End With

                                tvChild2.Nodes.Add(tvChild3)

                                Dim subitem1, subitem2, subitem3, subitem4 As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItem

                                subitem1 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItem()

                                With subitem1
                                    ' The four subitems fill the ID, Name, Tac Type and Tac
                                    ' Description columns. Only ID and the last one, which carries
                                    ' RUN_ERROR, have text, and all four use the tactic ID as help
                                    ' text.
                                    .Text = ITEM3("TACTIC_ID")
                                    .HelpText = subitem1.Text
                                    .Alignment = StringAlignment.Center
                                End With
                                subitem2 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItem()
                                With subitem2
                                    .Text = ""
                                    .HelpText = subitem1.Text
                                    .Alignment = System.Drawing.StringAlignment.Center
                                End With
                                subitem3 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItem()
                                With subitem3
                                    .Text = ""
                                    .HelpText = subitem1.Text
                                    .Alignment = System.Drawing.StringAlignment.Center
                                End With

                                subitem4 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItem()
                                With subitem4
                                    .Text = ITEM3("RUN_ERROR")
                                    .HelpText = subitem1.Text
                                    .Alignment = System.Drawing.StringAlignment.Center
                                End With
                                tvChild3.SubItems.AddRange(New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItem() {subitem1, subitem2, subitem3, subitem4})

                                'FOURTH LEVEL OUTLETS***********************************************************************************************************
                                For Each dr As DataRow In ll.Select("TACTIC_ID=" & ITEM3("TACTIC_ID") & "")

                                    ' ll.Select matches TACTIC_ID as an unquoted number. Each
                                    ' matching row becomes an outlet node whose text and Tag are
                                    ' both OUTL_ID.
                                    Dim tv4 As New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv(dr("OUTL_ID").ToString())

                                    With tv4
                                        ' The outlet icon key comes from P1_BR_NAME, with 1 as the
                                        ' second Key_Num argument where the folder and tactic
                                        ' images pass 0.
                                        .LeftImage = imageList1.Images(Key_Num(dr("P1_BR_NAME"), 1))
                                        ' QC_ERRORS decides both the flag icon here and the status
                                        ' column text below. For example, a count of 3 gives "3 QC
                                        ' error(s) and/or warning(s) found" in the last column.
                                        If dr("QC_ERRORS") > 0 Then
                                            .RightImageIndices = New Int32() {0}
                                        Else
                                            .RightImage = Nothing
                                        End If

                                        .Tag = dr("OUTL_ID").ToString()
                                        .Height = 25
                                    End With

                                    tvChild3.Nodes.Add(tv4)


                                    'MULTI COLUMS TOTALS DETAIL*******************************************************************************************************
                                    subitem1 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItem()
                                    ' The five outlet subitems fill the ID, Name, Tac Type, Tac
                                    ' Description and Tactic Status columns in that order.
                                    With subitem1
                                        .Text = dr("OUTL_ID")
                                        .HelpText = subitem1.Text
                                        .Alignment = StringAlignment.Center
                                    End With


                                    subitem2 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItem()
                                    subitem2 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItem()

                                    subitem2.Text = dr("OUTL_NAME").ToString()
                                    subitem2.HelpText = subitem2.Text

                                    subitem3 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItem()

                                    subitem3.Text = Tac_Des(NZ(dr("TAC_TYPE"), 0))
                                    subitem3.HelpText = subitem3.Text

                                    subitem4 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItem()
                                    subitem4.Text = NZ(dr("TACTIC_DESC"), "")
                                    subitem4.HelpText = subitem4.Text

                                    Dim subitem5 As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItem
                                    subitem5 = New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItem()

                                    ' With zero QC errors the Tactic Status cell is left empty and
                                    ' has no right image.
                                    If dr("QC_ERRORS") > 0 Then
                                        subitem5.RightImageIndices = New Int32() {0}
                                        subitem5.Text = dr("QC_ERRORS").ToString & " QC error(s) and/or warning(s) found"
                                        subitem5.HelpText = "There are Quality Control Errors and Warnings.  Please fix if possible."
                                    Else
                                        subitem5.RightImage = Nothing
                                        subitem5.Text = ""

                                    End If
                                    'FILL DATA  MULTI COLUMS TOTALS DETAIL*******************************************************************************************************
                                    tv4.SubItems.AddRange(New Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdvSubItem() {subitem1, subitem2, subitem3, subitem4, subitem5})
                                Next

                            Next

                        Next

                    Next

                Catch ex As Exception
                    ' Errors from the three queries above reach the outer Catch instead, which
                    ' reports them the same way.
                    MsgBox(ex.Message)
                End Try


            Else
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the tree's context menu from the depth of the right-clicked node and stores the
    ''' selected tactic and outlet in shared fields that the menu handlers read.
    ''' </summary>
    Private Sub MCTV_DORVANEX_RightClick_Handle(RclikedNode As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv)

        ' The blank menu is set first, so any level not matched below, such as level 3, shows it.
        MultiColumnTreeView1.ContextMenuStrip = BlankContextMenuStrip1

        ' The trade area item is shown only to the DORVANEX user; the visibility is reset on every
        ' right click.
        If ApplicationEmpresaUser = "DORVANEX" Then
            TradeAreaDefinitionSelectedToolStripMenuItem.Visible = True
        Else
            TradeAreaDefinitionSelectedToolStripMenuItem.Visible = False
        End If

        ' Levels 0 to 2 get the order-by menu.
        If RclikedNode.Level = 0 Or RclikedNode.Level = 1 Or RclikedNode.Level = 2 Then
            Me.MultiColumnTreeView1.ContextMenuStrip = menuOrderBy

        ElseIf RclikedNode.Level = 4 Then
            ' tactic name
            Me.MultiColumnTreeView1.ContextMenuStrip = TACTIC_MENU
            ' Level 4 is the tactic node: its text and its Tag (TACTIC_ID) become the active
            ' tactic used by the tactic menu's handlers, for example the CR override and market
            ' analysis windows.
            Tactic_Name_Exe = RclikedNode.Text
            Local_Active_TACTIC_ID = CInt(RclikedNode.Tag)

            ' Paste is offered only while StoreCopiedtoClipboard is set.
            If StoreCopiedtoClipboard Then
                TACTIC_MENU.Items("Paste_TSM").Visible = True
            Else
                TACTIC_MENU.Items("Paste_TSM").Visible = False

            End If
            ' The clicked tactic node is kept in Nodetodelete for use by later menu actions.
            Nodetodelete = RclikedNode

        ElseIf RclikedNode.Level = 5 Then
            'outlet level
            Local_Active_TACTIC_ID = CInt(RclikedNode.Parent.Tag)
            ' Level 5 is an outlet node. The parent's Tag gives the tactic ID and the node's own
            ' Tag gives OUTL_ID. A Tag that CInt cannot convert throws, and MouseDown's Catch
            ' reports it.
            Local_Estacion = CInt(RclikedNode.Tag)
            Tactic_Name_Exe = RclikedNode.Parent.Text

            Me.MultiColumnTreeView1.ContextMenuStrip = OUTLET_MENU

        ElseIf RclikedNode.Level = 0 Then

        Else

        End If

    End Sub


    Private Sub MultiColumnTreeView1_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles MultiColumnTreeView1.MouseDown
        Try
            ' 2010.10.13 solo abre el menu cuando se hace un R-click
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' Only right clicks choose a menu. The menu is assigned during MouseDown so the
                ' tree shows it when the click completes, and a click on empty space gets the
                ' blank menu.
                Dim clickedNode As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv
                clickedNode = MultiColumnTreeView1.GetNodeAtPoint(New Point(e.X, e.Y))
                If clickedNode Is Nothing Then
                    MultiColumnTreeView1.ContextMenuStrip = BlankContextMenuStrip1
                Else
                    MCTV_DORVANEX_RightClick_Handle(clickedNode)
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Centres the map on the outlet picked at level 5, using Local_Estacion and
    ''' Local_Active_TACTIC_ID. Rows(0) requires a matching OUTL_TAC row.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As System.Object, e As System.EventArgs) Handles TSM_CENTER_MAP.Click
        'GOTO OUTLET ON MAP

        Dim e_tacs As New DataTable
        e_tacs = BD.QueryView("SELECT LONX_NUM, LATY_NUM from OUTL_TAC where OUTL_ID= " & Local_Estacion & " And Tactic_ID=" & Local_Active_TACTIC_ID & ";")

        Dim rrow As DataRow

        rrow = e_tacs.Rows(0)

        ' PointLatLng takes latitude first, so LATY_NUM comes before LONX_NUM.
        _myBCGmap.Position = New PointLatLng(NZ(rrow("LATY_NUM"), 0), NZ(rrow("LONX_NUM"), 0))

    End Sub

    ''' <summary>
    ''' Shows the active tactic's description on the main form, draws that tactic's markers, and
    ''' then centres the map on one of its outlets.
    ''' </summary>
    Private Sub Visualizar_Tactica_Click(sender As System.Object, e As System.EventArgs) Handles Visualizar_Tactica.Click
        Try
            _mymainForm.TS_TXT_ACTIVE_CASE.Text = BD.QueryView("Select TACTIC.TACTIC_DESC From(TACTIC) Where TACTIC.TACTIC_ID=" + Local_Active_TACTIC_ID.ToString).Rows(0).Item(0).ToString
            _mymainForm.TS_TXT_ACTIVE_CASE.Text = BD.QueryView("Select TACTIC.TACTIC_DESC From(TACTIC) Where TACTIC.TACTIC_ID=" + Local_Active_TACTIC_ID.ToString).Rows(0).Item(0).ToString


            ' DoEvents lets the updated text paint before Visualize_Markers runs.
            Application.DoEvents()
            Visualize_Markers(Active_Product, _tbAutoComplete, _combEds, _imagelist, "", Local_Active_TACTIC_ID)

            Dim tin_map_tacs As New DataTable
            ' limit 1 takes whichever outlet the database returns first. If the tactic has no
            ' outlets, Rows(0) throws and the Catch shows the message.
            tin_map_tacs = BD.QueryView("SELECT LONX_NUM, LATY_NUM from OUTL_TAC where  Tactic_ID=" & Local_Active_TACTIC_ID & " limit 1;")
            Dim rrow As DataRow
            rrow = tin_map_tacs.Rows(0)
            _myBCGmap.Position = New PointLatLng(NZ(rrow("LATY_NUM"), 0), NZ(rrow("LONX_NUM"), 0))

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Acts as a market-wide lock. A RUNNNG_TACTIC value above 0 shows a message and returns False;
    ''' otherwise it writes 1 and returns True. The flag then stays set until something else resets
    ''' it, such as the Lock button the message mentions.
    ''' </summary>
    Function verifyRunningTactic() As Boolean
        'workaround antiguo para controlar que solo uno pueda robar tacticas a la vez y empezarla a transferir
        '2015.03.03
        If NZ(BD.QueryView("select RUNNNG_TACTIC from SETTINGS").Rows(0).Item(0), 0) > 0 Then
            MsgBox("Either another user may be running a tactic on this market, or you were running a tactic and ended abruptly." & Chr(13) & Chr(10) & " Please wait a couple of minutes untill that process finishes and try again, or " & Chr(13) & Chr(10) & "you may Unlock the system by pressing on the Lock button." & Chr(13) & Chr(10) & "Thanks for your patience...")
            Return False
        Else
            BD.QueryUpdate("update SETTINGS set RUNNNG_TACTIC=1")

            Return True
        End If

    End Function

    'CR OVEERIDES
    Private Sub DistanceOverrideToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles tsmDistanceOverride.Click
        ' Modal dialog: Ini_ receives the tactic ID and name that the last right click set, and it
        ' must run before ShowDialog.
        Dim _CROver As New tacticCROverride
        _CROver.Ini_(Local_Active_TACTIC_ID, Tactic_Name_Exe)
        Call _CROver.ShowDialog()


    End Sub

    Private Sub MarketAnalisysToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MarketAnalisysToolStripMenuItem.Click

        ' Modeless window that gets the map and main form through INI, then the active tactic
        ' through Ini_, before Show.
        Dim REF_tacs_window As New TreeViewCSTtactic
        REF_tacs_window.INI(_myBCGmap, _mymainForm)

        REF_tacs_window.Ini_(Local_Active_TACTIC_ID, Tactic_Name_Exe)
        REF_tacs_window.Show()

    End Sub

    Private Sub DistanceFlushToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles tsmDistanceFlush.Click
        ' Deletes CR rows only for a positive tactic ID. "Done" is shown either way, even when
        ' nothing was deleted.
        If Local_Active_TACTIC_ID > 0 Then
            BD.QueryDelete("delete from CR where tactic_id=" & Local_Active_TACTIC_ID)
        End If

        MsgBox("Done")
    End Sub

End Class

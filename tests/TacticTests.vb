' The tactic manager TACTIC_MAIN as Tactics > Process of the main window opens it,
' on tactics 9101 (T9 Alpha, one new build 91001) and 9102 (T9 Beta, outlet 91002 with a QC error)
' in folder T9 Tests / Sub. Handlers are reached through their controls (PerformClick, a right
' mouse press on a node's row).
Imports System.Reflection

''' <summary>
''' xUnit builds a fresh instance for each Fact and disposes it afterwards, so every test starts
''' from the reseeded rows and a newly opened manager, and no test depends on another's changes.
''' </summary>
Public Class TacticTests
    Implements IDisposable
    ''' <summary>
    ''' NonPublic is included because the designer's controls and menu items, and the tree's
    ''' protected OnMouseDown, are not public; without it the lookups return Nothing.
    ''' </summary>
    Private Const F As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ''' <summary>
    ''' Tries a property first, then a field, so it works either way a control is exposed; when
    ''' neither exists GetField returns Nothing and the call throws NullReferenceException, failing
    ''' the test at the misspelt name.
    ''' </summary>
    Private Shared Function Member(o As Object, name As String) As Object
        Dim p = o.GetType().GetProperty(name, F)
        If p IsNot Nothing Then Return p.GetValue(o)
        Return o.GetType().GetField(name, F).GetValue(o)
    End Function

    Private Shared Sub Click(o As Object, item As String)
        ' Raises the item's Click handler directly, so menus never need to be opened or shown on
        ' screen.
        CType(Member(o, item), ToolStripItem).PerformClick()
    End Sub

    Private Shared Function Controls(c As Control) As IEnumerable(Of Control)
        ' Flattens the control tree depth-first, each control followed by its descendants,
        ' excluding c itself; Answer's searches therefore pick the first match in that order, not
        ' by screen position.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Controls(x)))
    End Function

    ''' <summary>Runs act answering each modal window in turn: an answer that is text goes into its first
    ''' text or combo box, an Action(Of Form) is run on it; then Yes/OK is pressed (or it is closed).
    ''' Returns the captions.</summary>
    Private Shared Function Answer(act As Action, ParamArray answers() As Object) As List(Of String)
        ' The queue pairs answers with dialogs strictly by the order they appear; once it is
        ' empty, later dialogs get Nothing and are only confirmed or closed.
        Dim seen As New List(Of String), q As New Queue(Of Object)(answers)
        Db.WhileModal(act, Sub(dlg)
                               seen.Add(dlg.Text)
                               Dim a As Object = If(q.Count > 0, q.Dequeue(), Nothing)
                               ' DropDownList combos are skipped because their Text cannot take
                               ' arbitrary input; read-only text boxes are skipped so a label-like
                               ' box is never filled instead of the real one.
                               Dim box = Controls(dlg).FirstOrDefault(Function(x) (TypeOf x Is TextBox AndAlso Not CType(x, TextBox).ReadOnly) OrElse (TypeOf x Is ComboBox AndAlso CType(x, ComboBox).DropDownStyle = ComboBoxStyle.DropDown))
                               ' A text answer for a dialog with no editable box is dropped, but
                               ' it is still consumed from the queue, which keeps the later
                               ' answers aligned.
                               If TypeOf a Is String AndAlso box IsNot Nothing Then box.Text = a
                               If TypeOf a Is Action(Of Form) Then CType(a, Action(Of Form))(dlg)
                               ' The ampersand is stripped because mnemonic captions such as
                               ' "&Yes" would otherwise not match.
                               Dim b = Controls(dlg).OfType(Of Button)().FirstOrDefault(Function(x) {"Yes", "OK", "Migrate"}.Contains(x.Text.Replace("&", "")))
                               ' Closing a modal form without a result leaves it as Cancel, so a
                               ' dialog with no accepting button is effectively declined.
                               If b IsNot Nothing Then b.PerformClick() Else dlg.Close()
                           End Sub)
        Return seen
    End Function

    Private Shared Function Rows(sql As String) As Integer
        ' The argument is everything after "from": a table with an optional alias, join and where
        ' clause, e.g. Rows("TACTIC where TACTIC_ID=9102") runs select count(*) from TACTIC where
        ' TACTIC_ID=9102.
        Return CInt(Db.Scalar("select count(*) from " & sql))
    End Function

    ''' <summary>
    ''' Late-bound on Object so it walks any node collection exposing Text and Nodes; the search is
    ''' depth-first, returns the first node whose text matches and returns Nothing when none does.
    ''' </summary>
    Private Shared Function Node(nodes As Object, text As String) As Object
        For Each n In nodes
            If n.Text = text Then Return n
            Dim m = Node(n.Nodes, text)
            If m IsNot Nothing Then Return m
        Next
        Return Nothing
    End Function

    ''' <summary>The last window of that type, hidden (closing would empty its grid; Dispose closes it).</summary>
    Private Shared Function Opened(Of T As Form)() As T
        ' Last picks the most recently opened window of that type and throws if none is open,
        ' which fails the test when the click opened nothing.
        Dim w = Application.OpenForms.OfType(Of T)().Last()
        w.Hide()
        Return w
    End Function

    Private main As DRANENIX.frm_DORVANEXMain
    Private w As DRANENIX.TACTIC_MAIN
    ''' <summary>
    ''' Held as Object so its members are reached late-bound, as Node and Pick do.
    ''' </summary>
    Private tree As Object

    ''' <summary>Seeds the two tactics and opens the manager from Tactics > Process.</summary>
    Public Sub New()
        Db.Local()
        ' Child rows are deleted before TACTIC because their subqueries find leftover tactics by
        ' description; with TACTIC cleared first, rows of tactics created under new IDs (copy,
        ' merge, migrate) would be left behind. AREAS_COORDINATES goes before AREAS for the same
        ' reason.
        Db.Exec("delete from OUTL_TAC where TACTIC_ID between 9100 and 9199 or TACTIC_ID in (select TACTIC_ID from TACTIC where TACTIC_DESC like 'T9 %')",
                "delete from VVSR_TAC where TACTIC_ID between 9100 and 9199 or TACTIC_ID in (select TACTIC_ID from TACTIC where TACTIC_DESC like 'T9 %')",
                "delete from TACTIC where TACTIC_ID between 9100 and 9199 or TACTIC_DESC like 'T9 %'",
                "delete from VVSR where TACTIC_ID=0", ' a run reads the whole market: the tactics run in a market of their own
                "delete from CR where TACTIC_ID between 9100 and 9199",
                "delete from AREAS_COORDINATES where Area_ID in (select AREA_ID from AREAS where OUTL_ID=91001)", "delete from AREAS where OUTL_ID=91001",
                "insert into TACTIC (TACTIC_ID, UserID, TACTIC_DESC, TACTIC_DATE, Level1, Level2, RAN, RUN_ERROR) values (9101,0,'T9 Alpha','2020-01-02','T9 Tests','Sub',0,''),(9102,0,'T9 Beta','2020-01-01','T9 Tests','Sub',0,'')",
                "insert into OUTL_TAC (TACTIC_ID, OUTL_ID, OUTL_NAME, P1_BR_NAME, TAC_TYPE, QC_ERRORS, LATY_NUM, LONX_NUM, TYPE_OF_OPERATION, TYPE_LOCATION) values (9101,91001,'North','BR',2,0,10.1,-70.1,1,1),(9102,91002,'South','BR',0,1,10.2,-70.2,1,1)",
                "insert into VVSR_TAC (TACTIC_ID, OUTL_ID, Ref_Prod, OUTL_NAME, BR_NAME, LOC_VOL, CALC_VOL, Diff, CALC_AFT_CIERRE, LATY_NUM, LONX_NUM) values (9101,91001,1,'North','BR',90,100,5,120,10.1,-70.1),(9102,91001,1,'North','BR',70,80,0,80,10.1,-70.1)",
                "insert ignore into OUTL (ID, OUTL_ID, LATY_NUM, LONX_NUM) values (91003, 91003, 10.11, -70.11)", "update SETTINGS set RUNNNG_TACTIC=0")
        DRANENIX.Utilities.app_for_ZalviRex = True
        DRANENIX.Utilities.Active_Product = 1
        DRANENIX.Utilities.MODEL = "LAGAS" ' the market's model and version, as the main window loads them
        DRANENIX.Utilities.Version1 = 11
        ' The outlet nodes take logo 1 by default, as a loaded main window has it.
        While DRANENIX.Utilities.photoList.Images.Count < 2 : DRANENIX.Utilities.photoList.Images.Add(New Drawing.Bitmap(16, 16)) : End While
        ' The main window is built but not shown; its menu click alone opens the manager, which is
        ' then taken as the last manager window open.
        main = New DRANENIX.frm_DORVANEXMain
        Click(main, "ProcessToolStripMenuItem")
        w = Application.OpenForms.OfType(Of DRANENIX.TACTIC_MAIN)().Last()
        tree = Member(w, "MultiColumnTreeView1")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList snapshots the forms first, because closing a form removes it from OpenForms and
        ' would break the enumeration. The main window is kept out and disposed last.
        For Each o In Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot main).ToList()
            o.Close()
        Next
        main.Dispose()
    End Sub

    ''' <summary>Opens the node's folders and right-clicks its row.</summary>
    Private Function Pick(text As String) As Object
        Dim n = Node(tree.Nodes, text), p = n.Parent
        ' Every ancestor is expanded because a node inside a collapsed folder has no row on screen
        ' and GetNodeAtPoint could never return it.
        While p IsNot Nothing : p.Expanded = True : p = p.Parent : End While
        ' Probes each pixel row at x=5 from the top until the node is hit; if it lies below 3000
        ' pixels, First throws InvalidOperationException.
        Dim y = Enumerable.Range(0, 3000).First(Function(i) tree.GetNodeAtPoint(New Drawing.Point(5, i)) Is n)
        tree.GetType().GetMethod("OnMouseDown", F).Invoke(tree, {New MouseEventArgs(MouseButtons.Right, 1, 5, y, 0)})
        Return n
    End Function

    <Fact> Public Sub TreeShowsFoldersTacticsAndOutlets()
        Dim t = Node(tree.Nodes, "T9 Alpha")
        ' Alongside the two folder parents, the level check pins how deep tactics sit in the tree.
        Assert.Equal(4, CInt(t.Level))
        Assert.Equal("Sub", t.Parent.Text)
        Assert.Equal("T9 Tests", t.Parent.Parent.Text)
        ' The outlet node's Tag holds the outlet id as a string, not a number.
        Assert.Equal("91001", Node(t.Nodes, "91001").Tag)
        ' Column 4 is where 91002's seeded QC_ERRORS of 1 must show.
        Assert.Contains("QC error", CStr(Node(tree.Nodes, "91002").SubItems(4).Text))
    End Sub

    <Fact> Public Sub FolderNameWithAnApostropheShowsItsTactics()
        ' The doubled quote stores one apostrophe in the folder name, which the refresh must
        ' handle when it builds the tree.
        Db.Exec("insert into TACTIC (TACTIC_ID, UserID, TACTIC_DESC, TACTIC_DATE, Level1, Level2, RAN, RUN_ERROR) values (9103,0,'T9 Gamma','2020-01-03','T9 O''Neil','Sub',0,'')")
        Assert.Empty(Db.Boxes(Sub() Click(w, "TSBtn_Refresh")))
        Assert.Equal("T9 O'Neil", Node(tree.Nodes, "T9 Gamma").Parent.Parent.Text)
        ' Finding T9 Alpha after the refresh shows the other tactics are still loaded alongside
        ' the new folder.
        Assert.NotNull(Node(tree.Nodes, "T9 Alpha"))
    End Sub

    <Fact> Public Sub OrderByNameThenDate()
        Click(w, "NameToolStripMenuItem")
        ' By name, Alpha sorts before Beta; by date the order flips, because 9102 carries the
        ' earlier TACTIC_DATE.
        Assert.Equal("T9 Alpha", Node(tree.Nodes, "Sub").Nodes(0).Text)
        Click(w, "DateToolStripMenuItem")
        Assert.Equal("T9 Beta", Node(tree.Nodes, "Sub").Nodes(0).Text)
    End Sub

    <Fact> Public Sub SearchSelectsTheMatch()
        Click(w, "SearchToolStripMenuItem")
        CType(Member(w, "SearchTextBox1"), ToolStripTextBox).Text = "Beta"
        ' "Beta" is only part of "T9 Beta", so the search matches on part of a node's text.
        Click(w, "Search_TS_BTN")
        Assert.Equal("T9 Beta", tree.SelectedNode.Text)
    End Sub

    <Fact> Public Sub CheckingAFolderChecksItsTacticsAndOffersRunSelected()
        Node(tree.Nodes, "Sub").Checked = True
        Assert.True(Node(tree.Nodes, "T9 Beta").Checked)
        ' Available is checked rather than Visible, since Visible reads False while the owning
        ' menu is not on screen.
        Assert.True(CType(Member(w, "RunSelectedToolStripMenuItem1"), ToolStripItem).Available)
    End Sub

    <Fact> Public Sub RunWritesResultsMarksRunAndUnlocks()
        ' COM_IMP as db/schema.sql creates it: the run drops and re-creates it without a message.
        Dim schema = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "db", "schema.sql"))
        ' The regex takes the create statement up to, but not including, its first semicolon, so
        ' COM_IMP is rebuilt from the schema. 9101's VVSR_TAC row is removed first so the AREA_SCR
        ' count can only come from the run.
        Db.Exec("delete from VVSR_TAC where TACTIC_ID=9101", "drop table if exists COM_IMP", Text.RegularExpressions.Regex.Match(schema, "CREATE TABLE IF NOT EXISTS com_imp [^;]*").Value)
        ' With routing, a tactic with no outlet near its own is told that CR has nothing to route.
        Db.Exec("update SETTINGS set AsTheCrowFlies=0")
        Pick("T9 Alpha")
        ' The seeded "Yes" answers the first window; the second gets no answer and is only
        ' confirmed.
        Assert.Equal({"Running...", "QuabeRo"}, Answer(Sub() Click(w, "Ejecutar_Tactic_TSB"), "Yes"))
        Assert.Equal(1, CInt(Db.Scalar("select RAN from TACTIC where TACTIC_ID=9101")))
        Assert.Equal(1, Rows("VVSR_TAC where TACTIC_ID=9101 and OUTL_ID=91001 and Ref_Prod=1 and AREA_SCR is not null"))
        Assert.Equal(0, CInt(Db.Scalar("select RUNNNG_TACTIC from SETTINGS")))
    End Sub

    <Fact> Public Sub RunCheckedTacticsAndCompareThem()
        ' Market outlet 91003 lies beside 9101's new site, whose surveyed volume the closed system spreads.
        Db.Exec("update PRODS set Closed_Prod=1 where REF_PROD=1", "update OUTL_TAC set P1_VOL=200 where TACTIC_ID=9101",
                "insert into VVSR (OUTL_ID, TACTIC_ID, Ref_Prod, OUTL_NAME, BR_NAME, LATY_NUM, LONX_NUM, Tac_Type, Survey_Vol, CALC_VOL, yhat_a, BC_SCR) values (91003,0,1,'East','BR',10.11,-70.11,0,300,300,1,1)")
        Node(tree.Nodes, "T9 Alpha").Checked = True
        Node(tree.Nodes, "T9 Beta").Checked = True
        Answer(Sub() Click(w, "RunSelectedToolStripMenuItem1"), "Yes")
        Assert.Equal(2, Rows("TACTIC where TACTIC_ID in (9101,9102) and RAN=1"))
        Assert.Equal(0, CInt(Db.Scalar("select RUNNNG_TACTIC from SETTINGS")))
        Click(w, "TS_btn_Compare_Tacticss")
        Dim c = Application.OpenForms.OfType(Of DRANENIX.frmCompare2tactics)().Last()
        ' Setting both selected values loads the grid; the east row is then found by outlet id.
        c.Tactic1.SelectedValue = 9101
        c.Tactic2.SelectedValue = 9102
        Dim east = c.Grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells("OUTL_ID").Value) = 91003)
        ' The compared volume for tactic 1 must equal what the run wrote for 91003 under 9101, and
        ' the difference column must not be zero.
        Assert.Equal(CDbl(Db.Scalar("select CALC_AFT_CIERRE from VVSR_TAC where TACTIC_ID=9101 and OUTL_ID=91003")), CDbl(east.Cells("VOL_1").Value))
        Assert.NotEqual(0.0, CDbl(east.Cells("DIFF").Value))
        c.Close()
    End Sub

    <Fact> Public Sub RunWhileLockedIsRefusedUntilUnlocked()
        ' With the lock set and 9101's results removed, any row found afterwards would mean the
        ' run went ahead despite the lock.
        Db.Exec("update SETTINGS set RUNNNG_TACTIC=1", "delete from VVSR_TAC where TACTIC_ID=9101")
        Pick("T9 Alpha")
        ' Two windows appear and the first is answered Yes, yet RAN and VVSR_TAC must stay
        ' untouched.
        Assert.Equal(2, Answer(Sub() Click(w, "Ejecutar_Tactic_TSB"), "Yes").Count)
        Assert.Equal(0, CInt(Db.Scalar("select RAN from TACTIC where TACTIC_ID=9101")))
        Assert.Equal(0, Rows("VVSR_TAC where TACTIC_ID=9101"))
        ' This button clears the lock that the refused run left in place.
        Click(w, "ToolStripButton3")
        Assert.Equal(0, CInt(Db.Scalar("select RUNNNG_TACTIC from SETTINGS")))
    End Sub

    <Fact> Public Sub ResultImpactSharesAndGapsWindows()
        Pick("T9 Alpha")
        Click(w, "TSBtn_View_results")
        Assert.Equal(1, Opened(Of DRANENIX.frmViewTactic)().Grid.Rows.Count)
        Click(w, "ToolStripButton1")
        ' The expected 5 is the Diff seeded for 9101's outlet 91001.
        Assert.Equal(5.0, CDbl(Opened(Of DRANENIX.frm_TACTIC_SYNFUSION)().Grid.Rows(0).Cells("Diff").Value))
        Click(w, "ToolStripButton2")
        ' 9101 has a single outlet row for product 1, so that outlet holds a share of 100.
        Assert.Equal(100.0, CDbl(Opened(Of DRANENIX.frm_TACTIC_SHARES)().Grid.Rows(0).Cells("SHARE").Value))
        Click(w, "TS_NEW_TAC_SYNC_REPORT")
        Dim g = Application.OpenForms.OfType(Of DRANENIX.frm_TacticReportSyncNew)().Last()
        Assert.Equal("North", g.Grid.Rows(0).Cells("OUTL_NAME").Value)
        g.Close()
    End Sub

    <Fact> Public Sub VisualizeNamesTheActiveCaseOnTheMainWindow()
        Pick("T9 Alpha")
        Click(w, "TSBtn_Visualize")
        Assert.Equal("T9 Alpha", main.TS_TXT_ACTIVE_CASE.Text)
    End Sub

    <Fact> Public Sub TradeAreaSavesThePolygon()
        Pick("T9 Alpha")
        Answer(Sub() Click(w, "ToolStripButton4"), "80")
        Assert.Equal(1, Rows("AREAS where OUTL_ID=91001 and TACTIC_ID=9101 and Bounds is not null"))
        Assert.True(Rows("AREAS_COORDINATES where Area_ID=(select AREA_ID from AREAS where OUTL_ID=91001)") >= 4)
    End Sub

    <Fact> Public Sub ClassificationReviewAnalysisAndCharts()
        Click(w, "TS_BTN_NP_CLASS")
        Dim np = Application.OpenForms.OfType(Of DRANENIX.NP_Classification)().Last()
        ' The classification grid must list 9101's outlet 91001, the only outlet with TAC_TYPE 2.
        Assert.Contains(np.Grid.Rows.Cast(Of DataGridViewRow)(), Function(r) CInt(r.Cells("OUTL_ID").Value) = 91001)
        np.Close()
        Pick("T9 Alpha")
        Click(w, "TacticReviewToolStripMenuItem")
        ' The expected 120 is the CALC_AFT_CIERRE seeded for 9101; the 100 in the chart is its
        ' CALC_VOL.
        Assert.Equal(120.0, CDbl(Opened(Of DRANENIX.MARKET_REVIEW)().Grid.Rows(0).Cells("TACTIC_VOL").Value))
        Click(w, "MarketAnalisysToolStripMenuItem")
        Assert.Equal(1, Opened(Of DRANENIX.TreeViewCSTtactic)().Tree.Nodes(0).Nodes.Count)
        Click(w, "RealVolToolStripMenuItem")
        Assert.Equal(100.0, Opened(Of DRANENIX.frmGraphicStrategia)().Chart.GraphPane.CurveList(0).Points(0).Y)
        Click(w, "SummaryToolStripMenuItem")
        Assert.Equal(1, Opened(Of DRANENIX.FRM_NB_SUMMARY)().Grid.Rows.Count)
    End Sub

    <Fact> Public Sub RenameDefaultRoutingAndLimit()
        Pick("T9 Alpha")
        ' Answers are consumed in order: "Yes" for the first window, the new name for the second.
        Answer(Sub() Click(w, "CambiarNombreToolStripMenuItem1"), "Yes", "T9 Renamed")
        Click(w, "SetAsDefaultViewToolStripMenuItem")
        Answer(Sub() Click(w, "ChangeRoutingMethodToolStripMenuItem"))
        Answer(Sub() Click(w, "ChangeTacticVolumeLimitToolStripMenuItem"), "250")
        ' All four changes are checked on one row, so a change that lands on another tactic fails
        ' the count.
        Assert.Equal(1, Rows("TACTIC where TACTIC_ID=9101 and TACTIC_DESC='T9 Renamed' and ROUTING_METHOD='Shortest' and VOLUME_LIMIT=250"))
        Assert.Equal(9101, CInt(Db.Scalar("select MAIN_TACTIC_ID from SETTINGS")))
        Assert.NotNull(Node(tree.Nodes, "T9 Renamed"))
    End Sub

    <Fact> Public Sub CopyMakesANewTacticWithTheOutlets()
        Pick("T9 Alpha")
        Answer(Sub() Click(w, "CopiarToolStripMenuItem1"), "T9 Copy")
        ' The copy must keep the source's top folder and carry outlet 91001.
        Assert.Equal(1, Rows("OUTL_TAC o join TACTIC t on t.TACTIC_ID=o.TACTIC_ID where t.TACTIC_DESC='T9 Copy' and t.Level1='T9 Tests' and o.OUTL_ID=91001"))
        Assert.NotNull(Node(tree.Nodes, "T9 Copy"))
    End Sub

    <Fact> Public Sub DeleteRemovesTheTacticRowsAndNode()
        Pick("T9 Beta")
        Answer(Sub() Click(w, "EliminarToolStripMenuItem1"), "Yes")
        ' The three counts are summed, so a row left in any one table makes the total non-zero.
        Assert.Equal(0, Rows("TACTIC where TACTIC_ID=9102") + Rows("OUTL_TAC where TACTIC_ID=9102") + Rows("VVSR_TAC where TACTIC_ID=9102"))
        Assert.Null(Node(tree.Nodes, "T9 Beta"))
    End Sub

    <Fact> Public Sub QuadWindowsOnTheProductTheSessionStartsOn()
        ' Showing the main window runs its start-up, which has to set the product again for the
        ' quad windows.
        DRANENIX.Utilities.Active_Product = 0 ' a new session: the main window's start sets it
        Db.Boxes(Sub() main.Show())
        Pick("T9 Alpha")
        Click(w, "QuadToolStripMenuItem")
        Assert.Equal(1, CInt(Opened(Of DRANENIX.frmQuad1)().Grid.Rows(0).Cells("QUAD").Value))
        Click(w, "NewQuadToolStripMenuItem")
        Assert.Equal(1, Opened(Of DRANENIX.Frm_Smart_Quad)().Grid.Rows.Count)
        Click(w, "ToolStripMenuItem2")
        Assert.Equal(91001, CInt(Opened(Of DRANENIX.frm_Quad_Rank_List)().Grid.Rows(0).Cells("OUTL_ID").Value))
    End Sub

    <Fact> Public Sub ChangeFolderMovesTheTactic()
        Pick("T9 Alpha")
        Answer(Sub() Click(w, "ChangeFolderToolStripMenuItem"), "T9 Moved")
        ' A single text answer fills only the first editable box.
        Assert.Equal("T9 Moved", Node(tree.Nodes, "T9 Alpha").Parent.Text) ' the sub-folder, the first box
    End Sub

    <Fact> Public Sub DistanceOverrideAndFlush()
        ' The seeded CR row for 9101 is what the flush must remove.
        Db.Exec("insert into CR (TACTIC_ID, FR_OUTL_ID, TO_OUTL_ID, CONV_RATE) values (9101,91001,91002,1.5)")
        Pick("T9 Alpha")
        Assert.Contains("Distance override: T9 Alpha", Answer(Sub() Click(w, "tsmDistanceOverride")))
        Answer(Sub() Click(w, "tsmDistanceFlush"))
        Assert.Equal(0, Rows("CR where TACTIC_ID=9101"))
    End Sub

    <Fact> Public Sub CopyAndPasteAnOutlet()
        Pick("91001")
        Click(w, "TSM_COPY_OUTL")
        Pick("T9 Beta")
        Answer(Sub() Click(w, "Paste_TSM"))
        Assert.Equal(1, Rows("OUTL_TAC where TACTIC_ID=9102 and OUTL_ID=91001 and OUTL_NAME='North'"))
        ' The source tactic keeps its outlet, so pasting copies rather than moves.
        Assert.Equal(1, Rows("OUTL_TAC where TACTIC_ID=9101 and OUTL_ID=91001"))
    End Sub

    <Fact> Public Sub PasteOfAnOutletDeletedSinceTheCopyIsRefused()
        Pick("91001")
        Click(w, "TSM_COPY_OUTL")
        ' The source outlet is deleted after the copy but before the paste.
        Db.Exec("delete from OUTL_TAC where TACTIC_ID=9101")
        Pick("T9 Beta")
        ' Exactly one message box is expected, and 9102 must keep only its own outlet 91002.
        Assert.Single(Db.Boxes(Sub() Click(w, "Paste_TSM")))
        Assert.Equal(1, Rows("OUTL_TAC where TACTIC_ID=9102"))
    End Sub

    <Fact> Public Sub OutletEditCentreChangesAndBenchmark()
        Pick("91001")
        Click(w, "TSM_EDIT_TAC")
        Dim g = Application.OpenForms.OfType(Of DRANENIX.frmGasLatNew2planner)().Last()
        Assert.Contains(g.Grid.Rows.Cast(Of DataGridViewRow)(), Function(r) r.Cells("FIELD").Value.ToString.ToUpper = "OUTL_NAME" AndAlso r.Cells("VALUE").Value = "North")
        g.Close()
        Click(w, "TSM_CENTER_MAP")
        ' 10.1 is the LATY_NUM seeded for 91001, compared to six decimal places.
        Assert.Equal(10.1, main.DORVANEXMap.Position.Lat, 6)
        Click(w, "TSM_TAC_CHANGES_RPT")
        Assert.Contains(Opened(Of DRANENIX.frmOnePAGER)().Grid.Rows.Cast(Of DataGridViewRow)(), Function(r) r.Cells("TACTIC").Value = "North")
        Click(w, "ToolStripMenuItem17")
        Assert.Contains("91001", Opened(Of DRANENIX.frmGraphTacticResults)().Text)
    End Sub

    <Fact> Public Sub DeleteAnOutletMarksTheTacticNotRun()
        Db.Exec("update TACTIC set RAN=1 where TACTIC_ID=9101")
        Pick("91001")
        Answer(Sub() Click(w, "TSM_Delete_OUTL"), "Yes")
        ' With the confirmation accepted, both the outlet row and the RAN=1 flag must be gone,
        ' giving a sum of 0.
        Assert.Equal(0, Rows("OUTL_TAC where TACTIC_ID=9101") + Rows("TACTIC where TACTIC_ID=9101 and RAN=1"))
    End Sub

    <Fact> Public Sub DeclinedOutletDeleteKeepsTheTacticRun()
        Db.Exec("update TACTIC set RAN=1 where TACTIC_ID=9101")
        Pick("91001")
        ' Using Db.Boxes instead of Answer leaves the confirmation unanswered, so the outlet row
        ' and RAN=1 both stay, giving 2.
        Db.Boxes(Sub() Click(w, "TSM_Delete_OUTL"))
        Assert.Equal(2, Rows("OUTL_TAC where TACTIC_ID=9101") + Rows("TACTIC where TACTIC_ID=9101 and RAN=1"))
    End Sub

    <Fact> Public Sub MigrateCopiesACheckedTactic()
        ' The migration source is set from BraviVel.BD._BDname, so the copied tactic lands beside
        ' the original and two T9 Alpha rows with 91001 result; the setting is reset at the end.
        Db.Exec("update SETTINGS set MIGRATE_TACTIC_FROM='" & BraviVel.BD._BDname & "'")
        Answer(Sub() Click(w, "MigrateSelectedToolStripMenuItem"), New Action(Of Form)(Sub(f)
                                                                                           Dim l = Controls(f).OfType(Of CheckedListBox)().First()
                                                                                           ' IndexOf returns -1 when the entry is missing, and
                                                                                           ' SetItemChecked then throws, failing the test.
                                                                                           l.SetItemChecked(l.Items.IndexOf("9101 / T9 Alpha"), True)
                                                                                       End Sub))
        Assert.Equal(2, Rows("OUTL_TAC o join TACTIC t on t.TACTIC_ID=o.TACTIC_ID where t.TACTIC_DESC='T9 Alpha' and o.OUTL_ID=91001"))
        Db.Exec("update SETTINGS set MIGRATE_TACTIC_FROM=''")
    End Sub

    <Fact> Public Sub MergeCheckedTactics()
        Node(tree.Nodes, "T9 Alpha").Checked = True
        Node(tree.Nodes, "T9 Beta").Checked = True
        Answer(Sub() Click(w, "MergeSelectedToolStripMenuItem"), "Yes", "T9 Merged")
        ' The merged tactic must hold both source outlets, and the sources keep theirs, so 9101
        ' and 9102 still have one each.
        Assert.Equal(2, Rows("OUTL_TAC o join TACTIC t on t.TACTIC_ID=o.TACTIC_ID where t.TACTIC_DESC='T9 Merged' and o.OUTL_ID in (91001,91002)"))
        Assert.Equal(2, Rows("OUTL_TAC where TACTIC_ID in (9101,9102)"))
    End Sub

    <Fact> Public Sub ReadOnlyTacticTree()
        Dim f As New DRANENIX.frm_Tactic_Main_Ctl
        f.Show()
        ' The tree sits inside TreeViewColumns1, so two lookups are needed to reach its nodes.
        Dim t = Member(Member(f, "TreeViewColumns1"), "TreeView")
        Assert.NotNull(Node(t.Nodes, "T9 Alpha"))
        f.Close()
    End Sub
End Class

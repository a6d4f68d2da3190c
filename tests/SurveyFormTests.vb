' Survey forms (issues 7 and 8) as the main window opens them: the LAGAS tablets (frmTabletGAS,
' frmTabletGASluanda) and their quality rules (QCONTROL), the JP tablet (frmTabletJP), the JP one-pager
' (frmOnePAGER_JP1) and the tactic store window (frmRO_JP), with the keypads. Stores 62001-62099.
Imports System.Reflection
Imports DRANENIX
Imports GMap.NET

''' <summary>
''' The tests share the xUnit collection MainWindow, so they run one after another and never open
''' two main windows at the same time.
''' </summary>
<Collection("MainWindow")>
Public Class SurveyFormTests
    ''' <summary>
    ''' Covers public and non-public instance members. The tests call form event handlers, private
    ''' fields and protected On... methods through reflection with these flags.
    ''' </summary>
    Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    ''' <summary>
    ''' Ends with a slash because file names are appended to it directly, as in PhotoDir &amp;
    ''' "62001A.JPG". The same text is written to SETTINGS.PHOTOS_DIR.
    ''' </summary>
    Shared ReadOnly PhotoDir As String = Path.Combine(Path.GetTempPath(), "survey_tests") & "/"

    ''' <summary>The survey edition of the main window on a market of the model, with the tablet version
    ''' RO_FORM, stores 62001 (Uno) and 62002 (Dos) and the LOGIC_ERROR rules given as (formula, message, field).</summary>
    Private Shared Function OpenMain(model As String, roForm As Integer, ParamArray rules() As String) As frm_DORVANEXMain
        Directory.CreateDirectory(PhotoDir)
        ' Relative file paths then resolve against the folder of the test binaries.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        ' SETTINGS gets one row for the model. The stores, history and rules in 62000-62099 are
        ' removed, then Uno (62001: P1_VOL 50, P3_VOL 0) and Dos (62002: P1_VOL 80, P3_VOL 60) are
        ' inserted. These volumes are what the rule tests match against.
        Db.Exec("delete from SETTINGS", "insert into SETTINGS (MODEL, PHOTOS_DIR, Market_Name, PRICING_MODULE) values ('" & model & "', '" & PhotoDir & "', 'SurveyMkt', 0)",
                "delete from OUTL where OUTL_ID between 62000 and 62099 or ID between 62000 and 62099",
                "delete from OUTL_HISTORIC where OUTL_ID between 62000 and 62099", "delete from LOGIC_ERROR where ID between 62000 and 62099",
                "insert into OUTL (ID, OUTL_ID, OUTL_NAME, P1_BR_NAME, P1_VOL, P3_VOL, LATY_NUM, LONX_NUM, TYPE_OF_OPERATION) values " &
                "(62001,62001,'Uno','PUMA',50,0,10.5,-66.9,1),(62002,62002,'Dos','PUMA',80,60,10.52,-66.92,1)")
        ' Rules come in triples, and triple i \ 3 gets ID 62001 + i \ 3: the first is 62001, the
        ' second 62002, and all have PRODUCTO 0. Each string goes inside single quotes as it
        ' stands, so formulas quote text with double quotes, as in OUTL_NAME = "Uno".
        For i = 0 To rules.Length - 1 Step 3
            Db.Exec("insert into LOGIC_ERROR (ID, PRODUCTO, FORMULA, MESSAGE, FIELD) values (" & (62001 + i \ 3) & ", 0, '" & rules(i) & "', '" & rules(i + 1) & "', '" & rules(i + 2) & "')")
        Next
        Utilities.app_for_ZalviRex = True
        Utilities.ApplicationEmpresaUser = "DORVANEX"
        ' The last map position is on the test stores, with zoom 14 and map type 0. RO_FORM picks
        ' the form a marker opens: 1 gives frmTabletGAS, 2 gives frmTabletJP, and 0 gives
        ' frmTabletGASluanda under LAGAS or frmOnePAGER_JP1 under JPCST.
        With DRANENIX.My.MySettings.Default
            .Last_Lat = "10.5" : .Last_Lon = "-66.9" : .Last_Session_Zoom = 14 : .Last_Session_Maptype = 0 : .RO_FORM = roForm
        End With
        ' The window size fixes the map area in pixels. The later map clicks, such as 200,150 and
        ' 300,100, are converted to coordinates inside it.
        Dim f As New frm_DORVANEXMain With {.Width = 800, .Height = 600}
        Db.Boxes(Sub() f.Show())
        Return f
    End Function

    ''' <summary>Clicks the store's marker with the marker action "RO Data", as the user does; returns the form it opens.</summary>
    Private Shared Function OpenStore(Of T As Form)(main As frm_DORVANEXMain, id As Integer) As T
        ' The tag is matched up to the bar after the ID, so an ID of 6200 would not pick
        ' "OUTLET|62001|...". First throws if the store has no marker.
        Dim m = Utilities.Outlet_Overlay.Markers.First(Function(x) x.Tag.ToString.StartsWith("OUTLET|" & id & "|"))
        ' The private handler is called with a single left click, as the map would call it. Modal
        ' gets no answers, so any window the click opens is closed and recorded; Assert.Empty
        ' requires that none opened.
        Assert.Empty(Modal(Sub() main.GetType().GetMethod("DORVANEXMap_OnMarkerClick", BF).Invoke(main, {m, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})))
        ' The newest form of type T is taken, since an earlier one may still be open.
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>Disposes every window and lets the dropped fonts and images be finalized while this thread waits,
    ''' not while the next test draws (libgdiplus is not safe for that).</summary>
    Private Shared Sub CloseAll()
        Db.Boxes(Sub()
                     ' OpenForms is copied with ToList first, because disposing a form removes it
                     ' from the collection being walked.
                     For Each o In Application.OpenForms.Cast(Of Form)().ToList() : o.Dispose() : Next
                 End Sub)
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>Runs act answering each modal window it opens, in turn, with the next answer: keys (a string) are
    ''' typed on a keypad (cleared first) or put in a dialog's text box, then OK/Yes is pressed; an Action(Of Form)
    ''' is run on the window (posted, so the boxes it opens are answered too); with no answer left the window
    ''' is closed. Returns the captions (a message box's text).</summary>
    Private Shared Function Modal(act As Action, ParamArray answers() As Object) As List(Of String)
        ' The queue hands out answers in the order windows appear. busy keeps each window already
        ' handled, so a window reported again is not answered twice and does not use up another
        ' answer.
        Dim q As New Queue(Of Object)(answers), seen As New List(Of String), busy As New HashSet(Of Form)
        Db.WhileModal(act, Sub(d)
                               If Not busy.Add(d) Then Return
                               ' A window with a private msgbox_text field is a message box, and
                               ' its text is read from that field. Any other window reports its
                               ' title.
                               Dim text = d.GetType().GetField("msgbox_text", BF)
                               seen.Add(If(text Is Nothing, d.Text, CStr(text.GetValue(d))))
                               ' Once the answers run out, a is Nothing and the window is closed
                               ' below.
                               Dim a = If(q.Count > 0, q.Dequeue(), Nothing), k = TryCast(d, frmTeclado)
                               Dim b = All(d).OfType(Of Button)()
                               If TypeOf a Is Action(Of Form) Then
                                   ' Posted with BeginInvoke so this callback returns first. A
                                   ' window the action opens then reaches the callback too and
                                   ' takes the next answer.
                                   d.BeginInvoke(CType(Sub() CType(a, Action(Of Form))(d), MethodInvoker))
                               ElseIf a Is Nothing Then
                                   d.Close()
                               ElseIf k IsNot Nothing Then
                                   ' Example: a keypad showing "50" and answered "120" gets "<-"
                                   ' pressed twice, then 1, 2 and 0, then OK. Keys are found by
                                   ' caption, so every character of an answer must exist as a
                                   ' keypad key.
                                   While k.txtCodigo.Text <> "" : b.First(Function(x) x.Text = "<-").PerformClick() : End While
                                   For Each c In CStr(a) : b.First(Function(x) x.Text = c).PerformClick() : Next
                                   k.btnOK.PerformClick()
                               Else
                                   ' Only the dialog's first text box takes the answer. The dialog
                                   ' must then have a button reading OK or Yes once its "&" is
                                   ' removed, as in "&OK".
                                   Dim box = All(d).OfType(Of TextBox)().FirstOrDefault()
                                   If box IsNot Nothing Then box.Text = CStr(a)
                                   b.First(Function(x) {"OK", "Yes"}.Contains(x.Text.Replace("&", ""))).PerformClick()
                               End If
                           End Sub)
        Return seen
    End Function

    Private Shared Function All(c As Control) As IEnumerable(Of Control)
        ' Depth first: each control comes before its children, and every level of nesting is
        ' searched.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    ''' <summary>A tap on a control (the keypads open on MouseClick).</summary>
    Private Shared Sub Tap(c As Control)
        ' Left button, one click, at 1,1 in the control.
        GetType(Control).GetMethod("OnMouseClick", BF).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
    End Sub

    ''' <summary>A click on row r of an error grid, as the user clicks the message.</summary>
    Private Shared Sub ClickError(g As DataGridView, r As Integer)
        ' Column 0 of row r.
        GetType(DataGridView).GetMethod("OnCellContentClick", BF).Invoke(g, {New DataGridViewCellEventArgs(0, r)})
    End Sub

    Private Shared Function Radio(box As GroupBox, tag As String) As RadioButton
        ' Buttons are told apart by their Tag string; First throws when no radio button has that
        ' tag.
        Return box.Controls.OfType(Of RadioButton)().First(Function(x) CStr(x.Tag) = tag)
    End Function

    ''' <summary>The text of the label on a field's row, left of the field: the caption the user reads for it.</summary>
    Private Shared Function Beside(c As Control) As String
        ' Only labels on the control's row that end at or before its left edge count, and the
        ' nearest wins. Example: for labels ending at 100 and 180 and a box starting at 200, the
        ' gaps are 100 and 20, so the second label is returned.
        Return c.Parent.Controls.OfType(Of Label)().Where(Function(l) l.Top = c.Top AndAlso l.Right <= c.Left).OrderBy(Function(l) c.Left - l.Right).First().Text
    End Function

    Private Shared Function Errors(g As DataGridView) As List(Of String)
        ' Cell 1 holds the rule's field and cell 0 its message. Together they give the "field:
        ' message" form the asserts use, as in "P3_VOL: Tienda sin volumen".
        Return g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value & ": " & r.Cells(0).Value)).ToList()
    End Function

    ' ---------------------------------------------------------------- frmTabletGAS (RO_FORM 1)

    <Fact> Public Sub Gas_station_opens_from_its_marker_and_is_edited_with_the_keypads()
        Dim main = OpenMain("LAGAS", 1)
        Try
            ' TextBox7 shows Uno's OUTL_NAME and TextBox71 its P1_VOL.
            Dim f = OpenStore(Of frmTabletGAS)(main, 62001)
            Assert.True(f.Visible)
            Assert.Equal("Atributos OUTL: 62001 / Uno", f.Text)
            Assert.Equal("Uno", f.TextBox7.Text)
            Assert.Equal("50", f.TextBox71.Text)
            ' Each tap opens a keypad, which Modal clears and answers; the box takes the value
            ' when OK is pressed.
            Modal(Sub() Tap(f.TextBox71), "120")
            Modal(Sub() Tap(f.TextBox7), "SUR")
            Assert.Equal("120", f.TextBox71.Text)
            Assert.Equal("SUR", f.TextBox7.Text)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub Gas_station_save_reaches_OUTL_and_its_history()
        Dim main = OpenMain("LAGAS", 1)
        Try
            Dim f = OpenStore(Of frmTabletGAS)(main, 62001)
            f.TextBox71.Text = "120"
            ' The Tag 4 radio in GroupBox20 sets CST_PED_RATE and the Tag 2 radio in GroupBox19
            ' sets CST_INSIDE_APPEARANCE. RadioButtonDORVANEX14 gives FORECOURT_LAYOUT 0. The
            ' query below reads the columns in that order.
            Radio(f.GroupBox20, "4").Checked = True
            Radio(f.GroupBox19, "2").Checked = True
            f.RadioButtonDORVANEX14.Checked = True
            Modal(Sub() f.Save.PerformClick())
            Dim r = BraviVel.BD.QueryView("select P1_VOL, CST_PED_RATE, CST_INSIDE_APPEARANCE, FORECOURT_LAYOUT from OUTL where OUTL_ID=62001").Rows(0)
            Assert.Equal({120.0, 4.0, 2.0, 0.0}, r.ItemArray.Select(Function(x) CDbl(x)).ToArray())
            ' The history row with FECHA set carries the saved volume.
            Assert.Equal(120.0, CDbl(Db.Scalar("select P1_VOL from OUTL_HISTORIC where OUTL_ID=62001 and FECHA is not null")))
            ' Moving away and back reloads 62001 from the table, so the radio state checked next
            ' is the saved one.
            f.butDORVANEXNext.PerformClick()
            f.butDORVANEXPrevious.PerformClick()
            Assert.Equal({True, False}, {f.RadioButtonDORVANEX14.Checked, f.RadioButtonDORVANEX13.Checked})
            Dim n As New frmTabletGAS
            n.INI(True, 10.51, -66.91)
            n.iniID(0)
            Db.Boxes(Sub() n.Show())
            ' "12..5" is not a number. The save is expected to show a box ending in #P1_VOL and
            ' not the saved message.
            n.txtOUTL_ID.Text = "62012" : n.TextBox7.Text = "Nueva" : n.TextBox71.Text = "12..5"
            Dim seen = Modal(Sub() n.Save.PerformClick())
            Assert.Contains(seen, Function(x) x.EndsWith("#P1_VOL"))
            Assert.DoesNotContain("Store attributes have been saved", seen)
            n.TextBox71.Text = "12.5"
            ' With 12.5 the save goes through, and the value reaches OUTL under the typed ID
            ' 62012.
            Assert.Contains("Store attributes have been saved", Modal(Sub() n.Save.PerformClick()))
            Assert.Equal(12.5, CDbl(Db.Scalar("select P1_VOL from OUTL where OUTL_ID=62012")))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub Gas_station_check_shows_the_matching_rules_and_jumps_to_the_field()
        ' Three rules with IDs 62001 to 62003. The first and third hold for Uno (P3_VOL 0); the
        ' second does not (P1_VOL 50).
        Dim main = OpenMain("LAGAS", 1, "OUTL_NAME = ""Uno"" AND P3_VOL < 10", "Tienda sin volumen", "P3_VOL", "P1_VOL > 1000", "Demasiado", "P1_VOL",
                            "OUTL_NAME = ""Uno""", "Sin bombas", "GAS_ATTD_PUMPS")
        ' A rule under PRODUCTO 9 whose formula holds for Uno; it is expected to be left out of
        ' the list.
        Db.Exec("insert into LOGIC_ERROR (ID, PRODUCTO, FORMULA, MESSAGE, FIELD) values (62009, 9, 'P1_VOL > 0', 'Product not modeled', 'P1_VOL')")
        Try
            Dim f = OpenStore(Of frmTabletGAS)(main, 62001)
            ' The errors show as soon as the form opens, in rule order.
            Assert.Equal({"P3_VOL: Tienda sin volumen", "GAS_ATTD_PUMPS: Sin bombas"}, Errors(f.DataGridView1))
            ' Row 0 names P3_VOL, found in TextBox67 on tab 1. Row 1 names GAS_ATTD_PUMPS, found
            ' in TextBox13 on tab 0.
            ClickError(f.DataGridView1, 0)
            Assert.Equal(1, f.TabControl1.SelectedIndex)
            Assert.Same(f.TextBox67, f.ActiveControl)
            ClickError(f.DataGridView1, 1)
            Assert.Equal(0, f.TabControl1.SelectedIndex)
            Assert.Same(f.TextBox13, f.ActiveControl)
            ' Dos has P3_VOL 60 and another name, so no rule holds and moving to it empties the
            ' grid.
            f.butDORVANEXNext.PerformClick()
            Assert.Empty(Errors(f.DataGridView1))
        Finally
            CloseAll()
        End Try
    End Sub

    ''' <summary>A stored rule whose formula names no OUTL column is listed with its error, and the rules after it still run.</summary>
    <Fact> Public Sub Gas_station_check_goes_on_past_a_rule_that_cannot_be_evaluated()
        ' The first formula names VOLUMEN, which is not an OUTL column; the second holds for Uno.
        Dim main = OpenMain("LAGAS", 1, "VOLUMEN > 0", "Regla rota", "P1_VOL", "P3_VOL < 10", "Tienda sin volumen", "P3_VOL")
        Try
            Dim l = Errors(OpenStore(Of frmTabletGAS)(main, 62001).DataGridView1)
            Assert.Equal(2, l.Count)
            ' The broken rule is listed under its field, with an error text that names the unknown
            ' column.
            Assert.StartsWith("P1_VOL: ", l(0))
            Assert.Contains("VOLUMEN", l(0))
            Assert.Equal("P3_VOL: Tienda sin volumen", l(1))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub Gas_stations_browse_and_find_with_the_keypads()
        Dim main = OpenMain("LAGAS", 1)
        Try
            Dim f = OpenStore(Of frmTabletGAS)(main, 62001)
            f.butDORVANEXNext.PerformClick()
            Assert.Equal("Atributos OUTL: 62002 / Dos", f.Text)
            f.butDORVANEXPrevious.PerformClick()
            Assert.Equal("Atributos OUTL: 62001 / Uno", f.Text)
            ' With an empty find box, Button1 leaves the form on 62001.
            f.Button1.PerformClick()
            Assert.Equal("Atributos OUTL: 62001 / Uno", f.Text)
            ' After the keypad entry, Button1 finds 62002 and empties the box.
            Modal(Sub() Tap(f.txtFindOUTL), "62002")
            Assert.Equal("62002", f.txtFindOUTL.Text)
            f.Button1.PerformClick()
            Assert.Equal("Atributos OUTL: 62002 / Dos", f.Text)
            Assert.Equal("", f.txtFindOUTL.Text)
            ' A double-click on the brand box opens a keypad, answered with BP.
            Modal(Sub() GetType(Control).GetMethod("OnMouseDoubleClick", BF).Invoke(f.cboCVSBrand, {New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)}), "BP")
            Assert.Equal("BP", f.cboCVSBrand.Text)
        Finally
            CloseAll()
        End Try
    End Sub

    ' ---------------------------------------------------------------- frmTabletGASluanda (RO_FORM 0, new stations)

    <Fact> Public Sub Two_tab_gas_station_opens_from_its_marker_and_is_edited_with_the_keypads()
        ' RO_FORM 0 under LAGAS opens the two-tab form.
        Dim main = OpenMain("LAGAS", 0)
        Try
            Dim f = OpenStore(Of frmTabletGASluanda)(main, 62002)
            Assert.Equal("Atributos OUTL: 62002 / Dos", f.Text)
            ' Name, P1_VOL and P1_BR_NAME of Dos.
            Assert.Equal({"Dos", "80", "PUMA"}, {f.TextBox7.Text, f.TextBox71.Text, f.cboGASBrand.Text})
            Modal(Sub() Tap(f.TextBox71), "95")
            Assert.Equal("95", f.TextBox71.Text)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub New_station_from_a_map_click_is_saved_with_its_history()
        Dim main = OpenMain("LAGAS", 0)
        Try
            ' In new-outlet mode a map click opens the two-tab form for a new store. fill runs on
            ' it through Modal, then saves and closes it.
            main.ckbxNewOutlet.Checked = True
            Dim fill As Action(Of Form) = Sub(d)
                                              Dim f = DirectCast(d, frmTabletGASluanda)
                                              f.txtOUTL_ID.Text = "62010" : f.TextBox7.Text = "Nueva" : f.cboGASBrand.Text = "DEFAULT" : f.TextBox71.Text = "70"
                                              Radio(f.GroupBox20, "3").Checked = True
                                              f.RadioButtonDORVANEX14.Checked = True
                                              f.Save.PerformClick()
                                              f.Close()
                                          End Sub
            Assert.Contains("Store attributes have been saved", Modal(Sub() main.wasClicked(True, 200, 150), fill))
            ' The store is expected at the map point of the clicked pixel, within 4 decimals.
            Dim pos = main.DORVANEXMap.FromLocalToLatLng(200, 150)
            Dim r = BraviVel.BD.QueryView("select OUTL_NAME, P1_VOL, P2_BR_NAME, CST_PED_RATE, LATY_NUM, LONX_NUM, FORECOURT_LAYOUT from OUTL where OUTL_ID=62010").Rows(0)
            ' The name is compared in upper case, so either case passes. CST_PED_RATE 3 comes from
            ' the Tag 3 radio and FORECOURT_LAYOUT 0 from RadioButtonDORVANEX14.
            Assert.Equal({"NUEVA", "70", "DEFAULT", "3", "0"}, {CStr(r(0)).ToUpper, CStr(r(1)), CStr(r(2)), CStr(r(3)), CStr(r(6))})
            Assert.Equal(pos.Lat, CDbl(r("LATY_NUM")), 4)
            Assert.Equal(pos.Lng, CDbl(r("LONX_NUM")), 4)
            Assert.Equal(70.0, CDbl(Db.Scalar("select P1_VOL from OUTL_HISTORIC where OUTL_ID=62010")))
            ' The new store gets a marker tagged like the others.
            Assert.Contains(Utilities.Outlet_Overlay.Markers, Function(m) m.Tag.ToString.StartsWith("OUTLET|62010|"))
            Dim typo As Action(Of Form) = Sub(d)
                                              Dim f = DirectCast(d, frmTabletGASluanda)
                                              f.txtOUTL_ID.Text = "62011" : f.TextBox7.Text = "Otra" : f.cboGASBrand.Text = "DEFAULT" : f.TextBox71.Text = "12..5"
                                              f.Save.PerformClick()
                                              f.Close()
                                          End Sub
            ' The mode is set again before the second click, at 210,150, where the malformed
            ' volume must block the save.
            main.ckbxNewOutlet.Checked = True
            Dim seen = Modal(Sub() main.wasClicked(True, 210, 150), typo)
            Assert.Contains(seen, Function(x) x.EndsWith("#P1_VOL"))
            Assert.DoesNotContain("Store attributes have been saved", seen)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub Two_tab_check_shows_the_matching_rule_and_a_double_click_jumps_to_the_field()
        ' Both rules test P3_VOL > 50 but name different fields. They are false for Uno (P3_VOL 0)
        ' and true for Dos (P3_VOL 60).
        Dim main = OpenMain("LAGAS", 0, "P3_VOL > 50", "Tienda grande", "P3_VOL", "P3_VOL > 50", "Sin bombas", "GAS_ATTD_PUMPS")
        Try
            Dim f = OpenStore(Of frmTabletGASluanda)(main, 62001)
            Assert.Empty(Errors(f.DataGridView1))
            f.butDORVANEXNext.PerformClick()
            ' After moving to Dos, the check is run with its button.
            f.ErrorCheck.PerformClick()
            Assert.Equal({"P3_VOL: Tienda grande", "GAS_ATTD_PUMPS: Sin bombas"}, Errors(f.DataGridView1))
            ' Column 0, row 0, at 1,1 in the cell, with a two-click mouse event.
            GetType(DataGridView).GetMethod("OnCellMouseDoubleClick", BF).Invoke(f.DataGridView1, {New DataGridViewCellMouseEventArgs(0, 0, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))})
            Assert.Equal(1, f.TabControl1.SelectedIndex)
            Assert.Same(f.TextBox67, f.ActiveControl)
            ClickError(f.DataGridView1, 1)
            Assert.Equal(0, f.TabControl1.SelectedIndex)
            Assert.Same(f.TextBox13, f.ActiveControl)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub Two_tab_stations_browse_and_find_with_the_keypads()
        Dim main = OpenMain("LAGAS", 0)
        Try
            Dim f = OpenStore(Of frmTabletGASluanda)(main, 62001)
            f.butDORVANEXNext.PerformClick()
            Assert.Equal("Atributos OUTL: 62002 / Dos", f.Text)
            f.butDORVANEXPrevious.PerformClick()
            Assert.Equal("Atributos OUTL: 62001 / Uno", f.Text)
            ' Button1 before any find keeps 62001 shown.
            f.Button1.PerformClick()
            Modal(Sub() Tap(f.txtFindOUTL), "62002")
            f.Button1.PerformClick()
            Assert.Equal("Atributos OUTL: 62002 / Dos", f.Text)
            Modal(Sub() GetType(Control).GetMethod("OnMouseDoubleClick", BF).Invoke(f.cboCVSBrand, {New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)}), "BP")
            Assert.Equal("BP", f.cboCVSBrand.Text)
        Finally
            CloseAll()
        End Try
    End Sub

    ' ---------------------------------------------------------------- frmTabletJP (JPCST, RO_FORM 2)

    <Fact> Public Sub JP_store_opens_from_its_marker_and_is_edited_with_the_keypads()
        ' RO_FORM 2 under JPCST opens frmTabletJP.
        Dim main = OpenMain("JPCST", 2)
        Try
            Dim f = OpenStore(Of frmTabletJP)(main, 62001)
            Assert.Equal("Atributes CVS: 62001 / Uno", f.Text)
            ' The LATY_NUM box shows Uno's latitude, 10.5.
            Assert.Equal({"Uno", "50", "PUMA", "10.5"}, {f.txtOutlName.Text, f.txtVol.Text, f.cboGASBrand.Text, f.LATY_NUM.Text})
            Modal(Sub() Tap(f.txtVol), "75")
            Modal(Sub() Tap(f.txtOutlName), "KITA")
            Assert.Equal({"75", "KITA"}, {f.txtVol.Text, f.txtOutlName.Text})
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub JP_store_created_from_a_map_click_takes_the_next_free_id()
        Dim main = OpenMain("JPCST", 2)
        ' Store 62020 already exists and the new-site setting starts at 62020, so the test expects
        ' the first free ID, 62021, below the maximum of 62030.
        Db.Exec("insert into OUTL (ID, OUTL_ID, OUTL_NAME) values (62020, 62020, 'Previa')")
        DRANENIX.My.MySettings.Default.SettingNewSiteID = 62020 : DRANENIX.My.MySettings.Default.SettingNewsiteIdmax = 62030
        Try
            main.ckbxNewOutlet.Checked = True
            Dim id As String = ""
            ' The action records the ID the form proposes, then saves and closes.
            Modal(Sub() main.wasClicked(True, 300, 100), New Action(Of Form)(Sub(d)
                                                                                Dim f = DirectCast(d, frmTabletJP)
                                                                                id = f.txtOUTL_ID.Text
                                                                                f.txtOutlName.Text = "Nueva" : f.cboGASBrand.Text = "DEFAULT"
                                                                                f.Save.PerformClick()
                                                                                f.Close()
                                                                            End Sub))
            Assert.Equal("62021", id)
            Dim pos = main.DORVANEXMap.FromLocalToLatLng(300, 100)
            Dim r = BraviVel.BD.QueryView("select OUTL_NAME, P1_BR_NAME, LATY_NUM, LONX_NUM from OUTL where OUTL_ID=62021").Rows(0)
            Assert.Equal({"Nueva", "DEFAULT"}, {CStr(r(0)), CStr(r(1))})
            Assert.Equal(pos.Lat, CDbl(r(2)), 4)
            Assert.Equal(pos.Lng, CDbl(r(3)), 4)
            ' The main window's store list gains the new store as "ID / name".
            Assert.Contains("62021 / Nueva", main.cboOutlets.Items.Cast(Of Object).Select(Function(o) CStr(o)))
            main.ckbxNewOutlet.Checked = True
            ' A second new store with a malformed volume is expected not to save.
            Dim seen = Modal(Sub() main.wasClicked(True, 320, 100), New Action(Of Form)(Sub(d)
                                                                                          Dim f = DirectCast(d, frmTabletJP)
                                                                                          f.txtOutlName.Text = "Otra" : f.cboGASBrand.Text = "DEFAULT" : f.txtVol.Text = "12..5"
                                                                                          f.Save.PerformClick()
                                                                                          f.Close()
                                                                                      End Sub))
            Assert.Contains(seen, Function(x) x.EndsWith("#P1_VOL"))
            Assert.DoesNotContain("Store attributes have been saved", seen)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub JP_store_save_reaches_OUTL()
        Dim main = OpenMain("JPCST", 2)
        Try
            Dim f = OpenStore(Of frmTabletJP)(main, 62001)
            f.txtVol.Text = "130" : f.txtOutlName.Text = "Uno Norte"
            Modal(Sub() f.Save.PerformClick())
            Dim r = BraviVel.BD.QueryView("select P1_VOL, OUTL_NAME, LAST_MODIFIED from OUTL where OUTL_ID=62001").Rows(0)
            Assert.Equal({"130", "Uno Norte"}, {CStr(r(0)), CStr(r(1))})
            ' The save is expected to set LAST_MODIFIED.
            Assert.False(IsDBNull(r(2)))
        Finally
            CloseAll()
        End Try
    End Sub

    ''' <summary>A name and a brand with double quotes and a backslash (typed for the yen sign) are saved as typed.</summary>
    <Fact> Public Sub JP_store_save_keeps_quotes_and_backslashes()
        Dim main = OpenMain("JPCST", 2)
        Try
            Dim f = OpenStore(Of frmTabletJP)(main, 62001)
            ' In VB source the doubled quotes give \100 "Ekimae" and \100 "SHOP".
            f.txtOutlName.Text = "\100 ""Ekimae""" : f.cboGASBrand.Text = "\100 ""SHOP"""
            Modal(Sub() f.Save.PerformClick())
            Dim r = BraviVel.BD.QueryView("select OUTL_NAME, P1_BR_NAME from OUTL where OUTL_ID=62001").Rows(0)
            Assert.Equal({"\100 ""Ekimae""", "\100 ""SHOP"""}, {CStr(r(0)), CStr(r(1))})
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub JP_store_check_shows_only_its_own_rules_and_jumps_to_the_field()
        ' The second rule holds only for Dos, so only the first is listed for Uno.
        Dim main = OpenMain("JPCST", 2, "P1_VOL < 60", "Low sales", "P1_VOL", "OUTL_NAME = ""Dos""", "Other store", "OUTL_NAME")
        Try
            Dim f = OpenStore(Of frmTabletJP)(main, 62001)
            f.ErrorCheck.PerformClick()
            Assert.Equal({"P1_VOL: Low sales"}, Errors(f.DataGridView1))
            ClickError(f.DataGridView1, 0)
            Assert.Equal(1, f.TabControl1.SelectedIndex)
            ' The tab is set back to 0 so the double-click's jump to tab 1 can be seen.
            f.TabControl1.SelectedIndex = 0
            GetType(DataGridView).GetMethod("OnCellMouseDoubleClick", BF).Invoke(f.DataGridView1, {New DataGridViewCellMouseEventArgs(0, 0, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))})
            Assert.Equal(1, f.TabControl1.SelectedIndex)
            Assert.Same(f.txtVol, f.ActiveControl)
        Finally
            CloseAll()
        End Try
    End Sub

    ''' <summary>Previous/next; this form keeps its find box and button hidden.</summary>
    <Fact> Public Sub JP_stores_previous_and_next()
        Dim main = OpenMain("JPCST", 2)
        Try
            Dim f = OpenStore(Of frmTabletJP)(main, 62001)
            f.butDORVANEXNext.PerformClick()
            Assert.Equal("Atributes CVS: 62002 / Dos", f.Text)
            ' 80 is the P1_VOL of Dos.
            Assert.Equal("80", f.txtVol.Text)
            f.butDORVANEXPrevious.PerformClick()
            Assert.Equal("Atributes CVS: 62001 / Uno", f.Text)
            Assert.False(f.txtFindOUTL.Visible)
        Finally
            CloseAll()
        End Try
    End Sub

    ''' <summary>The centre-map handlers of the two-tab and JP tablets (no control starts them) put the main
    ''' map on the store, latitude first.</summary>
    <Fact> Public Sub Tablet_centre_map_handlers_put_the_main_map_on_the_store()
        ' The window made here is not kept. The tablet handlers act on the project's default
        ' instance of the main form, which the asserts read.
        OpenMain("JPCST", 2)
        Try
            ' Both forms are created here rather than opened from a marker, and iniID, found by
            ' reflection as a public method, loads them on Dos.
            For Each f As Form In {New frmTabletGASluanda, New frmTabletJP}
                f.GetType().GetMethod("iniID").Invoke(f, {62002})
                f.GetType().GetMethod("ToolStripButton1_Click", BF).Invoke(f, {Nothing, EventArgs.Empty})
                Assert.Equal(New PointLatLng(10.52, -66.92), DRANENIX.My.MyProject.Forms.frm_DORVANEXMain.DORVANEXMap.Position)
                ' The position is reset so the next form's assert cannot pass on this form's
                ' result.
                DRANENIX.My.MyProject.Forms.frm_DORVANEXMain.DORVANEXMap.Position = New PointLatLng(0, 0)
                f.Dispose()
            Next
            ' Reading My.Forms creates the default instance if needed, so it is disposed here
            ' along with the tablets.
            DRANENIX.My.MyProject.Forms.frm_DORVANEXMain.Dispose()
        Finally
            CloseAll()
        End Try
    End Sub

    ' ---------------------------------------------------------------- frmOnePAGER_JP1 (JPCST, RO_FORM 0)

    Private Shared Function Press(button As String) As Action(Of Form)
        ' Builds an answer for Modal that presses the button with this caption, "&" removed,
        ' anywhere in the window.
        Return Sub(d) All(d).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = button).PerformClick()
    End Function

    <Fact> Public Sub One_pager_opens_from_its_marker_takes_only_digits_and_asks_before_dropping_changes()
        Dim main = OpenMain("JPCST", 0)
        Try
            Dim f = OpenStore(Of frmOnePAGER_JP1)(main, 62001)
            Assert.Equal("STORE ATRIBUTES: 62001 / Uno", f.Text)
            Assert.Equal({"50", "62001"}, {f.txtVol.Text, f.txtOUTL_ID.Text})
            ' CheckBox14 is the frozen food flag. Beside reads the caption shown next to the
            ' volume box.
            Assert.Equal({"Frozen Food", "Annual CVS ( 000 )"}, {f.CheckBox14.Text, Beside(f.txtVol)})
            Dim keys = {New KeyPressEventArgs("a"c), New KeyPressEventArgs("7"c)}
            ' OnKeyPress is raised directly. A key marked Handled is rejected, so the box takes
            ' the digit and refuses the letter.
            For Each k In keys : GetType(Control).GetMethod("OnKeyPress", BF).Invoke(f.txtVol, {k}) : Next
            Assert.Equal({True, False}, keys.Select(Function(k) k.Handled))
            ' A changed volume makes the form ask before closing: No keeps it open with the edit,
            ' and Yes lets it close.
            f.txtVol.Text = "57"
            Assert.Equal({"There is unsaved changes, you want to leave?"}, Modal(Sub() f.Close(), Press("No")))
            Assert.True(f.Visible)
            Modal(Sub() f.Close(), Press("Yes"))
            Assert.False(f.Visible)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub One_pager_save_reaches_OUTL()
        Dim main = OpenMain("JPCST", 0)
        Try
            Dim f = OpenStore(Of frmOnePAGER_JP1)(main, 62001)
            ' A checked CheckBox14 saves as FROZEN_OFFR 1.
            f.txtVol.Text = "140" : f.CheckBox14.Checked = True
            Modal(Sub() f.Save.PerformClick())
            Dim r = BraviVel.BD.QueryView("select P1_VOL, FROZEN_OFFR from OUTL where OUTL_ID=62001").Rows(0)
            Assert.Equal({"140", "1"}, {CStr(r(0)), CStr(r(1))})
            ' After a save, closing asks nothing.
            Assert.Empty(Modal(Sub() f.Close()))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub One_pager_check_shows_only_its_own_rules_and_jumps_to_the_field()
        Dim main = OpenMain("JPCST", 0, "P1_VOL < 60", "Low sales", "P1_VOL", "OUTL_NAME = ""Dos""", "Other store", "OUTL_NAME")
        Try
            Dim f = OpenStore(Of frmOnePAGER_JP1)(main, 62001)
            f.ErrorCheck.PerformClick()
            Assert.Equal({"P1_VOL: Low sales"}, Errors(f.DataGridView1))
            ClickError(f.DataGridView1, 0)
            ' On this form the P1_VOL field is on tab 1.
            Assert.Equal(1, f.TabControl1.SelectedIndex)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub One_pager_error_click_focuses_the_field_itself()
        ' The rule holds for Uno (P1_VOL 50) and names NEW_ADDRESS_3, which this form shows in
        ' TextBox1 on tab 0.
        Dim main = OpenMain("JPCST", 0, "P1_VOL < 60", "No address", "NEW_ADDRESS_3")
        Try
            Dim f = OpenStore(Of frmOnePAGER_JP1)(main, 62001)
            f.ErrorCheck.PerformClick()
            ' Tab 1 is selected first so the jump back to tab 0 can be seen.
            f.TabControl1.SelectedIndex = 1
            ClickError(f.DataGridView1, 0)
            Assert.Equal(0, f.TabControl1.SelectedIndex)
            Assert.Same(f.TextBox1, f.ActiveControl)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub One_pager_previous_and_next()
        Dim main = OpenMain("JPCST", 0)
        Try
            Dim f = OpenStore(Of frmOnePAGER_JP1)(main, 62001)
            Assert.True(f.butDORVANEXNext.Visible)
            f.butDORVANEXNext.PerformClick()
            Assert.Equal("STORE ATRIBUTES: 62002 / Dos", f.Text)
            Assert.Equal("80", f.txtVol.Text)
            f.butDORVANEXPrevious.PerformClick()
            Assert.Equal("STORE ATRIBUTES: 62001 / Uno", f.Text)
        Finally
            CloseAll()
        End Try
    End Sub

    ''' <summary>Print Preview starts the page; with no printer installed the platform says so and the
    ''' preview closes (the page itself needs a printer's settings).</summary>
    <Fact> Public Sub One_pager_print_preview_reports_a_missing_printer()
        Dim main = OpenMain("JPCST", 0)
        Try
            Dim f = OpenStore(Of frmOnePAGER_JP1)(main, 62001)
            Dim shown As New List(Of String)
            ' The first window, the preview, gets an action that does nothing, so it stays open.
            ' The second, the message box, is read and closed, and the preview is closed with it.
            Modal(Sub() f.PrintPreviewToolStripMenuItem.PerformClick(), New Action(Of Form)(Sub(d) Return),
                              New Action(Of Form)(Sub(d)
                                                      shown.Add(CStr(d.GetType().GetField("msgbox_text", BF).GetValue(d)))
                                                      d.Close()
                                                      f.PrintPreviewDialog1.Close()
                                                  End Sub))
            Assert.Equal({"No printers are installed."}, shown)
            Assert.False(f.PrintPreviewDialog1.Visible)
        Finally
            CloseAll()
        End Try
    End Sub

    ' ---------------------------------------------------------------- frmRO_JP (JPCST tactic stores)

    ''' <summary>The JP market's main window with tactic 6201 (stores 62001 altered, 62002 base in OUTL_TAC); the
    ''' tactic window opens from Tactics > Process and its outlet menu's Edit opens the store (frmRO_JP).</summary>
    Private Shared Boxes As List(Of String)
    ''' <summary>
    ''' Reuses an open tactic window, or opens one from the Process menu. The store's node is
    ''' searched through the whole tree: text equal to the store ID, level 5, parent tagged 6201.
    ''' The private right-click handler is called with it so the outlet menu acts on that node; then
    ''' Edit is clicked and the captions shown meanwhile are kept in Boxes.
    ''' </summary>
    Private Shared Function OpenTacticStore(main As frm_DORVANEXMain, id As Integer) As frmRO_JP
        Dim w = Application.OpenForms.OfType(Of TACTIC_MAIN)().LastOrDefault()
        If w Is Nothing Then
            main.ProcessToolStripMenuItem.PerformClick()
            w = Application.OpenForms.OfType(Of TACTIC_MAIN)().Last()
        End If
        ' The lambda calls itself through find, which already holds it when the lambda runs. Nodes
        ' are handled late-bound as Object.
        Dim find As Func(Of Object, Object) = Function(nodes)
                                                  For Each n In nodes
                                                      If n.Text = CStr(id) AndAlso CInt(n.Level) = 5 AndAlso CStr(n.Parent.Tag) = "6201" Then Return n
                                                      Dim m = find(n.Nodes)
                                                      If m IsNot Nothing Then Return m
                                                  Next
                                                  Return Nothing
                                              End Function
        Dim node = find(w.MultiColumnTreeView1.Nodes)
        w.GetType().GetMethod("MCTV_DORVANEX_RightClick_Handle", BF).Invoke(w, {node})
        ' Boxes is shared, so it holds the captions of the latest opening only.
        Boxes = Modal(Sub() w.TSM_EDIT_TAC.PerformClick())
        Return Application.OpenForms.OfType(Of frmRO_JP)().Last()
    End Function

    Private Shared Function OpenTacticMarket(ParamArray rules() As String) As frm_DORVANEXMain
        ' Runs OpenMain under JPCST with RO_FORM 0 and the given rules. It then clears tactics
        ' 6200-6299, anything whose description or template name starts with S6, and
        ' RUNNNG_TACTIC, so rows made by earlier tests are gone.
        Dim main = OpenMain("JPCST", 0, rules)
        ' Tactic 6201, with levels S6 Tests and S6 Sub, holds Uno as type 1 with frozen food
        ' offered and Dos as type 0 without.
        Db.Exec("delete from OUTL_TAC where TACTIC_ID between 6200 and 6299 or OUTL_ID between 62000 and 62099", "delete from TACTIC where TACTIC_ID between 6200 and 6299 or TACTIC_DESC like 'S6 %'",
                "delete from OUTL_TEMPLATE where PLANTILLA_NAME like 'S6 %'", "update SETTINGS set RUNNNG_TACTIC=0",
                "insert into TACTIC (TACTIC_ID, UserID, TACTIC_DESC, TACTIC_DATE, Level1, Level2) values (6201, 0, 'S6 Plan', '2020-01-01', 'S6 Tests', 'S6 Sub')",
                "insert into OUTL_TAC (TACTIC_ID, OUTL_ID, OUTL_NAME, P1_BR_NAME, P1_VOL, TAC_TYPE, LATY_NUM, LONX_NUM, FROZEN_OFFR) values " &
                "(6201, 62001, 'Uno', 'PUMA', 50, 1, 10.5, -66.9, 1), (6201, 62002, 'Dos', 'PUMA', 80, 0, 10.52, -66.92, 0)")
        Return main
    End Function

    <Fact> Public Sub Tactic_store_opens_from_the_tactic_window_and_the_picker_switches_store()
        Dim main = OpenTacticMarket()
        Try
            Dim f = OpenTacticStore(main, 62001)
            ' Opening the store shows no box.
            Assert.Empty(Boxes)
            Assert.Equal("Store Attributes: 62001 / Uno", f.Text)
            ' The Tipo_Tactica index is TAC_TYPE 1, and CheckBox14 shows FROZEN_OFFR 1.
            Assert.Equal({"50", "1"}, {f.txtVol.Text, CStr(f.Tipo_Tactica.SelectedIndex)})
            Assert.True(f.CheckBox14.Checked)
            ' TextBox2 and TextBox6 show latitude and longitude.
            Assert.Equal({"Uno", "PUMA", "10.5", "-66.9"}, {f.TextBox7.Text, f.cboCVSBrand.Text, f.TextBox2.Text, f.TextBox6.Text})
            ' The store picker switches the form to Dos without reopening it.
            f.mycomboicon.SelectedIndex = 1
            Assert.Equal("Store Attributes: 62002 / Dos", f.Text)
            Assert.Equal("80", f.txtVol.Text)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub Tactic_store_save_reaches_OUTL_TAC()
        Dim main = OpenTacticMarket()
        Try
            Dim f = OpenTacticStore(main, 62001)
            ' Index 3 of Tipo_Tactica is saved as TAC_TYPE 3.
            f.txtVol.Text = "65" : f.CheckBox14.Checked = False : f.Tipo_Tactica.SelectedIndex = 3
            Modal(Sub() f.Save.PerformClick())
            Dim r = BraviVel.BD.QueryView("select P1_VOL, FROZEN_OFFR, TAC_TYPE, OUTL_NAME, P1_BR_NAME, LATY_NUM, LONX_NUM from OUTL_TAC where TACTIC_ID=6201 order by OUTL_ID").Rows
            Assert.Equal({"65", "0", "3", "Uno", "PUMA", "10.5", "-66.9"}, r(0).ItemArray.Select(Function(x) CStr(x)))
            ' Dos keeps its 80, 0 and type 0, because only the store on screen is written.
            Assert.Equal({"80", "0", "0"}, r(1).ItemArray.Take(3).Select(Function(x) CStr(x)))
            ' After a save, closing asks nothing.
            Assert.Empty(Modal(Sub() f.Close()))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub Tactic_store_numeric_box_holding_only_spaces_is_saved_as_0()
        Dim main = OpenTacticMarket()
        Try
            Dim f = OpenTacticStore(main, 62001)
            ' A volume box holding two spaces is saved as 0, not rejected.
            f.txtVol.Text = "  " : f.CheckBox14.Checked = False
            Modal(Sub() f.Save.PerformClick())
            Dim r = BraviVel.BD.QueryView("select P1_VOL, FROZEN_OFFR from OUTL_TAC where TACTIC_ID=6201 and OUTL_ID=62001").Rows(0)
            Assert.Equal({"0", "0"}, r.ItemArray.Select(Function(x) CStr(x)))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub Tactic_store_check_shows_only_its_own_rules_and_jumps_to_the_field()
        Dim main = OpenTacticMarket("P1_VOL < 60", "Low sales", "P1_VOL", "OUTL_NAME = ""Dos""", "Other store", "OUTL_NAME")
        Try
            Dim f = OpenTacticStore(main, 62001)
            ' The rules are checked on opening, with no ErrorCheck click.
            Assert.Equal({"P1_VOL: Low sales"}, Errors(f.DataGridView1))
            ClickError(f.DataGridView1, 0)
            ' txtVol sits in a container on its tab page, so its parent's parent is the tab the
            ' click must select.
            Assert.Same(f.txtVol.Parent.Parent, f.TabControl1.SelectedTab)
            ' After switching to Dos, the check lists only the rule on OUTL_NAME.
            f.mycomboicon.SelectedIndex = 1
            f.ErrorCheck.PerformClick()
            Assert.Equal({"OUTL_NAME: Other store"}, Errors(f.DataGridView1))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub Tactic_store_photo_and_centre_map()
        Dim main = OpenTacticMarket()
        ' The photo is removed first so the first click finds none.
        File.Delete(PhotoDir & "62001A.JPG")
        Try
            Dim f = OpenTacticStore(main, 62001)
            Assert.Equal({"No Picture available for outlet 62001"}, Modal(Sub() f.Picture.PerformClick()))
            ' A 4 by 4 image is saved under the store ID plus A in the photos folder, and the
            ' second click is expected to open MyPhotos1.
            Using b As New System.Drawing.Bitmap(4, 4) : b.Save(PhotoDir & "62001A.JPG") : End Using
            f.Picture.PerformClick()
            Assert.NotNull(Application.OpenForms.OfType(Of MyPhotos1)().LastOrDefault())
            ' The map is moved away so centring on Uno's 10.5, -66.9 can be seen.
            main.DORVANEXMap.Position = New PointLatLng(0, 0)
            f.CENTERMAP.PerformClick()
            Assert.Equal(New PointLatLng(10.5, -66.9), main.DORVANEXMap.Position)
        Finally
            CloseAll()
        End Try
    End Sub

    ''' <summary>Opened on base data (OUTL), the window makes a new tactic of the store; nothing in the program
    ''' opens it so, hence the form is opened the way the tactic window does, without a tactic.</summary>
    <Fact> Public Sub Tactic_created_from_a_store()
        Dim main = OpenTacticMarket()
        Try
            ' A third store is added, since the picker is expected to list every OUTL row.
            Db.Exec("insert into OUTL (ID, OUTL_ID, OUTL_NAME) values (62003, 62003, 'Sin marca')")
            Dim f As New frmRO_JP
            ' The form gets the main map and window, and iniID loads it on Dos.
            f.INI(main.DORVANEXMap, main)
            f.iniID(62002)
            Modal(Sub() f.Show())
            Assert.Equal(CInt(Db.Scalar("select count(*) from OUTL")), f.mycomboicon.Items.Count)
            ' Index 1 becomes the TAC_TYPE of the new tactic's row.
            f.Tipo_Tactica.SelectedIndex = 1
            ' The tactic name is typed into the prompt. Its S6 prefix lets OpenTacticMarket delete
            ' the tactic in later runs.
            Modal(Sub() f.CreateTactic.PerformClick(), "S6 Nueva")
            Dim id = CInt(Db.Scalar("select TACTIC_ID from TACTIC where TACTIC_DESC='S6 Nueva'"))
            Dim r = BraviVel.BD.QueryView("select OUTL_ID, P1_VOL, TAC_TYPE, OUTL_NAME, P1_BR_NAME, LATY_NUM, LONX_NUM from OUTL_TAC where TACTIC_ID=" & id).Rows
            ' The new tactic's OUTL_TAC row copies the volume, name, brand and coordinates of Dos.
            Assert.Equal({"62002", "80", "1", "Dos", "PUMA", "10.52", "-66.92"}, r(0).ItemArray.Select(Function(x) CStr(x)))
            Assert.False(f.Visible)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub New_store_added_to_a_tactic_takes_the_next_id()
        Dim main = OpenTacticMarket()
        Try
            ' The new ID is one above the largest OUTL_ID across OUTL and OUTL_TAC, taken before
            ' the form opens.
            Dim expected = CInt(Db.Scalar("select max(OUTL_ID) from (select OUTL_ID from OUTL union select OUTL_ID from OUTL_TAC) t")) + 1
            ' With New_EDS set, opening a store adds a new one to the tactic. fX_coord is read as
            ' longitude and fY_coord as latitude.
            Utilities.New_EDS = True : Utilities.fX_coord = -66.95 : Utilities.fY_coord = 10.55
            Dim f = OpenTacticStore(main, 62001)
            Dim r = BraviVel.BD.QueryView("select OUTL_ID, TAC_TYPE, LATY_NUM, LONX_NUM, P1_VOL from OUTL_TAC where TACTIC_ID=6201 and OUTL_ID>62002").Rows
            ' The added row has that ID, TAC_TYPE 2, the set coordinates and a volume of 0.
            Assert.Equal({CStr(expected), "2", "10.55", "-66.95", "0"}, r(0).ItemArray.Select(Function(x) CStr(x)))
            ' txtStore shows the ID with group separators, as "N0" formats it in the current
            ' culture.
            Assert.Equal(expected.ToString("N0"), f.txtStore.Text)
            ' The flag is expected back at False after use. Finally also clears it, so a failed
            ' test does not leave it on for the next one.
            Assert.False(Utilities.New_EDS)
        Finally
            Utilities.New_EDS = False
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub Template_saved_from_one_store_fills_another_and_leaves_its_coordinates()
        Dim main = OpenTacticMarket()
        Try
            Dim f = OpenTacticStore(main, 62001)
            ' Two prompts are answered in turn; the second takes the template name.
            Modal(Sub() f.TSB_TEMPLATE.PerformClick(), "", "S6 Plantilla")
            Modal(Sub() f.Close())
            f = OpenTacticStore(main, 62002)
            Assert.Contains("S6 Plantilla", f.cbo_Templates.Items.Cast(Of Object)().Select(Function(x) CStr(x)))
            ' Selecting the template brings up a prompt, which is confirmed.
            Modal(Sub() f.cbo_Templates.SelectedItem = "S6 Plantilla", "")
            ' The volume 50 comes from Uno, while txtStore still shows Dos as 62,002.
            Assert.Equal({"50", "62,002"}, {f.txtVol.Text, f.txtStore.Text})
            Assert.True(f.CheckBox14.Checked)
            Modal(Sub() f.Save.PerformClick())
            Dim r = BraviVel.BD.QueryView("select P1_VOL, FROZEN_OFFR, LATY_NUM, LONX_NUM from OUTL_TAC where TACTIC_ID=6201 and OUTL_ID=62002").Rows(0)
            ' Volume and frozen flag come from the template; Dos keeps its own coordinates.
            Assert.Equal({"50", "1", "10.52", "-66.92"}, r.ItemArray.Select(Function(x) CStr(x)))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact> Public Sub Template_name_prompt_cancelled_creates_no_template()
        Dim main = OpenTacticMarket()
        Db.Exec("delete from OUTL_TEMPLATE where PLANTILLA_NAME=''")
        Try
            Dim f = OpenTacticStore(main, 62001)
            ' The second answer, Nothing, closes the name prompt instead of confirming it.
            Modal(Sub() f.TSB_TEMPLATE.PerformClick(), "", Nothing)
            Assert.Equal(0, CInt(Db.Scalar("select count(*) from OUTL_TEMPLATE where PLANTILLA_NAME=''")))
        Finally
            CloseAll()
        End Try
    End Sub

    ' ---------------------------------------------------------------- QCONTROL

    ''' <summary>A diesel outlet with self nozzles and an empty (null) self pump count gets the nozzle limit rule; the
    ''' rules that follow (traffic) still run and no error box shows.</summary>
    <Fact> Public Sub LAGAS_rules_go_on_past_an_empty_diesel_pump_count()
        ' Diesel is offered with volume 100 and 6 self nozzles, and the self pump count is left
        ' NULL.
        Db.Exec("delete from OUTL where ID = 62052",
                "insert into OUTL (ID, OUTL_ID, P2_VOL, P2_OFFR_ANS, DSL_SELF_NOZ, TYPE_OF_OPERATION) values (62052,62052,100,1,6,1)")
        Dim row = BraviVel.BD.QueryView("select * from OUTL where ID = 62052").Rows(0)
        ' The check is expected to run without showing any box.
        Assert.Empty(Db.Boxes(Sub() QCONTROL.LogicChecks_LatOld(row, False, False)))
        ' Entries 0 to Error_Index_Lat - 1 hold the field in column 2 and the message in column 1,
        ' read here as "field: message".
        Dim l = Enumerable.Range(0, QCONTROL.Error_Index_Lat).Select(Function(i) QCONTROL.Errorlist_Lat(i, 2) & ": " & QCONTROL.Errorlist_Lat(i, 1)).ToList()
        Assert.Contains(l, Function(x) x.EndsWith(": Outlet does not have Multi Hose MPD and number of nozzles is too large"))
        ' The expected message ends with a space and is matched exactly.
        Assert.Contains("ADDRESS1_TRAFFIC: No primary gasoline Traffic indicated ", l)
    End Sub

    ''' <summary>The hand-written LAGAS rules (LogicChecks_LatOld, as the main window's market check runs them)
    ''' on OUTL rows: the gasoline rules name each missing field, the C-store rules run only where C-store is
    ''' modeled, and a volume without its offered flag is a warning on the flag.</summary>
    <Fact> Public Sub LAGAS_rules_name_each_missing_field()
        Db.Exec("delete from OUTL where ID between 62050 and 62051",
                "insert into OUTL (ID, OUTL_ID, P1_VOL, P1_OFFR_ANS, P3_VOL, P3_OFFR_ANS, TYPE_OF_OPERATION) values (62050,62050,100,1,50,1,1),(62051,62051,100,0,0,0,1)")
        ' 62050 offers gasoline and C-store with volumes; 62051 has gasoline volume 100 but
        ' P1_OFFR_ANS 0.
        Dim rows = BraviVel.BD.QueryView("select * from OUTL where ID between 62050 and 62051 order by ID").Rows
        ' found reads the list again on each call, so each assert sees the entries of the latest
        ' check.
        Dim found = Function() Enumerable.Range(0, QCONTROL.Error_Index_Lat).Select(Function(i) QCONTROL.Errorlist_Lat(i, 2) & ": " & QCONTROL.Errorlist_Lat(i, 1)).ToList()
        QCONTROL.LogicChecks_LatOld(rows(0), False, False)
        Dim l = found()
        Assert.Contains("P1_BR_NAME: No Brand name indicated", l)
        Assert.Contains("GAS_ATTD_PUMPS: Outlet sells gasoline but no pumps indicated", l)
        Assert.DoesNotContain(l, Function(x) x.StartsWith("P3_BR_NAME"))
        ' The third argument True runs the C-store rules that the call above skipped.
        QCONTROL.LogicChecks_LatOld(rows(0), False, True)
        Assert.Contains("P3_BR_NAME: C-Store volume surveyed but no brand name indicated", found())
        QCONTROL.LogicChecks_LatOld(rows(1), False, False)
        Assert.Contains("P1_OFFR_ANS: Warning: Gasoline vol>0 but Gasoline offered flag is not indicated", found())
        ' 62051's list no longer holds the brand error of 62050, so each check starts a new list.
        Assert.DoesNotContain("P1_BR_NAME: No Brand name indicated", found())
    End Sub
End Class

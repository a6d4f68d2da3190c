' Builds trade-area polygons for a tactic and saves them, and holds the menu and toolbar handlers
' of the tactic form. createAreaTopPercent checks that the tactic has a single site and builds a
' query that ranks VVSR_TAC rows by absolute diff, then calls setareas. setareas turns each ranked
' point, plus the site, into four corners of a small square and passes them to Create__ConvexHull.
' savePoly stores the hull in AREAS and AREAS_COORDINATES and then builds the Bounds geometry in
' MySQL. The other handlers open forms or write one field to TACTIC or SETTINGS for
' Local_Active_TACTIC_ID.
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports Syncfusion.GridHelperClasses
Imports GMap.NET
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Collections.Generic
Imports System.Math
Imports System.Linq
Imports Syncfusion.Windows.Forms.Tools.Enums
Imports Syncfusion.Windows.Forms.Tools
Imports Newtonsoft.Json
Imports Syncfusion.Windows.Forms

Partial Public Class TACTIC_MAIN
    Inherits Syncfusion.Windows.Forms.MetroForm

    'es la variable donde se de desbuja el map que es 
    'el primer parametro de la funcion 

    'Identifica el TACTIC_ID activo

#Region "Area Calculation"
    ''' <summary>
    ''' Create Area and saved to DB
    ''' </summary>   
    ''' <remarks></remarks>
    Public Sub createAreaTopPercent(ByVal TACTIC_ID As Integer, ByVal percent As Integer,
                                    ByVal isMultiple As Boolean)

        Dim myOUTLtacConvex As Integer
        Dim Query1 As String

        Dim myresult As DataTable = BD.QueryView("Select outl_id from(OUTL_TAC) Where Tactic_ID=" & TACTIC_ID)

        ' Zero rows also take this branch and show the same message, so a tactic with no site
        ' never gets an area.
        If myresult.Rows.Count <> 1 Then

            MsgBox("There is more than one site. This procedure assume only one site per tactic...")

        Else
            myOUTLtacConvex = myresult.Rows(0)(0)
            Query1 = ""
            ' At 100 percent every point with a nonzero diff is taken, the site included, with no
            ' 400 floor.
            If percent = 100 Then

                Query1 = "Select LATY_NUM, LONX_NUM, outl_id   " &
                             "From VVSR_TAC " &
                             " Where(TACTIC_ID = " & TACTIC_ID & ") And ref_prod=" & Active_Product & " And ABS(diff) > 0 " &
                             " Order by  abs(diff) desc"
            Else
                ' limit is the sum of the negative diffs only; NZ turns the NULL from a tactic
                ' with no negative rows into 0.
                Dim limit As Single = Nulls.NZ(BD.QueryView("select sum(diff)  From VVSR_TAC  Where(TACTIC_ID =" & TACTIC_ID & ") and ref_prod=" & Active_Product & " And diff < 0 ;").Rows(0)(0), 0)

                ' Candidates leave out the site itself and any point whose absolute diff is below
                ' 400, largest first.
                Dim myQueryTemp As DataTable = BD.QueryView("Select diff   " &
                           "From VVSR_TAC " &
                           " Where(TACTIC_ID = " & TACTIC_ID & ") And ref_prod = " & Active_Product & " And outl_id <> " & myOUTLtacConvex &
                           " And ABS(diff) >= 400 " &
                           " Order by  ABS(diff) desc")

                Dim i As Integer = 0
                Dim acumm As Single = 0
                ' Counts in i how many candidates are needed before their absolute diffs reach
                ' percent of |limit|. Example: limit -1000 and percent 50 give a target of 500;
                ' with diffs 600 and 450, the first row reaches 600, i becomes 1 and the loop
                ' exits. If the target is never reached, i ends equal to the row count.
                Do While i <= myQueryTemp.Rows.Count - 1
                    acumm += Math.Abs(myQueryTemp.Rows(i)(0))

                    If acumm >= (Math.Abs(limit) * (percent / 100)) Then
                        i += 1

                        Exit Do
                    End If
                    i += 1
                Loop
                ' With no negative diff the target is 0, so i is forced to 0 and the query below
                ' returns one point.
                If limit = 0 Then
                    i = 0
                End If
                ' LIMIT is i + 1, so the example above takes the two largest rows. This query has
                ' no 400 floor and no site exclusion, so its ranking can differ from the counting
                ' query.
                Query1 = "Select LATY_NUM, LONX_NUM, outl_id   " &
                            "From VVSR_TAC " &
                            " Where(TACTIC_ID = " & TACTIC_ID & ") And ref_prod=" & Active_Product &
                            "   Order by  abs(diff) desc limit " & i + 1

            End If

            ' myOUTLtacConvex is the single site found above; it anchors the area and becomes its
            ' OUTL_ID.
            setareas(Query1, myOUTLtacConvex, isMultiple, TACTIC_ID)
        End If
    End Sub
    Public Sub setareas(ByVal query As String, ByVal myOUTLtacConvex As Integer, ByVal isMultiple As Boolean, ByVal tacticID As Integer)

        ' The query must return columns in the order LATY_NUM, LONX_NUM, outl_id, because the
        ' padding rows below write by position 0 and 1.
        Dim myQueryTemp As DataTable = BD.QueryView(query)
        Dim isIntoList As Boolean = False
        If myQueryTemp.Rows.Count > 0 Then

            Dim mynewPoint As DataRow

            ' Site coordinates come from OUTL first and fall back to the tactic copy in OUTL_TAC.
            ' Rows(0) is read later without a check, so one of them must hold the site.
            Dim myOUtlsite As DataTable = BD.QueryView("Select laty_num, lonx_num , outl_name from OUTL where outl_id=" & myOUTLtacConvex)

            If myOUtlsite.Rows.Count = 0 Then

                myOUtlsite = BD.QueryView("Select laty_num, lonx_num , outl_name from OUTL_TAC where tactic_Id= " & tacticID & " And outl_id=" & myOUTLtacConvex)
            End If

            ' The For bound is evaluated once, so only the rows returned by the query are
            ' expanded, not the corner rows added inside the loop.
            For i As Integer = 0 To myQueryTemp.Rows.Count - 1

                ' Records whether the site is among the ranked points so that its square is not
                ' added twice.
                If myQueryTemp.Rows(i)("outl_id") = (myOUTLtacConvex) Then
                    isIntoList = True

                End If
                ' Each point gets four corners at plus or minus 0.0005 degrees in latitude and
                ' longitude. Even a single point then yields a hull with nonzero area. The new
                ' rows leave outl_id empty.
                mynewPoint = myQueryTemp.NewRow()
                mynewPoint(0) = myQueryTemp.Rows(i)("lATY_NUM") - 0.0005
                mynewPoint(1) = myQueryTemp.Rows(i)("LONX_NUM") - 0.0005
                myQueryTemp.Rows.Add(mynewPoint)


                mynewPoint = myQueryTemp.NewRow()
                mynewPoint(0) = myQueryTemp.Rows(i)("lATY_NUM") + 0.0005
                mynewPoint(1) = myQueryTemp.Rows(i)("LONX_NUM") + 0.0005
                myQueryTemp.Rows.Add(mynewPoint)

                mynewPoint = myQueryTemp.NewRow()
                mynewPoint(0) = myQueryTemp.Rows(i)("lATY_NUM") - 0.0005
                mynewPoint(1) = myQueryTemp.Rows(i)("LONX_NUM") + 0.0005
                myQueryTemp.Rows.Add(mynewPoint)

                mynewPoint = myQueryTemp.NewRow()
                mynewPoint(0) = myQueryTemp.Rows(i)("lATY_NUM") + 0.0005
                mynewPoint(1) = myQueryTemp.Rows(i)("LONX_NUM") - 0.0005
                myQueryTemp.Rows.Add(mynewPoint)


            Next

            ' The site is always covered by the area: if the query did not return it, its square
            ' is added here.
            If isIntoList = False Then
                mynewPoint = myQueryTemp.NewRow()
                mynewPoint(0) = myOUtlsite.Rows(0)("lATY_NUM") - 0.0005
                mynewPoint(1) = myOUtlsite.Rows(0)("LONX_NUM") - 0.0005
                myQueryTemp.Rows.Add(mynewPoint)


                mynewPoint = myQueryTemp.NewRow()
                mynewPoint(0) = myOUtlsite.Rows(0)("lATY_NUM") + 0.0005
                mynewPoint(1) = myOUtlsite.Rows(0)("LONX_NUM") + 0.0005
                myQueryTemp.Rows.Add(mynewPoint)

                mynewPoint = myQueryTemp.NewRow()
                mynewPoint(0) = myOUtlsite.Rows(0)("lATY_NUM") - 0.0005
                mynewPoint(1) = myOUtlsite.Rows(0)("LONX_NUM") + 0.0005
                myQueryTemp.Rows.Add(mynewPoint)

                mynewPoint = myQueryTemp.NewRow()
                mynewPoint(0) = myOUtlsite.Rows(0)("lATY_NUM") + 0.0005
                mynewPoint(1) = myOUtlsite.Rows(0)("LONX_NUM") - 0.0005
                myQueryTemp.Rows.Add(mynewPoint)


            End If


            'desde que se cambio la funcion de Create__ConvexNull, ya no es necesario que el PRIMER REGISTRO ES IGUAL AL ULTIMO
            If myQueryTemp.Rows.Count > 0 Then
                ' The site point is appended only when the first and last rows differ in both
                ' latitude and longitude; a match on either one skips it.
                If myQueryTemp.Rows(0)("LATY_NUM") <> myQueryTemp.Rows(myQueryTemp.Rows.Count - 1)("LATY_NUM") And myQueryTemp.Rows(0)("LONX_NUM") <> myQueryTemp.Rows(myQueryTemp.Rows.Count - 1)("LONX_NUM") Then
                    mynewPoint = myQueryTemp.NewRow()
                    mynewPoint(0) = myOUtlsite.Rows(0)("lATY_NUM")
                    mynewPoint(1) = myOUtlsite.Rows(0)("LONX_NUM")
                    myQueryTemp.Rows.Add(mynewPoint)

                End If
            End If

            ' Create__ConvexHull receives the original points and all their corners in the same
            ' table.
            Dim myConvexHull As List(Of PointLatLng) = Create__ConvexHull(myQueryTemp, isMultiple)

            savePoly(myOUTLtacConvex, myConvexHull, isMultiple, myOUtlsite.Rows(0)("outl_name"), tacticID)
        Else

            ' With no ranked points, the area is just the small square around the site, so the
            ' tactic still gets a visible area.
            Dim myOUtlsite As DataTable = BD.QueryView("Select laty_num, lonx_num , outl_name from OUTL where outl_id=" & myOUTLtacConvex)

            If myOUtlsite.Rows.Count = 0 Then

                myOUtlsite = BD.QueryView("Select laty_num, lonx_num , outl_name from OUTL_TAC where tactic_Id= " & tacticID & " And outl_id=" & myOUTLtacConvex)
            End If

            Dim mynewPoint As DataRow
            mynewPoint = myQueryTemp.NewRow()
            mynewPoint(0) = myOUtlsite.Rows(0)("lATY_NUM") - 0.0005
            mynewPoint(1) = myOUtlsite.Rows(0)("LONX_NUM") - 0.0005
            myQueryTemp.Rows.Add(mynewPoint)

            mynewPoint = myQueryTemp.NewRow()
            mynewPoint(0) = myOUtlsite.Rows(0)("lATY_NUM") + 0.0005
            mynewPoint(1) = myOUtlsite.Rows(0)("LONX_NUM") + 0.0005
            myQueryTemp.Rows.Add(mynewPoint)

            mynewPoint = myQueryTemp.NewRow()
            mynewPoint(0) = myOUtlsite.Rows(0)("lATY_NUM") - 0.0005
            mynewPoint(1) = myOUtlsite.Rows(0)("LONX_NUM") + 0.0005
            myQueryTemp.Rows.Add(mynewPoint)

            mynewPoint = myQueryTemp.NewRow()
            mynewPoint(0) = myOUtlsite.Rows(0)("lATY_NUM") + 0.0005
            mynewPoint(1) = myOUtlsite.Rows(0)("LONX_NUM") - 0.0005
            myQueryTemp.Rows.Add(mynewPoint)


            'creamos el area VIRTUAL para poderlo visualizar
            Dim myConvexHull As List(Of PointLatLng) = Create__ConvexHull(myQueryTemp, isMultiple)
            ' Same save as the branch above, so an empty result replaces any earlier area for the
            ' outlet with the site square.
            savePoly(myOUTLtacConvex, myConvexHull, isMultiple, myOUtlsite.Rows(0)("outl_name"), tacticID)
        End If

    End Sub
    'salva el area en la base de datos
    Public Sub savePoly(ByVal inputOutl_ID As String, ByVal poly As List(Of PointLatLng), isMultiple As Boolean, ByVal outl_name As String, ByVal tacticID As Integer)

        Dim myTemparea As DataTable, myAreaID As Integer, myAreaName As String, mySeqNum As Integer
        ' An empty outlet id stops the method before any read or write.
        If inputOutl_ID.Length = 0 Then
            Exit Sub
        End If

        ' The new id is the table maximum plus one; NZ maps the NULL of an empty AREAS table to 0,
        ' so the first area gets id 1.
        myTemparea = BD.QueryView("Select max(AREA_ID) from AREAS")
        myAreaID = NZ(myTemparea.Rows(0)(0), 0) 'si el area es cero o nulo regresa ZERO
        myAreaID += 1
        ' One area per outlet: if one exists, its id is reused and its coordinates and outlet
        ' links are cleared before the new hull is written.
        If BD.QueryView("Select count(*) from AREAS where OUTL_ID=" & inputOutl_ID).Rows(0)(0) > 0 Then
            ' In multiple mode an existing area is overwritten without asking, so a batch run does
            ' not stop for each outlet.
            If isMultiple Then
                myAreaID = BD.QueryView("Select AREA_ID from AREAS where OUTL_ID=" & inputOutl_ID).Rows(0)(0)
                BD.QueryUpdate("update AREAS Set LEVEL2='" & Replace(Client_Name1, "'", "''") & "',LEVEL1='Trade Areas',tactic_id=" & tacticID & " ,  " &
                  "Area_Name='" & inputOutl_ID & "/" & outl_name.Replace("'", "`") & "' where Area_ID=" & myAreaID)

                BD.QueryDelete("delete from AREAS_COORDINATES where Area_ID=" & myAreaID)

                BD.QueryDelete("delete from AREAS_OUTL where Area_ID=" & myAreaID)
            Else


                ' In single mode the user must confirm; No leaves the stored area untouched and
                ' returns before any write.
                Dim aa As MsgBoxResult
                aa = MsgBox("This area asociate to this ID already exist, do you want to override this area? ", vbYesNo + vbDefaultButton2, " Notification ")
                If (aa = vbYes) Then
                    myAreaID = BD.QueryView("select AREA_ID from AREAS where OUTL_ID=" & inputOutl_ID).Rows(0)(0)
                    BD.QueryUpdate("update AREAS Set LEVEL2='" & Replace(Client_Name1, "'", "''") & "',LEVEL1='Trade Areas',tactic_id=" & tacticID & " ,  " &
                  "Area_Name='" & inputOutl_ID & "/" & outl_name.Replace("'", "`") & "' where Area_ID=" & myAreaID)

                    BD.QueryDelete("delete from AREAS_COORDINATES where Area_ID=" & myAreaID)

                    BD.QueryDelete("delete from AREAS_OUTL where Area_ID=" & myAreaID)
                Else

                    Exit Sub
                End If
            End If

        Else


            ' The name is outlet id, slash, outlet name, with apostrophes turned into backticks;
            ' the client name instead has its quotes doubled.
            myAreaName = inputOutl_ID & "/" & outl_name.Replace("'", "`")
            BD.QueryInsert("insert into AREAS(AREA_ID, OUTL_ID,Deletable, Area_Name,LEVEL1,LEVEL2, TACTIC_ID)" &
             " values (" & myAreaID & "," & inputOutl_ID & ",1,'" & myAreaName & "','Trade Areas','" & Replace(Client_Name1, "'", "''") & "'," & tacticID & ")")


        End If


        ' seqNum starts at 1 and follows the order of poly, so the stored vertices keep the hull
        ' order.
        mySeqNum = 1
        For Each point In poly

            BD.QueryInsert("insert into AREAS_COORDINATES(seqNum, lat,lon,Area_ID) values (" & mySeqNum & "," & point.Lat & "," & point.Lng & "," & myAreaID & ")")

            mySeqNum += 1
        Next

        'ahora crear los poligonos
        Dim myQuery = "SET group_concat_max_len=4294967295;  " &
                      "SET @ID=" & myAreaID & "; " &
                      "Update AREAS  " &
                      "Set Bounds=( Select   " &
                      "ST_PolygonFromText(concat('POLYGON((', " &
                      "GROUP_CONCAT(Lat , ' ' , Lon) ,'))' ) )  " &
                      "From(AREAS_COORDINATES)  Where(AREA_ID = @ID)  Group by  AREAS_COORDINATES.AREA_ID)  " &
                      "where AREA_ID=@ID;"
        ' The batch raises group_concat_max_len so that long vertex lists are not cut short. It
        ' then joins the vertices as "lat lon" pairs separated by commas into POLYGON WKT and
        ' stores the result of ST_PolygonFromText in Bounds. This must run after every coordinate
        ' row is inserted.
        BD.ExecuteQuerytAlter(myQuery)
        ' Batch callers pass isMultiple = True, so they get no message per outlet.
        If isMultiple = False Then MsgBox("Finished")
    End Sub

#End Region
#Region "Trade Area Definition (Selected)"
    Private Sub TradeAreaDefinitionSelectedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TradeAreaDefinitionSelectedToolStripMenuItem.Click
        Try

            ' Clears the shared error text before the run.
            messageError = ""
            Dim myPercent As String = InputBox("Select the percent %")

            ' Non-numeric input is rejected; a zero or negative number does nothing and shows no
            ' message.
            If IsNumeric(myPercent) = False Then
                MsgBox("please fill with a number")
            ElseIf myPercent > 0 Then
                ' The counter and the opening of the WHERE fragment are reset before the tree
                ' walk, which visits the child nodes of each top-level node.
                countSelectedTactics = 0
                gTacticCheckNodeWhere = " ("

                For Each node As Syncfusion.Windows.Forms.Tools.MultiColumnTreeView.TreeNodeAdv In ((MultiColumnTreeView1.Nodes))
                    Me.GetSelectedNodesTactic(node.Nodes)
                Next
                runManyTradeAreaDefinition(myPercent)

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub


#End Region
#Region "Quad Creation"
    Private Sub NewQuadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewQuadToolStripMenuItem.Click
        Try
            Dim myform As New Frm_Smart_Quad
            ' The form-level AREA_ID is reset to 0 and passed to Quadini before the map and tactic
            ' are set.
            AREA_ID = 0
            With myform
                .Quadini(2, AREA_ID, 0)
                .iniMap(Me._myBCGmap)
                .iniTACTIC(Me.Local_Active_TACTIC_ID)
                .Show()
            End With

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub QuadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuadToolStripMenuItem.Click
        Try
            Dim formQuad As New frmQuad1
            With formQuad
                .INI(Me._myBCGmap)
                ' The active tactic id is handed to the quad form through is_a_Tactic.
                .is_a_Tactic = Me.Local_Active_TACTIC_ID
                .Show()
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region
#Region " Set Tactic As Main view "
    Private Sub SetAsDefaultViewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetAsDefaultViewToolStripMenuItem.Click
        ' The update has no WHERE clause, so every row of SETTINGS gets the active tactic as its
        ' main tactic.
        BD.QueryUpdate("update SETTINGS set MAIN_TACTIC_ID=" & Local_Active_TACTIC_ID)
    End Sub

#End Region
#Region "Tactic Sync Report"
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles TS_NEW_TAC_SYNC_REPORT.Click
        ' Only a level-4 tree node with a non-empty Tag is accepted; the Tag is used as the tactic
        ' id for the report.
        If MultiColumnTreeView1.SelectedNode Is Nothing OrElse MultiColumnTreeView1.SelectedNode.Tag Is Nothing OrElse MultiColumnTreeView1.SelectedNode.Tag.ToString.Length = 0 Then
            MsgBox("Must select a tactic node")
        ElseIf MultiColumnTreeView1.SelectedNode.Level <> 4 Then
            MsgBox("Must select a tactic node")
        Else

            Try
                Dim formTACTIC As New frm_TacticReportSyncNew
                With formTACTIC
                    ._TACTIC_ID = MultiColumnTreeView1.SelectedNode.Tag
                    .Show()
                End With
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

    End Sub
#End Region
#Region "Benchmark (Graph)"
    Private Sub BenchmarkGraphToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
        Try
            ' A selected outlet in Local_Estacion is required; Nothing or 0 stops the handler with
            ' a message.
            If Local_Estacion = Nothing OrElse Local_Estacion = 0 Then
                MsgBox("You need to select a OUTL node firts")
                Exit Sub
            End If

            Dim myGraph As New frmGraphTacticResults
            myGraph.ini_(Local_Estacion, Local_Active_TACTIC_ID)
            myGraph.Show()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
#End Region
#Region "Change Routing Method "
    'Keys = ("Shortest", "Fastest", "ByDistance", "ByTollFree", "ByHighways")
    Private Sub ChangeRoutingMethodToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChangeRoutingMethodToolStripMenuItem.Click
        Dim sSQL As String
        Dim frm As New frmRouteMethod
        frm.ShowDialog()

        ' An empty _Result after the modal dialog closes is taken as a cancel, and nothing is
        ' written.
        If frm._Result = "" Then
            Exit Sub
        End If

        Try
            ' The chosen method is written in double quotes to ROUTING_METHOD of the active tactic
            ' only.
            sSQL = "Update TACTIC SET ROUTING_METHOD=""" & frm._Result & """ WHERE TACTIC_ID=" & Local_Active_TACTIC_ID & ";"
            BD.QueryUpdate(sSQL)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try


    End Sub
#End Region
#Region "Change Tactic Volume Limit"
    'E&UResults.VOLUME_LIMIT
    Private Sub ChangeTacticVolumeLimitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChangeTacticVolumeLimitToolStripMenuItem.Click
        Dim sSQL As String

        ' The dialog offers 100 as the default value.
        Dim limit As String = InputBox("Enter new tactic volume limit", "Outlets/Stores affected by volumes below this THRESHOLD will not showN on the tactic report.", "100")

        ' Any value that IsNumeric accepts passes; anything else aborts with no change.
        If IsNumeric(limit) = False Then
            MsgBox("Limit should an integer. Change was not performed...")
            Exit Sub
        End If

        Try
            sSQL = "Update TACTIC SET VOLUME_LIMIT=""" & limit & """ WHERE TACTIC_ID=" & Local_Active_TACTIC_ID & ";"
            BD.QueryUpdate(sSQL)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try


    End Sub

#End Region
#Region "Migration"

    Private Sub MigrateSelectedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MigrateSelectedToolStripMenuItem.Click

        Dim frmMigrate As New frmMigrate
        frmMigrate.ShowDialog()
        ' The tree is reloaded only after the modal migration dialog has closed.
        Me.Load_TREE("TACTIC_DATE")

    End Sub

#End Region
#Region "New Product (NP Classification)"

    Private Sub TS_BTN_NP_CLASS_Click(sender As Object, e As EventArgs) Handles TS_BTN_NP_CLASS.Click

        ' The classification form opens without a modal dialog, so the main form stays usable.
        Dim formNP As New NP_Classification
        formNP.Show()
    End Sub
#End Region
End Class

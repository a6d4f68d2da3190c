Imports GMap.NET.WindowsForms

''' <summary>
''' LAGAS/NAGAS edit of an outlet of a tactic: its OUTL_TAC row as field/value pairs. An edited value
''' is saved at once and the tactic is marked as not run.
''' </summary>
Public Class frmGasLat
    Inherits TacticGridForm
    Public is_a_Tactic As Integer
    Private outletID As Integer

    Public Sub iniID(ByVal id As Integer, ByVal mymap As GMapControl)
        outletID = id
    End Sub

    Private Sub frmGasLat_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim row As DataTable = TacRows("Select * From OUTL_TAC Where TACTIC_ID=@p0 And OUTL_ID=@p1", is_a_Tactic, outletID)
        Dim t As New DataTable
        t.Columns.Add("FIELD")
        t.Columns.Add("VALUE")
        For Each c As DataColumn In row.Columns
            t.Rows.Add(c.ColumnName, If(row.Rows.Count > 0, row.Rows(0)(c).ToString, ""))
        Next
        Fill("Outlet " & outletID & " of tactic " & is_a_Tactic, t)
        Grid.ReadOnly = False
        Grid.Columns("FIELD").ReadOnly = True
    End Sub

    Private Sub Grid_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles Grid.CellEndEdit
        Dim r As DataGridViewRow = Grid.Rows(e.RowIndex)
        Dim v As Object = r.Cells("VALUE").Value
        If v Is Nothing OrElse v.ToString = "" Then v = DBNull.Value
        TacExec("Update OUTL_TAC Set `" & r.Cells("FIELD").Value.ToString & "`=@p0 Where TACTIC_ID=@p1 And OUTL_ID=@p2", v, is_a_Tactic, outletID)
        TacExec("Update TACTIC Set RAN=0 Where TACTIC_ID=@p0", is_a_Tactic)
    End Sub
End Class

''' <summary>The gas planner form of Version1 11 and above: the same edit.</summary>
Public Class frmGasLatNew2planner
    Inherits frmGasLat
End Class

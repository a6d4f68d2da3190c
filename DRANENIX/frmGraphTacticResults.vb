Imports ZedGraph

''' <summary>Benchmark graph: one outlet's volume (active product) in the market and after the run of every tactic that has it.</summary>
Public Class frmGraphTacticResults
    Inherits Form
    Public WithEvents Chart As New ZedGraphControl With {.Dock = DockStyle.Fill}

    Public Sub New()
        Controls.Add(Chart)
        Size = New Size(900, 500)
    End Sub

    Public Sub ini_(ByVal outletID As Integer, ByVal tacticID As Integer)
        ' The market volume comes first as TACTIC_ID 0, followed by one row per tactic. The Order
        ' by applies to the whole union, so Market sorts first. tacticID is used only in the
        ' title.
        Dim rows As DataTable = TacRows("Select 0 AS TACTIC_ID, CALC_VOL AS VOL From VVSR Where OUTL_ID=@p0 And Ref_Prod=@p1 Union All Select TACTIC_ID, CALC_AFT_CIERRE From VVSR_TAC Where OUTL_ID=@p0 And Ref_Prod=@p1 And TACTIC_ID>0 Order by TACTIC_ID", outletID, Active_Product)
        With Chart.GraphPane
            .Title.Text = "Outlet " & outletID & " (tactic " & tacticID & ")"
            .CurveList.Clear()
            ' A NULL volume is plotted as 0.
            .AddBar("VOL", Nothing, rows.Rows.Cast(Of DataRow)().Select(Function(r) CDbl(NZ(r("VOL"), 0))).ToArray(), Color.SteelBlue)
            .XAxis.Type = AxisType.Text
            ' The labels follow the same row order as the bars: 0 becomes "Market", and 5 becomes
            ' "Tactic 5".
            .XAxis.Scale.TextLabels = rows.Rows.Cast(Of DataRow)().Select(Function(r) If(r("TACTIC_ID") = 0, "Market", "Tactic " & CStr(r("TACTIC_ID")))).ToArray()
        End With
        ' AxisChange recomputes the axis ranges for the new bars. Without it the old scale would
        ' stay.
        Chart.AxisChange()
        Text = "Benchmark " & outletID
    End Sub
End Class

Imports ZedGraph

''' <summary>Volume chart: the given volume column of each outlet of the tactics the filter selects, active product.</summary>
Public Class frmGraphicStrategia
    Inherits Form
    Public WithEvents Chart As New ZedGraphControl With {.Dock = DockStyle.Fill}

    Public Sub New()
        Controls.Add(Chart)
        Size = New Size(900, 500)
    End Sub

    Public Sub setWhere(ByVal where As String, ByVal volumeColumn As String)
        Dim rows As DataTable = TacRows("Select TACTIC_ID, OUTL_ID, sum(" & volumeColumn & ") AS VOL From VVSR_TAC Where " & where & " And Ref_Prod=@p0 Group by TACTIC_ID, OUTL_ID Order by TACTIC_ID, OUTL_ID", Active_Product)
        With Chart.GraphPane
            .Title.Text = volumeColumn
            ' Clearing first makes a repeated call replace the bars rather than add a second
            ' series.
            .CurveList.Clear()
            .AddBar(volumeColumn, Nothing, rows.Rows.Cast(Of DataRow)().Select(Function(r) CDbl(NZ(r("VOL"), 0))).ToArray(), Color.SteelBlue)
            .XAxis.Type = AxisType.Text
            .XAxis.Scale.TextLabels = rows.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("TACTIC_ID") & "/" & r("OUTL_ID"))).ToArray()
        End With
        ' Rescales the axes to the new data before the chart is redrawn.
        Chart.AxisChange()
        Text = volumeColumn & " by tactic/outlet"
    End Sub
End Class

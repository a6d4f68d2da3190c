''' <summary>Distance overrides of a tactic: its CR rows, where an edited OVR_CR is saved at once (empty = no override).</summary>
Public Class tacticCROverride
    Inherits TacticGridForm
    Private tacticID As Integer

    Public Sub Ini_(ByVal tactic As Integer, ByVal tacticName As String)
        tacticID = tactic
        Fill("Distance override: " & tacticName, TacRows("Select FR_OUTL_ID, TO_OUTL_ID, CONV_RATE, OVR_CR From CR Where TACTIC_ID=@p0 Order by FR_OUTL_ID, TO_OUTL_ID", tactic))
        Grid.ReadOnly = False
        For Each c As DataGridViewColumn In Grid.Columns
            c.ReadOnly = c.Name <> "OVR_CR"
        Next
    End Sub

    Private Sub Grid_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles Grid.CellEndEdit
        Dim r As DataGridViewRow = Grid.Rows(e.RowIndex)
        TacExec("Update CR Set OVR_CR=@p0 Where TACTIC_ID=@p1 And FR_OUTL_ID=@p2 And TO_OUTL_ID=@p3", r.Cells("OVR_CR").Value, tacticID, r.Cells("FR_OUTL_ID").Value, r.Cells("TO_OUTL_ID").Value)
    End Sub
End Class

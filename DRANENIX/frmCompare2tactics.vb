''' <summary>Compares two tactics: the volume each one's run left for every outlet and product, and the difference.</summary>
Public Class frmCompare2tactics
    Inherits TacticGridForm
    Public WithEvents Tactic1 As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents Tactic2 As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}

    Public Sub New()
        ' Both combos dock at the top, and the one added last docks first, so this order puts
        ' Tactic1 above Tactic2.
        Controls.Add(Tactic2)
        Controls.Add(Tactic1)
        For Each c As ComboBox In {Tactic1, Tactic2}
            c.DisplayMember = "TACTIC_DESC"
            c.ValueMember = "TACTIC_ID"
            ' Each combo gets its own table from a separate query, so choosing in one does not
            ' move the other.
            c.DataSource = TacRows("Select TACTIC_ID, TACTIC_DESC From TACTIC Where TACTIC_ID>0 Order by TACTIC_DESC")
            ' The handler is attached after DataSource is set, so the first selection made by
            ' binding does not start a comparison during construction.
            AddHandler c.SelectedIndexChanged, AddressOf Compare
        Next
        Text = "Compare two tactics"
    End Sub

    Private Sub Compare(sender As Object, e As EventArgs)
        If Tactic1.SelectedValue Is Nothing Or Tactic2.SelectedValue Is Nothing Then Exit Sub
        ' The inner join keeps only outlet/product pairs that both tactics have. DIFF is tactic 2
        ' minus tactic 1, so VOL_1 120 and VOL_2 150 give 30.
        Grid.DataSource = TacRows("Select a.OUTL_ID, a.OUTL_NAME, a.Ref_Prod, a.CALC_AFT_CIERRE AS VOL_1, b.CALC_AFT_CIERRE AS VOL_2, b.CALC_AFT_CIERRE-a.CALC_AFT_CIERRE AS DIFF From VVSR_TAC a Join VVSR_TAC b On b.OUTL_ID=a.OUTL_ID And b.Ref_Prod=a.Ref_Prod Where a.TACTIC_ID=@p0 And b.TACTIC_ID=@p1 Order by a.Ref_Prod, a.OUTL_ID", Tactic1.SelectedValue, Tactic2.SelectedValue)
    End Sub
End Class

''' <summary>New-product classification: the new builds (TAC_TYPE 2) of every tactic ranked by volume.</summary>
Public Class NP_Classification
    Inherits TacticGridForm

    Private Sub NP_Classification_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Fill("New build classification", TacRows("Select TACTIC_ID, OUTL_ID, OUTL_NAME, BR_NAME, Ref_Prod, LOC_VOL, CALC_VOL From VVSR_TAC Where Exists (Select 1 From OUTL_TAC t Where t.TACTIC_ID=VVSR_TAC.TACTIC_ID And t.OUTL_ID=VVSR_TAC.OUTL_ID And t.TAC_TYPE=2) Order by Ref_Prod, CALC_VOL desc"))
    End Sub
End Class

''' <summary>New-build summary: the VVSR_TAC rows of the new builds (TAC_TYPE 2) that the caller's filter selects.</summary>
Public Class FRM_NB_SUMMARY
    Inherits TacticGridForm

    Public Sub ini_(ByVal where As String)
        Fill("New build summary", TacRows("Select TACTIC_ID, OUTL_ID, OUTL_NAME, BR_NAME, Ref_Prod, LOC_VOL, CALC_VOL, Diff From VVSR_TAC Where Exists (Select 1 From OUTL_TAC t Where t.TACTIC_ID=VVSR_TAC.TACTIC_ID And t.OUTL_ID=VVSR_TAC.OUTL_ID And t.TAC_TYPE=2)" & If(where = "", "", " And " & where) & " Order by TACTIC_ID, Ref_Prod, OUTL_ID"))
    End Sub
End Class

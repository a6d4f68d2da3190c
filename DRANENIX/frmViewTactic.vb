Imports GMap.NET.WindowsForms

''' <summary>Results of one tactic: its VVSR_TAC rows.</summary>
Public Class frmViewTactic
    Inherits TacticGridForm

    Public Sub _INI(ByVal mymap As GMapControl, ByVal tacticID As Integer, ByVal alpha As Integer)
        Fill("Tactic results " & tacticID, TacRows("Select OUTL_ID, OUTL_NAME, BR_NAME, Tac_Type, Ref_Prod, LOC_VOL, CALC_VOL, Diff From VVSR_TAC Where TACTIC_ID=@p0 Order by Ref_Prod, OUTL_ID", tacticID))
    End Sub
End Class

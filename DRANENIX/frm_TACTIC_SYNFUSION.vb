Imports GMap.NET.WindowsForms

''' <summary>Tactic impact report: the outlets whose volume the tactic changes, largest change first.</summary>
Public Class frm_TACTIC_SYNFUSION
    Inherits TacticGridForm

    Public Sub _INI(ByVal mymap As GMapControl, ByVal tacticID As Integer, ByVal alpha As Integer, ByVal images As ImageList)
        Fill("Tactic impact " & tacticID, TacRows("Select OUTL_ID, OUTL_NAME, BR_NAME, Tac_Type, Ref_Prod, CALC_VOL, Diff From VVSR_TAC Where TACTIC_ID=@p0 And Diff<>0 Order by Ref_Prod, abs(Diff) desc", tacticID))
    End Sub
End Class

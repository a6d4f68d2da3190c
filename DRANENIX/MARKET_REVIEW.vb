Imports GMap.NET.WindowsForms

''' <summary>Tactic review: each outlet's market (VVSR) volume beside its volume after the tactic's run.</summary>
Public Class MARKET_REVIEW
    Inherits TacticGridForm

    Public Sub ini_(ByVal mode As Integer, ByVal mymap As GMapControl, ByVal tacticID As Integer)
        Fill("Tactic review " & tacticID, TacRows("Select v.OUTL_ID, v.OUTL_NAME, v.BR_NAME, v.Ref_Prod, b.CALC_VOL AS MARKET_VOL, v.CALC_AFT_CIERRE AS TACTIC_VOL, v.Diff From VVSR_TAC v Left Join VVSR b On b.OUTL_ID=v.OUTL_ID And b.Ref_Prod=v.Ref_Prod Where v.TACTIC_ID=@p0 Order by v.Ref_Prod, v.OUTL_ID", tacticID))
    End Sub
End Class

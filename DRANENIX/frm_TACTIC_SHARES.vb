Imports GMap.NET.WindowsForms

''' <summary>Shares report: each brand's volume and share of the product as the tactic's run left them.</summary>
Public Class frm_TACTIC_SHARES
    Inherits TacticGridForm

    Public Sub _INI(ByVal mymap As GMapControl, ByVal tacticID As Integer, ByVal alpha As Integer, ByVal images As ImageList)
        Fill("Tactic shares " & tacticID, TacRows("Select v.Ref_Prod, v.BR_NAME, sum(v.CALC_AFT_CIERRE) AS VOL, round(100*sum(v.CALC_AFT_CIERRE)/t.TOTAL,2) AS SHARE From VVSR_TAC v Join (Select Ref_Prod, sum(CALC_AFT_CIERRE) AS TOTAL From VVSR_TAC Where TACTIC_ID=@p0 Group by Ref_Prod) t On t.Ref_Prod=v.Ref_Prod Where v.TACTIC_ID=@p0 Group by v.Ref_Prod, v.BR_NAME, t.TOTAL Order by v.Ref_Prod, VOL desc", tacticID))
    End Sub
End Class

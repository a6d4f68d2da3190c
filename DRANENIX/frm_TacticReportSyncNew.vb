''' <summary>Gaps report: each outlet of a tactic beside the market's own row for it (none when the outlet is new).</summary>
Public Class frm_TacticReportSyncNew
    Inherits TacticGridForm
    Public _TACTIC_ID As Integer

    Private Sub frm_TacticReportSyncNew_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Fill("Gaps " & _TACTIC_ID, TacRows("Select t.OUTL_ID, t.TAC_TYPE, t.OUTL_NAME, o.OUTL_NAME AS MKT_NAME, t.P1_BR_NAME, o.P1_BR_NAME AS MKT_BRAND, t.LATY_NUM, o.LATY_NUM AS MKT_LAT, t.LONX_NUM, o.LONX_NUM AS MKT_LON From OUTL_TAC t Left Join OUTL o On o.OUTL_ID=t.OUTL_ID Where t.TACTIC_ID=@p0 Order by t.OUTL_ID", _TACTIC_ID))
    End Sub
End Class

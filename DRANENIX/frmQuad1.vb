Imports GMap.NET.WindowsForms

''' <summary>
''' Quad: the outlets of a tactic (VVSR_TAC, active product) placed in four quadrants by location
''' volume and calculated volume against the tactic's averages (1 both above, 2 location above only,
''' 3 both below, 4 calculated above only).
''' </summary>
Public Class frmQuad1
    Inherits TacticGridForm
    Public is_a_Tactic As Integer

    Public Sub INI(ByVal mymap As GMapControl)
    End Sub

    Private Sub frmQuad1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Fill("Quad " & is_a_Tactic, QuadRows(is_a_Tactic, "", "OUTL_ID"))
    End Sub

    ''' <summary>where: an extra filter on VVSR_TAC (empty for none); areaID: only the outlets of that area (0 for all).</summary>
    Public Shared Function QuadRows(ByVal tacticID As Integer, ByVal where As String, ByVal order As String, Optional ByVal areaID As Integer = 0) As DataTable
        Return TacRows("Select OUTL_ID, OUTL_NAME, BR_NAME, LOC_VOL, CALC_VOL, if(LOC_VOL>=a.L, if(CALC_VOL>=a.C,1,2), if(CALC_VOL>=a.C,4,3)) AS QUAD From VVSR_TAC, (Select avg(LOC_VOL) AS L, avg(CALC_VOL) AS C From VVSR_TAC Where TACTIC_ID=@p0 And Ref_Prod=@p1) a Where TACTIC_ID=@p0 And Ref_Prod=@p1" & If(where = "", "", " And " & where) & If(areaID = 0, "", " And OUTL_ID in (Select outl_id From AREAS_OUTL Where Area_ID=@p2)") & " Order by " & order, tacticID, Active_Product, areaID)
    End Function
End Class

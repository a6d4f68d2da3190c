Imports GMap.NET.WindowsForms

''' <summary>Quad position list: the quad of a tactic's outlets ranked by quadrant, then by volume.</summary>
Public Class frm_Quad_Rank_List
    Inherits TacticGridForm

    Public Sub ini(ByVal tacticID As Integer, ByVal where As String, ByVal mymap As GMapControl)
        Fill("Quad position list " & tacticID, frmQuad1.QuadRows(tacticID, where, "QUAD, CALC_VOL desc"))
    End Sub
End Class

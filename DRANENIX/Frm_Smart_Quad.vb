Imports GMap.NET.WindowsForms

''' <summary>New quad: the quad of a tactic's outlets, limited to the outlets of an area when one is given.</summary>
Public Class Frm_Smart_Quad
    Inherits TacticGridForm
    Private areaID As Integer
    Private tacticID As Integer

    Public Sub Quadini(ByVal kind As Integer, ByVal area As Integer, ByVal option1 As Integer)
        areaID = area
    End Sub

    Public Sub iniMap(ByVal mymap As GMapControl)
    End Sub

    Public Sub iniTACTIC(ByVal tactic As Integer)
        tacticID = tactic
    End Sub

    Private Sub Frm_Smart_Quad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Fill("Quad " & tacticID, frmQuad1.QuadRows(tacticID, "", "QUAD, OUTL_ID", areaID))
    End Sub
End Class

Imports GMap.NET.WindowsForms

''' <summary>Tactic analysis: a tree of the tactic's outlets, each with its results per product.</summary>
Public Class TreeViewCSTtactic
    Inherits Form
    Public WithEvents Tree As New TreeView With {.Dock = DockStyle.Fill}

    Public Sub New()
        Controls.Add(Tree)
        Size = New Size(500, 600)
    End Sub

    Public Sub INI(ByVal mymap As GMapControl, ByVal mainForm As Form)
    End Sub

    ''' <summary>
    ''' Two queries serve the whole tree: every result row of the tactic is read once, and each
    ''' outlet then takes its own rows from that table in memory with DataTable.Select.
    ''' </summary>
    Public Sub Ini_(ByVal tacticID As Integer, ByVal tacticName As String)
        Text = "Tactic analysis: " & tacticName
        ' Clearing first means that calling Ini_ again replaces the tree instead of adding a
        ' second root.
        Tree.Nodes.Clear()
        Dim root As TreeNode = Tree.Nodes.Add(tacticName)
        Dim results As DataTable = TacRows("Select OUTL_ID, Ref_Prod, LOC_VOL, CALC_VOL, Diff From VVSR_TAC Where TACTIC_ID=@p0 Order by Ref_Prod", tacticID)
        For Each o As DataRow In TacRows("Select OUTL_ID, OUTL_NAME, TAC_TYPE From OUTL_TAC Where TACTIC_ID=@p0 Order by OUTL_ID", tacticID).Rows
            Dim n As TreeNode = root.Nodes.Add(o("OUTL_ID") & " / " & o("OUTL_NAME").ToString)
            ' The filter is built as text from the outlet's id, so outlet 17 gives "OUTL_ID=17".
            ' An outlet with no result rows still gets a node, but that node has no children.
            For Each r As DataRow In results.Select("OUTL_ID=" & o("OUTL_ID"))
                n.Nodes.Add("Prod " & r("Ref_Prod") & ": LOC_VOL " & r("LOC_VOL").ToString & ", CALC_VOL " & r("CALC_VOL").ToString & ", Diff " & r("Diff").ToString)
            Next
        Next
        ' Expanding everything shows every outlet with its product lines without any clicking.
        root.ExpandAll()
    End Sub
End Class

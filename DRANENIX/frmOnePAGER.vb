''' <summary>Tactic changes of a gas outlet: the fields whose value in the tactic differs from the market (OUTL).</summary>
Public Class frmOnePAGER
    Inherits TacticGridForm
    ''' <summary>
    ''' This tactic id selects the OUTL_TAC row, so it must be set before iniID is called.
    ''' </summary>
    Public is_a_Tactic As Integer

    Public Sub iniID(ByVal id As Integer)
        Dim tac As DataTable = TacRows("Select * From OUTL_TAC Where TACTIC_ID=@p0 And OUTL_ID=@p1", is_a_Tactic, id)
        Dim mkt As DataTable = TacRows("Select * From OUTL Where OUTL_ID=@p0", id)
        Dim t As New DataTable
        t.Columns.Add("FIELD")
        t.Columns.Add("MARKET")
        t.Columns.Add("TACTIC")
        ' With no tactic row the grid stays empty. Only OUTL columns also found in OUTL_TAC are
        ' compared, as text.
        If tac.Rows.Count > 0 Then
            For Each c As DataColumn In mkt.Columns
                If tac.Columns.Contains(c.ColumnName) Then
                    Dim m As String = If(mkt.Rows.Count > 0, mkt.Rows(0)(c).ToString, "")
                    ' For example, market "5" and tactic "7" add the row (column, "5", "7").
                    If m <> tac.Rows(0)(c.ColumnName).ToString Then t.Rows.Add(c.ColumnName, m, tac.Rows(0)(c.ColumnName).ToString)
                End If
            Next
        End If
        Fill("Tactic changes of outlet " & id, t)
    End Sub
End Class

Imports GMap.NET.WindowsForms

''' <summary>Chooses the OUTL fields shown as the label (tool tip) of each outlet marker.</summary>
Public Class frmSelectLabels
    Inherits Form

    Friend cklFields As New CheckedListBox With {.Name = "cklFields", .Dock = DockStyle.Fill, .CheckOnClick = True}
    Friend WithEvents btnApply As New Button With {.Name = "btnApply", .Text = "Apply", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "Marker Labels"
        ClientSize = New Size(250, 350)
        Controls.AddRange({cklFields, btnApply})
        ' The "limit 0" query returns the OUTL columns with no rows, so the list gets one entry
        ' per column. Only OUTL_NAME, in any letter case, starts checked.
        For Each col As DataColumn In BD.QueryView("select * from OUTL limit 0").Columns
            cklFields.Items.Add(col.ColumnName, col.ColumnName.ToUpper = "OUTL_NAME")
        Next
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        Dim fields As List(Of String) = cklFields.CheckedItems.Cast(Of String)().ToList()
        ' If nothing is checked, the form stays open and no marker changes.
        If fields.Count = 0 Then Exit Sub
        Dim tb As DataTable = BD.QueryView("select OUTL_ID, `" & String.Join("`, `", fields) & "` from OUTL")
        Dim labels As New Dictionary(Of String, String)
        For Each r As DataRow In tb.Rows
            ' Each label is the checked field values joined by line breaks, and a null value
            ' becomes "". For example, values "A" and "B" give "A", a newline, then "B".
            labels(r("OUTL_ID").ToString) = String.Join(vbNewLine, fields.Select(Function(f) NZ(r(f), "").ToString))
        Next
        For Each m As GMapMarker In Utilities.Outlet_Overlay.Markers
            ' The marker Tag is split on "|" and the second part is matched to OUTL_ID. For
            ' example, Tag "x|17" matches the row whose id is "17". A Tag with no "|", or with an
            ' id not found, leaves that tooltip as it was.
            Dim parts() As String = If(m.Tag, "").ToString.Split("|"c)
            If parts.Length > 1 AndAlso labels.ContainsKey(parts(1)) Then m.ToolTipText = labels(parts(1)) & vbNewLine & parts(1)
        Next
        Close()
    End Sub
End Class

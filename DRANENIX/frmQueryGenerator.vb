Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers

''' <summary>
''' Query generator: the outlets that meet a condition on OUTL are listed and marked on the map
''' (layer "objects", cleared by Clear > Markers).
''' </summary>
Public Class frmQueryGenerator
    Inherits Form

    ''' <summary>
    ''' Set by INI, and Run refreshes it, so INI must be called before Run.
    ''' </summary>
    Dim myBCGmap As GMapControl
    Friend txtWhere As New TextBox With {.Name = "txtWhere", .Dock = DockStyle.Top, .Text = "OUTL_ID > 0"}
    Friend WithEvents btnRun As New Button With {.Name = "btnRun", .Text = "Run", .Dock = DockStyle.Top}
    Friend grid As New DataGridView With {.Name = "grid", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

    Public Sub New()
        Text = "Query Generator"
        ClientSize = New Size(500, 300)
        ' Docking starts from the last control added, so txtWhere sits on top, then the label,
        ' then Run, and the grid fills the rest.
        Controls.AddRange({grid, btnRun, New Label With {.Text = "Select OUTL where:", .Dock = DockStyle.Top}, txtWhere})
    End Sub

    Public Sub INI(map As GMapControl)
        myBCGmap = map
    End Sub

    Private Sub btnRun_Click(sender As Object, e As EventArgs) Handles btnRun.Click
        ' The text is inserted after WHERE unchanged, so it must be a valid condition on OUTL
        ' columns, and an invalid one fails here.
        Dim tb As DataTable = BD.QueryView("select OUTL_ID, OUTL_NAME, P1_BR_NAME, LATY_NUM, LONX_NUM from OUTL where " & txtWhere.Text)
        grid.DataSource = tb
        ' Markers from the previous run are removed, so the map shows only this result.
        objects.Markers.Clear()
        For Each r As DataRow In tb.Rows
            ' Rows without coordinates stay in the grid but get no marker.
            If IsDBNull(r("LATY_NUM")) OrElse IsDBNull(r("LONX_NUM")) Then Continue For
            Dim m As New GMarkerGoogle(New PointLatLng(r("LATY_NUM"), r("LONX_NUM")), GMarkerGoogleType.green)
            m.Tag = "QUERY|" & r("OUTL_ID")
            m.ToolTipText = r("OUTL_ID") & " / " & NZ(r("OUTL_NAME"), "")
            objects.Markers.Add(m)
        Next
        ' This count includes the rows that got no marker.
        Text = "Query Generator: " & tb.Rows.Count & " outlets"
        myBCGmap.Refresh()
    End Sub
End Class

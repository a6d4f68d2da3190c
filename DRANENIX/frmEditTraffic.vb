Imports MySql.Data.MySqlClient

''' <summary>
''' One traffic count (row of FLUJOS): editFlujo shows and edits an existing row; setLatLon prepares
''' a new row at the clicked point, which Save inserts (its ID is then in _ID). frmEditDemographic is
''' the same window on table D.
''' </summary>
Public Class frmEditTraffic
    Inherits Form

    ''' <summary>
    ''' _ID is the id of the row being shown. For a new row it is the id that setLatLon chose.
    ''' </summary>
    Public _ID As Integer
    ''' <summary>
    ''' These names are fixed by the constructor and placed directly into the SQL text of Load_Row
    ''' and setLatLon.
    ''' </summary>
    ReadOnly table, idCol, latCol, lonCol, caption As String
    Dim da As MySqlDataAdapter
    Dim tb As New DataTable
    Friend WithEvents grid As New DataGridView With {.Name = "grid", .Dock = DockStyle.Fill, .AllowUserToAddRows = False}
    Friend WithEvents btnSave As New Button With {.Name = "btnSave", .Text = "Save", .Dock = DockStyle.Bottom}

    Public Sub New()
        Me.New("FLUJOS", "ID", "LatiY", "LongX", "Traffic count")
    End Sub

    ''' <summary>
    ''' This constructor lets frmEditDemographic point the same window at table D and its own
    ''' columns.
    ''' </summary>
    Protected Sub New(table As String, idCol As String, latCol As String, lonCol As String, caption As String)
        Me.table = table : Me.idCol = idCol : Me.latCol = latCol : Me.lonCol = lonCol : Me.caption = caption
        Text = caption
        ClientSize = New Size(600, 110)
        Controls.AddRange({grid, btnSave})
    End Sub

    Public Sub editFlujo(id As String)
        _ID = CInt(Val(id))
        Text = caption & " " & _ID
        Load_Row()
    End Sub

    Public Sub setLatLon(lat As Double, lng As Double)
        ' The new id is the highest id plus one, so a highest ID of 41 gives 42. On an empty table
        ' NZ turns NULL into 0, which gives 1.
        _ID = CInt(Utilities.NZ(BD.QueryView("select max(" & idCol & ") from " & table).Rows(0)(0), 0)) + 1
        Text = "New " & caption.ToLower & " " & _ID
        ' Loading with the new id finds no row. It still gives tb the table's columns and gives da
        ' its commands, so the row added below becomes an insert on Save.
        Load_Row()
        Dim r As DataRow = tb.NewRow()
        r(idCol) = _ID
        r(lonCol) = lng
        r(latCol) = lat
        tb.Rows.Add(r)
    End Sub

    Private Sub Load_Row()
        ' The command builder creates da's insert, update and delete commands from this select.
        ' Save relies on them.
        da = New MySqlDataAdapter("select * from " & table & " where " & idCol & "=@ID", BD.getConnecionString())
        da.SelectCommand.Parameters.AddWithValue("@ID", _ID)
        Dim cb As New MySqlCommandBuilder(da)
        ' Clear drops the rows but keeps the columns, so loading again does not duplicate rows.
        tb.Clear()
        da.Fill(tb)
        grid.DataSource = tb
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Both commits push the edit still in progress in a cell and row into tb. Without them,
        ' the last value typed would not be saved.
        grid.EndEdit()
        BindingContext(tb).EndCurrentEdit()
        Try
            da.Update(tb)
        Catch ex As Exception
            MsgBox(ex.Message)
            ' When the save fails, the window stays open with its edits, so the user can correct
            ' them and press Save again.
            Exit Sub
        End Try
        ' OK tells the caller that the row is in the table, so a new row's id can be read from
        ' _ID.
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class

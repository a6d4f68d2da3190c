Imports MySql.Data.MySqlClient

''' <summary>
''' One demographic point (row of D): editFlujo shows and edits an existing row; setLatLon prepares
''' a new row at the clicked point, which Save inserts (its DMD_ID is then in getDMD_ID).
''' </summary>
Public Class frmEditDemographic
    Inherits Form

    Dim _ID As Integer
    Dim da As MySqlDataAdapter
    Dim tb As New DataTable
    Friend WithEvents grid As New DataGridView With {.Name = "grid", .Dock = DockStyle.Fill, .AllowUserToAddRows = False}
    Friend WithEvents btnSave As New Button With {.Name = "btnSave", .Text = "Save", .Dock = DockStyle.Bottom}

    Public ReadOnly Property getDMD_ID As Integer
        Get
            Return _ID
        End Get
    End Property

    Public Sub New()
        Text = "Demographic point"
        ClientSize = New Size(600, 110)
        Controls.AddRange({grid, btnSave})
    End Sub

    Public Sub editFlujo(id As String)
        _ID = CInt(Val(id))
        Text = "Demographic point " & _ID
        Load_Row()
    End Sub

    Public Sub setLatLon(lat As Double, lng As Double)
        _ID = CInt(Utilities.NZ(BD.QueryView("select max(DMD_ID) from D").Rows(0)(0), 0)) + 1
        Text = "New demographic point " & _ID
        Load_Row()
        Dim r As DataRow = tb.NewRow()
        r("DMD_ID") = _ID
        r("LONX_NUM") = lng
        r("LATY_NUM") = lat
        tb.Rows.Add(r)
    End Sub

    Private Sub Load_Row()
        da = New MySqlDataAdapter("select * from D where DMD_ID=@ID", BD.getConnecionString())
        da.SelectCommand.Parameters.AddWithValue("@ID", _ID)
        Dim cb As New MySqlCommandBuilder(da)
        tb.Clear()
        da.Fill(tb)
        grid.DataSource = tb
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        grid.EndEdit()
        BindingContext(tb).EndCurrentEdit()
        Try
            da.Update(tb)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class

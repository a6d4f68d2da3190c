Imports MySql.Data.MySqlClient

''' <summary>Zone editor: the areas (AREAS) with their names and levels, edited in a grid and saved.</summary>
Public Class frmEditZone
    Inherits Form

    Dim da As MySqlDataAdapter
    Dim tb As New DataTable
    ''' <summary>
    ''' Rows cannot be added or deleted here, so Save only updates areas that already exist.
    ''' </summary>
    Friend grid As New DataGridView With {.Name = "grid", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False}
    Friend WithEvents btnSave As New Button With {.Name = "btnSave", .Text = "Save", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "Zones"
        ClientSize = New Size(500, 400)
        Controls.AddRange({grid, btnSave})
    End Sub

    Private Sub frmEditZone_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BD.QueryView("select 1")
        ' AREA_ID is selected so that the command builder has a key to match updated rows against.
        da = New MySqlDataAdapter("select AREA_ID, Area_Name, LEVEL1, LEVEL2 from AREAS order by AREA_ID", BD.getConnecionString())
        Dim cb As New MySqlCommandBuilder(da)
        da.Fill(tb)
        grid.DataSource = tb
        ' Column 0 is AREA_ID. It is read-only so that the key of each row stays unchanged.
        grid.Columns(0).ReadOnly = True
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Committing the pending cell and row edit first makes sure the last change typed reaches
        ' tb before Update.
        grid.EndEdit()
        BindingContext(tb).EndCurrentEdit()
        Try
            da.Update(tb)
            MsgBox("saved")
        Catch ex As Exception
            ' After a failure, rows that were not saved keep their changes in tb, so pressing Save
            ' again retries them.
            MsgBox(ex.Message)
        End Try
    End Sub
End Class

Imports MySql.Data.MySqlClient

''' <summary>
''' Names the drawn area and the outlet it belongs to (outlets listed by "select OUTL_ID, OUTL_NAME" and
''' the FROM clause given to ini_); OK creates the AREAS row, whose id is then in _AREAS_ID.
''' </summary>
Public Class frmPolygonosSave
    Inherits Form

    ''' <summary>
    ''' Stays 0 until OK succeeds, so the caller should read it only when the dialog returns OK.
    ''' </summary>
    Public _AREAS_ID As Integer
    Friend txtName As New TextBox With {.Name = "txtName", .Location = New Point(70, 8), .Width = 220}
    Friend cboOutlet As New ComboBox With {.Name = "cboOutlet", .Location = New Point(70, 36), .Width = 220, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Location = New Point(134, 66)}
    ''' <summary>
    ''' Its Cancel result closes the dialog without inserting anything.
    ''' </summary>
    Friend btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .Location = New Point(214, 66), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Save Area"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(300, 96)
        Controls.AddRange({New Label With {.Text = "Name", .Location = New Point(8, 11), .AutoSize = True}, txtName,
                           New Label With {.Text = "Outlet", .Location = New Point(8, 39), .AutoSize = True}, cboOutlet, btnOK, btnCancel})
        ' btnOK has no DialogResult of its own, so Enter keeps the dialog open until the handler
        ' sets one, for example when the name is blank.
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' fromClause is appended straight after the select list, so it must begin with FROM and may
    ''' carry WHERE or ORDER BY.
    ''' </summary>
    Public Sub ini_(fromClause As String)
        cboOutlet.DisplayMember = "name"
        cboOutlet.ValueMember = "OUTL_ID"
        ' A null OUTL_NAME becomes empty, so outlet 105 with no name shows as "105 / ".
        cboOutlet.DataSource = BD.QueryView("select OUTL_ID, concat(OUTL_ID, ' / ', ifnull(OUTL_NAME, '')) as name " & fromClause)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If txtName.Text.Trim = "" Then
            MsgBox("Please give the area a name")
            Exit Sub
        End If
        ' The new id is max(AREA_ID)+1, and NZ turns an empty table's null into 0. A max of 7
        ' gives 8, and an empty table gives 1.
        _AREAS_ID = CInt(NZ(BD.QueryView("select max(AREA_ID) from AREAS").Rows(0)(0), 0)) + 1
        Using c As New MySqlConnection(BD.getConnecionString())
            c.Open()
            Using cmd As New MySqlCommand("insert into AREAS (AREA_ID, OUTL_ID, Area_Name) values (@id, @outl, @name)", c)
                cmd.Parameters.AddWithValue("@id", _AREAS_ID)
                ' With no outlet selected, SelectedValue is Nothing and the row gets a null
                ' OUTL_ID.
                cmd.Parameters.AddWithValue("@outl", If(cboOutlet.SelectedValue, DBNull.Value))
                cmd.Parameters.AddWithValue("@name", txtName.Text.Trim)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ' Setting DialogResult closes the modal dialog and tells the caller the row was created.
        DialogResult = DialogResult.OK
    End Sub
End Class

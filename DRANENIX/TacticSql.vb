Imports MySql.Data.MySqlClient

''' <summary>
''' Queries of the tactic windows (TACTIC_MAIN's reports and dialogs) on BD's current profile,
''' their values passed as parameters @p0, @p1, ...
''' </summary>
Friend Module TacticSql
    Private Function Command(ByVal sql As String, ByVal c As MySqlConnection, ByVal v() As Object) As MySqlCommand
        Dim k As New MySqlCommand(sql, c)
        For i As Integer = 0 To v.Length - 1
            k.Parameters.AddWithValue("@p" & i, v(i))
        Next
        Return k
    End Function

    Private Function Connection() As MySqlConnection
        Return New MySqlConnection("Data Source=" & BD._Source & ";uid=" & BD._UID & ";Password=" & BD._PWD & ";Database=" & BD._BDname & ";character set=utf8")
    End Function

    Function TacRows(ByVal sql As String, ByVal ParamArray v() As Object) As DataTable
        Dim t As New DataTable
        Using c As MySqlConnection = Connection(), a As New MySqlDataAdapter(Command(sql, c, v))
            a.Fill(t)
        End Using
        Return t
    End Function

    Function TacExec(ByVal sql As String, ByVal ParamArray v() As Object) As Integer
        Using c As MySqlConnection = Connection()
            c.Open()
            Return Command(sql, c, v).ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>The id for a new tactic: the highest TACTIC_ID plus one.</summary>
    Function NextTacticID() As Integer
        Return CInt(NZ(TacRows("Select max(TACTIC_ID) From TACTIC").Rows(0)(0), 0)) + 1
    End Function
End Module

''' <summary>A tactic report window: a grid of the rows its caller's arguments select.</summary>
Public Class TacticGridForm
    Inherits Form
    Public WithEvents Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

    Public Sub New()
        Controls.Add(Grid)
        Size = New Size(900, 500)
    End Sub

    Protected Sub Fill(ByVal title As String, ByVal rows As DataTable)
        Text = title
        Grid.DataSource = rows
    End Sub
End Class

''' <summary>
''' Migrates tactics from the database named in SETTINGS.MIGRATE_TACTIC_FROM: each checked tactic
''' and its OUTL_TAC rows are copied here under a new TACTIC_ID (not run).
''' </summary>
Public Class frmMigrate
    Inherits Form
    Public WithEvents Tactics As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
    Public WithEvents Migrate As New Button With {.Dock = DockStyle.Bottom, .Text = "Migrate"}
    ''' <summary>
    ''' This is the source database name in backticks, used as the qualifier in every query against
    ''' the source.
    ''' </summary>
    Private from As String

    Public Sub New()
        Controls.Add(Tactics)
        Controls.Add(Migrate)
        Size = New Size(400, 500)
        ' Only row 0 of SETTINGS is read. If SETTINGS has no rows, Rows(0) throws and the form
        ' cannot be built.
        from = "`" & TacRows("Select MIGRATE_TACTIC_FROM From SETTINGS").Rows(0)(0).ToString & "`"
        Text = "Migrate tactics from " & from
        For Each r As DataRow In TacRows("Select TACTIC_ID, TACTIC_DESC From " & from & ".TACTIC Where TACTIC_ID>0 Order by TACTIC_ID").Rows
            ' Items read "id / desc". Migrate_Click gets the id back by splitting at "/".
            Tactics.Items.Add(r("TACTIC_ID") & " / " & r("TACTIC_DESC").ToString)
        Next
    End Sub

    Private Sub Migrate_Click(sender As Object, e As EventArgs) Handles Migrate.Click
        ' This lists the local OUTL_TAC columns except TACTIC_ID, taken from an empty result. The
        ' source OUTL_TAC must have columns with these names.
        Dim cols As String = String.Join(",", TacRows("Select * From OUTL_TAC limit 0").Columns.Cast(Of DataColumn)().Where(Function(c) c.ColumnName.ToUpper <> "TACTIC_ID").Select(Function(c) "`" & c.ColumnName & "`"))
        For Each item As String In Tactics.CheckedItems
            Dim source As Integer = CInt(item.Split("/"c)(0))
            ' Each checked tactic gets its own new id before its two inserts.
            Dim newID As Integer = NextTacticID()
            TacExec("Insert into TACTIC (TACTIC_ID, UserID, TACTIC_DESC, Level1, Level2) Select @p0, @p1, TACTIC_DESC, Level1, Level2 From " & from & ".TACTIC Where TACTIC_ID=@p2", newID, ApplicationUserID, source)
            TacExec("Insert into OUTL_TAC (TACTIC_ID," & cols & ") Select @p0," & cols & " From " & from & ".OUTL_TAC Where TACTIC_ID=@p1", newID, source)
        Next
        Close()
    End Sub
End Class

''' <summary>Automatic tactic: the outlets the caller's filter selects, made into a new tactic of their own.</summary>
Public Class frmAutoTactics2
    Inherits TacticGridForm
    Public WithEvents Create As New Button With {.Dock = DockStyle.Bottom, .Text = "Create tactic"}
    ''' <summary>
    ''' The caller's condition is kept so that Create_Click copies exactly the outlets this grid
    ''' listed, using the same filter run again at click time.
    ''' </summary>
    Private where As String

    Public Sub New()
        Controls.Add(Create)
    End Sub

    ''' <summary>
    ''' outletWhere goes into the SQL text after "Where", so it must be a complete condition. Ini_
    ''' must run before Create is pressed.
    ''' </summary>
    Public Sub Ini_(ByVal outletWhere As String)
        where = outletWhere
        Fill("Automatic tactic", TacRows("Select OUTL_ID, OUTL_NAME, P1_BR_NAME, LATY_NUM, LONX_NUM From OUTL Where " & where & " Order by OUTL_ID"))
    End Sub

    Private Sub Create_Click(sender As Object, e As EventArgs) Handles Create.Click
        Dim name As String = InputBox("Enter new name", "Automatic tactic", "")
        ' Cancel or an empty name returns before anything is written.
        If name = "" Then Exit Sub
        Dim tac As DataTable = TacRows("Select * From OUTL_TAC limit 0")
        ' The "limit 0" queries bring back only the columns. cols lists the columns that OUTL and
        ' OUTL_TAC share, except ID, in backquotes. For example, OUTL(ID, OUTL_ID, OUTL_NAME, X)
        ' and OUTL_TAC(ID, TACTIC_ID, OUTL_ID, OUTL_NAME) give "`OUTL_ID`,`OUTL_NAME`".
        Dim cols As String = String.Join(",", TacRows("Select * From OUTL limit 0").Columns.Cast(Of DataColumn)().Where(Function(c) c.ColumnName.ToUpper <> "ID" And tac.Columns.Contains(c.ColumnName)).Select(Function(c) "`" & c.ColumnName & "`"))
        Dim newID As Integer = NextTacticID()
        ' The TACTIC row is written first. The outlets are then copied under the same newID, which
        ' becomes their TACTIC_ID.
        TacExec("Insert into TACTIC (TACTIC_ID, UserID, TACTIC_DESC) Values (@p0, @p1, @p2)", newID, ApplicationUserID, name)
        TacExec("Insert into OUTL_TAC (TACTIC_ID," & cols & ") Select @p0," & cols & " From OUTL Where " & where, newID)
        MsgBox("Tactic " & name & " created")
    End Sub
End Class

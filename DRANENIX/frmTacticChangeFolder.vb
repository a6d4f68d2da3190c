''' <summary>Moves a tactic to another folder: its Level1 and Level2, chosen from the existing ones or typed.</summary>
Public Class frmTacticChangeFolder
    Inherits Form
    ''' <summary>
    ''' Both boxes keep the default ComboBox style, so a folder name not in the list can be typed.
    ''' </summary>
    Public WithEvents Level1 As New ComboBox With {.Dock = DockStyle.Top}
    Public WithEvents Level2 As New ComboBox With {.Dock = DockStyle.Top}
    Public WithEvents OK As New Button With {.Dock = DockStyle.Bottom, .Text = "OK"}
    Private tacticID As Integer

    Public Sub New()
        ' With Dock Top, the control added last sits at the top, so Level1 appears above Level2.
        Controls.Add(Level2)
        Controls.Add(Level1)
        Controls.Add(OK)
        Size = New Size(300, 130)
    End Sub

    ''' <summary>
    ''' Must run before the form is shown. It fills both lists with every distinct value in TACTIC
    ''' and preselects the tactic's current folder when its row is found.
    ''' </summary>
    Public Sub ini_(ByVal tacticName As String, ByVal tactic As Integer)
        tacticID = tactic
        Text = "Folder of " & tacticName
        For Each r As DataRow In TacRows("Select distinct Level1 From TACTIC Order by Level1").Rows
            Level1.Items.Add(r(0).ToString)
        Next
        For Each r As DataRow In TacRows("Select distinct Level2 From TACTIC Order by Level2").Rows
            Level2.Items.Add(r(0).ToString)
        Next
        Dim t As DataTable = TacRows("Select Level1, Level2 From TACTIC Where TACTIC_ID=@p0", tactic)
        If t.Rows.Count > 0 Then
            Level1.Text = t.Rows(0)("Level1").ToString
            Level2.Text = t.Rows(0)("Level2").ToString
        End If
    End Sub

    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click
        ' The box texts are written as typed, and the form then closes.
        TacExec("Update TACTIC Set Level1=@p0, Level2=@p1 Where TACTIC_ID=@p2", Level1.Text, Level2.Text, tacticID)
        Close()
    End Sub
End Class

''' <summary>
''' Globals of the JP store-attribute window (frmRO_JP) for new stores and new tactics.
''' </summary>
Public Module TacticGlobals
    Public Tipo_de_Tactica As Integer
    Public NB_Cancel_Early As Boolean
    Public Tactic_File_Name As String = ""
    Public New_Tactic_File As Boolean
    Public New_Tactic_id As Integer

    ''' <summary>Reloads the tree of every open tactic window.</summary>
    Public Sub REFRES_TACTIC_TREE()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If TypeOf f Is TACTIC_MAIN Then DirectCast(f, TACTIC_MAIN).TSBtn_Refresh.PerformClick()
        Next
    End Sub
End Module

''' <summary>
''' Asks the name of the new tactic made from a store; on OK writes the TACTIC row and sets
''' Tactic_File_Name and New_Tactic_id, on Cancel sets NB_Cancel_Early.
''' </summary>
Public Class Save_Tac_Frm
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtName As New System.Windows.Forms.TextBox With {.Location = New Point(12, 32), .Size = New Size(300, 22)}
    Friend WithEvents btnOK As New System.Windows.Forms.Button With {.Text = "OK", .Location = New Point(156, 64)}
    Friend WithEvents btnCancel As New System.Windows.Forms.Button With {.Text = "Cancel", .Location = New Point(237, 64), .DialogResult = DialogResult.Cancel}
    Private myOutl As Integer

    Public Sub New()
        Me.Text = "Save tactic"
        Me.ClientSize = New Size(324, 100)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.Controls.Add(New System.Windows.Forms.Label With {.Text = "Tactic name", .Location = New Point(12, 10), .AutoSize = True})
        Me.Controls.AddRange({txtName, btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        NB_Cancel_Early = True
        Tactic_File_Name = ""
    End Sub

    Public Sub setOutl(ByVal outletId As Integer)
        myOutl = outletId
        txtName.Text = "Store " & outletId
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim name As String = txtName.Text.Trim
        If name = "" Then MsgBox("tactic name cannot be empty") : Exit Sub
        If CInt(TacRows("select count(*) from TACTIC where TACTIC_DESC=@p0", name).Rows(0)(0)) > 0 Then MsgBox("A tactic with this name already exists") : Exit Sub
        New_Tactic_id = NextTacticID()
        TacExec("insert into TACTIC (UserID, TACTIC_ID, TACTIC_DESC) values (@p0, @p1, @p2)", NZ(ApplicationUserID, 0), New_Tactic_id, name)
        Tactic_File_Name = name
        New_Tactic_File = True
        NB_Cancel_Early = False
        Me.DialogResult = DialogResult.OK
    End Sub
End Class

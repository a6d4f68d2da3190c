''' <summary>
''' The start form, a plain stand-in for signing in (no password service): it points BD at the server
''' of the settings, takes the user's name, company and id, opens the main window and hides. The main
''' window closes it on exit, which ends the application.
''' </summary>
Public Class FrmStart
    Inherits Form

    Friend WithEvents txtUser As New TextBox With {.Location = New Point(90, 15), .Width = 200}
    Friend WithEvents txtCompany As New TextBox With {.Location = New Point(90, 45), .Width = 200}
    Friend WithEvents txtUserID As New TextBox With {.Location = New Point(90, 75), .Width = 80, .Text = "0"}
    Friend WithEvents btnStart As New Button With {.Text = "Start", .Location = New Point(215, 105)}

    Public Sub New()
        Text = "DORVANEX"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MaximizeBox = False
        ClientSize = New Size(310, 140)
        Controls.Add(New Label With {.Text = "User", .Location = New Point(10, 18), .AutoSize = True})
        Controls.Add(New Label With {.Text = "Company", .Location = New Point(10, 48), .AutoSize = True})
        Controls.Add(New Label With {.Text = "User ID", .Location = New Point(10, 78), .AutoSize = True})
        Controls.AddRange(New Control() {txtUser, txtCompany, txtUserID, btnStart})
        AcceptButton = btnStart
    End Sub

    Private Sub FrmStart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BD.gServer = My.Settings.DB_Server
        BD.INI()
    End Sub

    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        ApplicationUsernAME = txtUser.Text
        ApplicationEmpresaUser = txtCompany.Text
        ApplicationUserID = CInt(Val(txtUserID.Text))
        Hide()
        frm_DORVANEXMain.setUserID(ApplicationUserID)
        frm_DORVANEXMain.Show()
    End Sub
End Class

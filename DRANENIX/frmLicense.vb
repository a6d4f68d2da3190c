''' <summary>
''' The licence dialog: OK stores the user name and key typed here as the values Username and Key under
''' HKEY_CURRENT_USER\&lt;ApplicationNameRegistro, spaces as "_"&gt;, where the main window reads them.
''' </summary>
Public Class frmLicense
    Inherits Form

    Friend WithEvents txtUsername As New TextBox With {.Location = New Point(90, 15), .Width = 260}
    Friend WithEvents txtKey As New TextBox With {.Location = New Point(90, 45), .Width = 260}
    ''' <summary>
    ''' Because this button carries DialogResult.OK, a click also closes a modal dialog with OK; the
    ''' Click handler below still runs first and writes the registry.
    ''' </summary>
    Friend WithEvents btnOK As New Button With {.Text = "OK", .Location = New Point(190, 80), .DialogResult = DialogResult.OK}
    Friend WithEvents btnCancel As New Button With {.Text = "Cancel", .Location = New Point(275, 80), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "DORVANEX - License"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(370, 115)
        Controls.Add(New Label With {.Text = "User name", .Location = New Point(10, 18), .AutoSize = True})
        Controls.Add(New Label With {.Text = "Key", .Location = New Point(10, 48), .AutoSize = True})
        Controls.AddRange(New Control() {txtUsername, txtKey, btnOK, btnCancel})
        ' Enter presses btnOK, so it also saves the values to the registry. Esc presses btnCancel,
        ' which closes the dialog without saving.
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Spaces become underscores, so "My App" is stored under HKEY_CURRENT_USER\My_App.
        ' SetValue creates the key if it does not exist yet.
        Dim keyName As String = "HKEY_CURRENT_USER\" & ApplicationNameRegistro.Replace(" ", "_")
        My.Computer.Registry.SetValue(keyName, "Username", txtUsername.Text)
        My.Computer.Registry.SetValue(keyName, "Key", txtKey.Text)
        Close()
    End Sub
End Class

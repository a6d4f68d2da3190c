''' <summary>Input box for a longer text (e.g. a query): shows a prompt and an editable text; OK returns the text, Cancel "".</summary>
Public Class DORVANEXInputBox
    Inherits Form

    Friend lblPrompt As New Label With {.Name = "lblPrompt", .Dock = DockStyle.Top, .Height = 40}
    Friend txtInput As New TextBox With {.Name = "txtInput", .Dock = DockStyle.Fill, .Multiline = True, .ScrollBars = ScrollBars.Vertical}
    Friend btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}

    Public Sub New()
        Text = "DORVANEX"
        ClientSize = New Size(460, 200)
        Controls.AddRange({txtInput, lblPrompt, btnOK})
    End Sub

    Public Shared Function DORVANEXCollectDataInput1(prompt As String, defaultText As String) As String
        Using f As New DORVANEXInputBox
            f.lblPrompt.Text = prompt
            f.txtInput.Text = defaultText
            If f.ShowDialog() = DialogResult.OK Then Return f.txtInput.Text
            Return ""
        End Using
    End Function
End Class

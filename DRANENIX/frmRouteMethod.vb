''' <summary>Picks a tactic's routing method; _Result stays "" when the dialog is cancelled.</summary>
Public Class frmRouteMethod
    Inherits Form
    Public _Result As String = ""
    Public WithEvents Method As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents OK As New Button With {.Dock = DockStyle.Bottom, .Text = "OK"}

    Public Sub New()
        ' Setting SelectedIndex to 0 means that clicking OK without touching the list returns
        ' "Shortest".
        Method.Items.AddRange({"Shortest", "Fastest", "ByDistance", "ByTollFree", "ByHighways"})
        Method.SelectedIndex = 0
        Controls.Add(Method)
        Controls.Add(OK)
        Text = "Routing method"
        Size = New Size(260, 110)
    End Sub

    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click
        ' With DropDownList style the text cannot be typed, so _Result is one of the five listed
        ' names.
        _Result = Method.Text
        Close()
    End Sub
End Class

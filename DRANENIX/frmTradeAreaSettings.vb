''' <summary>Trade-area settings: the travel distance used by Trade Area > Travel Distance.</summary>
Public Class frmTradeAreaSettings
    Inherits Form

    ''' <summary>
    ''' Accepts 0 to 1000 and shows one decimal place.
    ''' </summary>
    Friend nudDistance As New NumericUpDown With {.Name = "nudDistance", .DecimalPlaces = 1, .Minimum = 0, .Maximum = 1000, .Location = New Point(130, 8), .Width = 70}
    Friend WithEvents btnSave As New Button With {.Name = "btnSave", .Text = "Save", .Location = New Point(210, 6)}

    Public Sub New()
        Text = "Trade Area Settings"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ClientSize = New Size(300, 40)
        Controls.AddRange({New Label With {.Text = "Travel distance (km)", .AutoSize = True, .Location = New Point(8, 10)}, nudDistance, btnSave})
        ' Setting Value outside 0 to 1000 throws ArgumentOutOfRangeException, so the stored
        ' setting must lie in that range.
        nudDistance.Value = CDec(My.Settings.TA_Distance)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Save writes the user setting, so the distance carries over to later sessions.
        My.Settings.TA_Distance = nudDistance.Value
        My.Settings.Save()
        Close()
    End Sub
End Class

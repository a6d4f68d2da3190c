Imports GMap.NET.WindowsForms

''' <summary>
''' Floating outlets panel of the main window: shows the outlet labels (tool tips) always once the
''' map is zoomed in to the chosen level, on mouse-over below it.
''' </summary>
Public Class FrmOutletsControl
    Inherits Form

    Dim myBCGmap As GMapControl
    Friend WithEvents ckbxLabels As New CheckBox With {.Name = "ckbxLabels", .Text = "Labels from zoom", .AutoSize = True, .Location = New Point(8, 10)}
    Friend WithEvents nudLabelZoom As New NumericUpDown With {.Name = "nudLabelZoom", .Minimum = 2, .Maximum = 22, .Value = 15, .Location = New Point(130, 8), .Width = 50}

    Public Sub New()
        Text = "Outlets"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ClientSize = New Size(190, 40)
        Controls.AddRange({ckbxLabels, nudLabelZoom})
    End Sub

    Public Sub INI(mymap As GMapControl)
        myBCGmap = mymap
        workWithLabelZoom()
    End Sub

    Public Sub workWithLabelZoom()
        If myBCGmap Is Nothing Then Exit Sub
        Dim mode As MarkerTooltipMode = If(ckbxLabels.Checked AndAlso myBCGmap.Zoom >= nudLabelZoom.Value, MarkerTooltipMode.Always, MarkerTooltipMode.OnMouseOver)
        For Each m As GMapMarker In Utilities.Outlet_Overlay.Markers
            m.ToolTipMode = mode
        Next
        myBCGmap.Refresh()
    End Sub

    Private Sub Labels_Changed(sender As Object, e As EventArgs) Handles ckbxLabels.CheckedChanged, nudLabelZoom.ValueChanged
        workWithLabelZoom()
    End Sub

    ' The main window keeps this panel and shows it again from Re-Load > Outlets, so closing only hides it.
    Private Sub FrmOutletsControl_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub
End Class

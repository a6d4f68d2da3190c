''' <summary>The brand logos loaded for the map (photoList), each with its name.</summary>
Public Class frmImageControl
    Inherits Form

    Friend lvLogos As New ListView With {.Name = "lvLogos", .Dock = DockStyle.Fill, .View = View.LargeIcon}

    Public Sub New()
        Text = "Image Control"
        ClientSize = New Size(500, 400)
        Controls.Add(lvLogos)
        lvLogos.LargeImageList = photoList
        For Each key As String In photoList.Images.Keys
            lvLogos.Items.Add(key, key)
        Next
    End Sub
End Class

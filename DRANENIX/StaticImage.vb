Imports GMap.NET.WindowsForms

''' <summary>A still picture of the map as it is drawn now; Save writes it to a PNG file.</summary>
Public Class StaticImage
    Inherits Form

    Friend picMap As New PictureBox With {.Name = "picMap", .Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}
    Friend WithEvents btnSave As New Button With {.Name = "btnSave", .Text = "Save", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "Static Map"
        ClientSize = New Size(800, 600)
        Controls.AddRange({picMap, btnSave})
    End Sub

    Public Sub INI(map As GMapControl)
        picMap.Image = map.ToImage()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Using dlg As New SaveFileDialog With {.Filter = "PNG (*.png)|*.png", .FileName = "DORVANEX Static Map"}
            If dlg.ShowDialog() = DialogResult.OK Then picMap.Image.Save(dlg.FileName, Imaging.ImageFormat.Png)
        End Using
    End Sub
End Class

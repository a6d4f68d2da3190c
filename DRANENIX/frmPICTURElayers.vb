Imports GMap.NET.WindowsForms

''' <summary>Image overlays: puts a picture file on the map at the map centre (layer "PictureLayers").</summary>
Public Class frmPICTURElayers
    Inherits Form

    ''' <summary>
    ''' Set only by ini_, and both Add and Clear use it, so ini_ must run before either button is
    ''' used.
    ''' </summary>
    Dim myBCGmap As GMapControl
    ''' <summary>
    ''' One overlay per form instance, which holds every picture marker this form adds.
    ''' </summary>
    Dim pictureOverlay As New GMapOverlay("PictureLayers")
    Friend txtFile As New TextBox With {.Name = "txtFile", .Location = New Point(8, 10), .Width = 260}
    Friend WithEvents btnBrowse As New Button With {.Name = "btnBrowse", .Text = "...", .Location = New Point(272, 8), .Width = 30}
    Friend WithEvents btnAdd As New Button With {.Name = "btnAdd", .Text = "Add", .Location = New Point(306, 8), .Width = 50}
    Friend WithEvents btnClear As New Button With {.Name = "btnClear", .Text = "Clear", .Location = New Point(360, 8), .Width = 50}

    Public Sub New()
        Text = "Image Overlay"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ClientSize = New Size(420, 40)
        Controls.AddRange({txtFile, btnBrowse, btnAdd, btnClear})
    End Sub

    Public Sub ini_(map As GMapControl)
        myBCGmap = map
        ' The Contains check means calling ini_ again does not add the same layer twice.
        If Not myBCGmap.Overlays.Contains(pictureOverlay) Then myBCGmap.Overlays.Add(pictureOverlay)
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Using dlg As New OpenFileDialog With {.Filter = "Images (*.png;*.jpg;*.bmp;*.gif)|*.png;*.jpg;*.bmp;*.gif|All files (*.*)|*.*"}
            If dlg.ShowDialog() = DialogResult.OK Then txtFile.Text = dlg.FileName
        End Using
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Try
            ' A missing, empty or unreadable path throws here, and the Catch shows the message, so
            ' nothing is added.
            Dim img As New Bitmap(txtFile.Text)
            ' The picture is anchored at the map's current centre position.
            Dim marker As New MYBCG.NET.GMapMarkerImage(myBCGmap.Position, img)
            ' The tag marks the marker as a picture and records its source path after the "|".
            marker.Tag = "PICTURE|" & txtFile.Text
            ' The marker takes the image's own pixel size, so the picture is drawn unscaled.
            marker.Size = img.Size
            pictureOverlay.Markers.Add(marker)
            myBCGmap.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        ' Only the markers are removed; the overlay stays on the map, ready for further pictures.
        pictureOverlay.Markers.Clear()
        myBCGmap.Refresh()
    End Sub
End Class

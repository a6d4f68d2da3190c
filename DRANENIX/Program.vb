Imports GMap.NET.WindowsForms

''' <summary>Big map maker: the map and the eight views around it, joined into one picture three times the window's size.</summary>
Public Class Program

    ''' <summary>
    ''' Captures a 3 by 3 grid of map views into one PNG of 3w by 3h pixels under
    ''' SettingPermissFolder, named with the current time.
    ''' </summary>
    Public Sub DORVANEX_BIGMap(map As GMapControl)
        Dim w As Integer = map.Width, h As Integer = map.Height
        Dim center As GMap.NET.PointLatLng = map.Position
        Dim file As String = My.Settings.SettingPermissFolder & "BigMap_" & DateTime.Now.ToString("yyyy-MM-dd_HHmmss") & ".png"
        Using big As New Bitmap(w * 3, h * 3), g As Graphics = Graphics.FromImage(big)
            For iy As Integer = -1 To 1
                For ix As Integer = -1 To 1
                    map.Position = center
                    ' Each pass shifts the view by whole window sizes; for ix = -1 and iy = -1 the
                    ' offset is (w, h), and that capture lands in the top-left tile at (0, 0).
                    map.Offset(-ix * w, -iy * h)
                    map.Refresh()
                    ' DoEvents lets the map draw before ToImage captures it.
                    Application.DoEvents()
                    Using img As Image = map.ToImage()
                        If img IsNot Nothing Then g.DrawImage(img, (ix + 1) * w, (iy + 1) * h)
                    End Using
                Next
            Next
            ' Restores the centre the user had before the captures.
            map.Position = center
            big.Save(file, Imaging.ImageFormat.Png)
        End Using
        MsgBox("Big map saved: " & file)
    End Sub
End Class
